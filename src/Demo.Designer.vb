Option Strict Off
Option Explicit On

Partial Public Class Demo
	Inherits System.Windows.Forms.Form

	'==================================================================================
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Demo))
		Me.OnAboutBtn = New System.Windows.Forms.Button()
		Me.InputGB = New System.Windows.Forms.GroupBox()
		Me.Detect1394Btn = New System.Windows.Forms.Button()
		Me.DetectSdiBtn = New System.Windows.Forms.Button()
		Me.Channel = New System.Windows.Forms.ComboBox()
		Me.DetectVidBtn = New System.Windows.Forms.Button()
		Me.CheckColorbar = New System.Windows.Forms.CheckBox()
		Me.RadioNTSC = New System.Windows.Forms.RadioButton()
		Me.RadioPAL = New System.Windows.Forms.RadioButton()
		Me.Source = New System.Windows.Forms.ComboBox()
		Me.SourceLbl = New System.Windows.Forms.Label()
		Me.GetVidLockBtn = New System.Windows.Forms.Button()
		Me.AspectRatioBtn = New System.Windows.Forms.Button()
		Me.BoardLbl = New System.Windows.Forms.Label()
		Me.BoardList = New System.Windows.Forms.ComboBox()
		Me.MpegGB = New System.Windows.Forms.GroupBox()
		Me.RadioMPEG4 = New System.Windows.Forms.RadioButton()
		Me.RadioMPEG2 = New System.Windows.Forms.RadioButton()
		Me.RadioMPEG1 = New System.Windows.Forms.RadioButton()
		Me.MPEGLbl = New System.Windows.Forms.Label()
		Me.BitRateLbl = New System.Windows.Forms.Label()
		Me.BitRate = New System.Windows.Forms.TextBox()
		Me.StreamingGB = New System.Windows.Forms.GroupBox()
		Me.StopStreamBtn = New System.Windows.Forms.Button()
		Me.StartStreamBtn = New System.Windows.Forms.Button()
		Me.m_vidWin = New System.Windows.Forms.Panel()
		Me.m_vidWin2 = New System.Windows.Forms.Panel()
		Me.RecordGB = New System.Windows.Forms.GroupBox()
		Me.BreakRecOnLengthRadio = New System.Windows.Forms.RadioButton()
		Me.BreakRecOnManualRadio = New System.Windows.Forms.RadioButton()
		Me.BreakLbl = New System.Windows.Forms.Label()
		Me.MbLbl = New System.Windows.Forms.Label()
		Me.RecLenMax = New System.Windows.Forms.TextBox()
		Me.ResumeRecBtn = New System.Windows.Forms.Button()
		Me.PauseRecBtn = New System.Windows.Forms.Button()
		Me.StopRecBtn = New System.Windows.Forms.Button()
		Me.StartRecBtn = New System.Windows.Forms.Button()
		Me.SnapShotGB = New System.Windows.Forms.GroupBox()
		Me.MergeFields = New System.Windows.Forms.ComboBox()
		Me.FreezeLbl = New System.Windows.Forms.Label()
		Me.FreezeTime = New System.Windows.Forms.TextBox()
		Me.TakeSnapBtn = New System.Windows.Forms.Button()
		Me.MergeLbl = New System.Windows.Forms.Label()
		Me.CaptionsGB = New System.Windows.Forms.GroupBox()
		Me.FontSizeLbl = New System.Windows.Forms.Label()
		Me.OvlTransparentTxtBackChk = New System.Windows.Forms.CheckBox()
		Me.OvlTest2Btn = New System.Windows.Forms.Button()
		Me.OvlTest1Btn = New System.Windows.Forms.Button()
		Me.OvlTxtBackColorBtn = New System.Windows.Forms.Button()
		Me.OvlListBtn = New System.Windows.Forms.Button()
		Me.OvlClearBtn = New System.Windows.Forms.Button()
		Me.OvlTxtColorBtn = New System.Windows.Forms.Button()
		Me.OvlImageBtn = New System.Windows.Forms.Button()
		Me.OvlTextBtn = New System.Windows.Forms.Button()
		Me.OvlLine2Lbl = New System.Windows.Forms.Label()
		Me.OvlLine1Lbl = New System.Windows.Forms.Label()
		Me.CaptYLbl = New System.Windows.Forms.Label()
		Me.CaptXLbl = New System.Windows.Forms.Label()
		Me.OvlY = New System.Windows.Forms.TextBox()
		Me.OvlX = New System.Windows.Forms.TextBox()
		Me.OvlLine2Chk = New System.Windows.Forms.CheckBox()
		Me.OvlTextLine2 = New System.Windows.Forms.TextBox()
		Me.OvlTextLine1 = New System.Windows.Forms.TextBox()
		Me.OvlMonitorRegnChk = New System.Windows.Forms.CheckBox()
		Me.OvlSnapRegnChk = New System.Windows.Forms.CheckBox()
		Me.OvlMPEGRegnChk = New System.Windows.Forms.CheckBox()
		Me.OvlFontSz = New System.Windows.Forms.TextBox()
		Me.InputList = New System.Windows.Forms.ListBox()
		Me.EnumInputsBtn = New System.Windows.Forms.Button()
		Me.OutputDVI_GB = New System.Windows.Forms.GroupBox()
		Me.SelDVIOut = New System.Windows.Forms.ComboBox()
		Me.CheckOutDVITest = New System.Windows.Forms.CheckBox()
		Me.LevelsGB = New System.Windows.Forms.GroupBox()
		Me.HueNumLbl = New System.Windows.Forms.Label()
		Me.SliderHue = New System.Windows.Forms.HScrollBar()
		Me.HueLbl = New System.Windows.Forms.Label()
		Me.SatNumLbl = New System.Windows.Forms.Label()
		Me.SliderSat = New System.Windows.Forms.HScrollBar()
		Me.SatLbl = New System.Windows.Forms.Label()
		Me.ContrastNumLbl = New System.Windows.Forms.Label()
		Me.SliderContrast = New System.Windows.Forms.HScrollBar()
		Me.BrightNumLbl = New System.Windows.Forms.Label()
		Me.SliderBright = New System.Windows.Forms.HScrollBar()
		Me.BrightLbl = New System.Windows.Forms.Label()
		Me.ContrastLbl = New System.Windows.Forms.Label()
		Me.AudioSettingsGB = New System.Windows.Forms.GroupBox()
		Me.RadioMicWithBoost = New System.Windows.Forms.RadioButton()
		Me.RadioMicIn = New System.Windows.Forms.RadioButton()
		Me.RadioLineIn = New System.Windows.Forms.RadioButton()
		Me.VideoPosGB = New System.Windows.Forms.GroupBox()
		Me.VidPosH = New System.Windows.Forms.TextBox()
		Me.VidPosHLbl = New System.Windows.Forms.Label()
		Me.VidPosW = New System.Windows.Forms.TextBox()
		Me.VidPosWLbl = New System.Windows.Forms.Label()
		Me.VidPosY = New System.Windows.Forms.TextBox()
		Me.VidPosYLbl = New System.Windows.Forms.Label()
		Me.VidPosX = New System.Windows.Forms.TextBox()
		Me.VidPosXLbl = New System.Windows.Forms.Label()
		Me.VideoClipGB = New System.Windows.Forms.GroupBox()
		Me.VidClipB = New System.Windows.Forms.TextBox()
		Me.VidClipB_Lbl = New System.Windows.Forms.Label()
		Me.VidClipR = New System.Windows.Forms.TextBox()
		Me.VidClipR_Lbl = New System.Windows.Forms.Label()
		Me.VidClipT = New System.Windows.Forms.TextBox()
		Me.VidClipT_Lbl = New System.Windows.Forms.Label()
		Me.VidClipL = New System.Windows.Forms.TextBox()
		Me.VidClipL_Lbl = New System.Windows.Forms.Label()
		Me.SetVidPosBtn = New System.Windows.Forms.Button()
		Me.ClipMPEGBtn = New System.Windows.Forms.Button()
		Me.ClipDVIBtn = New System.Windows.Forms.Button()
		Me.SwapWindBtn = New System.Windows.Forms.Button()
		Me.RunSettingsGB = New System.Windows.Forms.GroupBox()
		Me.DisplayVideo = New System.Windows.Forms.CheckBox()
		Me.MuteAudio = New System.Windows.Forms.CheckBox()
		Me.RecordSettingsGB = New System.Windows.Forms.GroupBox()
		Me.AudioVideoRadio = New System.Windows.Forms.RadioButton()
		Me.AudioOnlyRadio = New System.Windows.Forms.RadioButton()
		Me.VideoOnlyRadio = New System.Windows.Forms.RadioButton()
		Me.FileName = New System.Windows.Forms.TextBox()
		Me.VidNameRadio = New System.Windows.Forms.RadioButton()
		Me.SnapshotRadio = New System.Windows.Forms.RadioButton()
		Me.FileNameGB = New System.Windows.Forms.GroupBox()
		Me.DeleteFileBtn = New System.Windows.Forms.Button()
		Me.SelectFileBtn = New System.Windows.Forms.Button()
		Me.DisplayPictureGB = New System.Windows.Forms.GroupBox()
		Me.ShowPicDurLbl = New System.Windows.Forms.Label()
		Me.ShowPicDuration = New System.Windows.Forms.TextBox()
		Me.StopShowPicBtn = New System.Windows.Forms.Button()
		Me.StartShowPicBtn = New System.Windows.Forms.Button()
		Me.PlaybackVideoGB = New System.Windows.Forms.GroupBox()
		Me.PlayFileSlider = New System.Windows.Forms.TrackBar()
		Me.PlaySpeedLbl = New System.Windows.Forms.Label()
		Me.FfwdPlayVidBtn = New System.Windows.Forms.Button()
		Me.SlowPlayVidBtn = New System.Windows.Forms.Button()
		Me.StopPlayVidBtn = New System.Windows.Forms.Button()
		Me.PausePlayVidBtn = New System.Windows.Forms.Button()
		Me.StartPlayVidBtn = New System.Windows.Forms.Button()
		Me.PlayFileSliderUpdateTimer = New System.Windows.Forms.Timer(Me.components)
		Me.GPIO_GB = New System.Windows.Forms.GroupBox()
		Me.GPIOInputLbl = New System.Windows.Forms.Label()
		Me.GPIOGetInputBtn = New System.Windows.Forms.Button()
		Me.GPIOOutLbl = New System.Windows.Forms.Label()
		Me.GPIOGetOutBtn = New System.Windows.Forms.Button()
		Me.GPIOOutVal = New System.Windows.Forms.TextBox()
		Me.GPIOSetOutBtn = New System.Windows.Forms.Button()
		Me.CheckFreeze = New System.Windows.Forms.CheckBox()
		Me.InputGB.SuspendLayout()
		Me.MpegGB.SuspendLayout()
		Me.StreamingGB.SuspendLayout()
		Me.RecordGB.SuspendLayout()
		Me.SnapShotGB.SuspendLayout()
		Me.CaptionsGB.SuspendLayout()
		Me.OutputDVI_GB.SuspendLayout()
		Me.LevelsGB.SuspendLayout()
		Me.AudioSettingsGB.SuspendLayout()
		Me.VideoPosGB.SuspendLayout()
		Me.VideoClipGB.SuspendLayout()
		Me.RunSettingsGB.SuspendLayout()
		Me.RecordSettingsGB.SuspendLayout()
		Me.FileNameGB.SuspendLayout()
		Me.DisplayPictureGB.SuspendLayout()
		Me.PlaybackVideoGB.SuspendLayout()
		CType(Me.PlayFileSlider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GPIO_GB.SuspendLayout()
		Me.SuspendLayout()
		'
		'OnAboutBtn
		'
		Me.OnAboutBtn.Location = New System.Drawing.Point(744, 544)
		Me.OnAboutBtn.Name = "OnAboutBtn"
		Me.OnAboutBtn.Size = New System.Drawing.Size(48, 24)
		Me.OnAboutBtn.TabIndex = 0
		Me.OnAboutBtn.Text = "About"
		'
		'InputGB
		'
		Me.InputGB.Controls.Add(Me.Detect1394Btn)
		Me.InputGB.Controls.Add(Me.DetectSdiBtn)
		Me.InputGB.Controls.Add(Me.Channel)
		Me.InputGB.Controls.Add(Me.DetectVidBtn)
		Me.InputGB.Controls.Add(Me.CheckColorbar)
		Me.InputGB.Controls.Add(Me.RadioNTSC)
		Me.InputGB.Controls.Add(Me.RadioPAL)
		Me.InputGB.Controls.Add(Me.Source)
		Me.InputGB.Controls.Add(Me.SourceLbl)
		Me.InputGB.Controls.Add(Me.GetVidLockBtn)
		Me.InputGB.Controls.Add(Me.AspectRatioBtn)
		Me.InputGB.Location = New System.Drawing.Point(168, 8)
		Me.InputGB.Name = "InputGB"
		Me.InputGB.Size = New System.Drawing.Size(176, 112)
		Me.InputGB.TabIndex = 1
		Me.InputGB.TabStop = False
		Me.InputGB.Text = "Input"
		'
		'Detect1394Btn
		'
		Me.Detect1394Btn.Location = New System.Drawing.Point(82, 64)
		Me.Detect1394Btn.Name = "Detect1394Btn"
		Me.Detect1394Btn.Size = New System.Drawing.Size(32, 18)
		Me.Detect1394Btn.TabIndex = 9
		Me.Detect1394Btn.Text = "DV"
		'
		'DetectSdiBtn
		'
		Me.DetectSdiBtn.Location = New System.Drawing.Point(45, 64)
		Me.DetectSdiBtn.Name = "DetectSdiBtn"
		Me.DetectSdiBtn.Size = New System.Drawing.Size(32, 18)
		Me.DetectSdiBtn.TabIndex = 8
		Me.DetectSdiBtn.Text = "Sdi"
		'
		'Channel
		'
		Me.Channel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.Channel.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.Channel.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "All"})
		Me.Channel.Location = New System.Drawing.Point(119, 64)
		Me.Channel.Name = "Channel"
		Me.Channel.Size = New System.Drawing.Size(48, 21)
		Me.Channel.TabIndex = 7
		'
		'DetectVidBtn
		'
		Me.DetectVidBtn.Location = New System.Drawing.Point(8, 64)
		Me.DetectVidBtn.Name = "DetectVidBtn"
		Me.DetectVidBtn.Size = New System.Drawing.Size(32, 18)
		Me.DetectVidBtn.TabIndex = 6
		Me.DetectVidBtn.Text = "Vid"
		'
		'CheckColorbar
		'
		Me.CheckColorbar.Location = New System.Drawing.Point(104, 40)
		Me.CheckColorbar.Name = "CheckColorbar"
		Me.CheckColorbar.Size = New System.Drawing.Size(67, 24)
		Me.CheckColorbar.TabIndex = 5
		Me.CheckColorbar.Text = "Colorbar"
		'
		'RadioNTSC
		'
		Me.RadioNTSC.Location = New System.Drawing.Point(48, 40)
		Me.RadioNTSC.Name = "RadioNTSC"
		Me.RadioNTSC.Size = New System.Drawing.Size(56, 24)
		Me.RadioNTSC.TabIndex = 4
		Me.RadioNTSC.Text = "NTSC"
		'
		'RadioPAL
		'
		Me.RadioPAL.Location = New System.Drawing.Point(8, 40)
		Me.RadioPAL.Name = "RadioPAL"
		Me.RadioPAL.Size = New System.Drawing.Size(48, 24)
		Me.RadioPAL.TabIndex = 3
		Me.RadioPAL.Text = "PAL"
		'
		'Source
		'
		Me.Source.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.Source.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.Source.Location = New System.Drawing.Point(48, 16)
		Me.Source.MaxDropDownItems = MID2246_SOURCE_NUM
		Me.Source.Name = "Source"
		Me.Source.Size = New System.Drawing.Size(STARTT_POSITION, 21)
		Me.Source.TabIndex = 2
		'
		'SourceLbl
		'
		Me.SourceLbl.Location = New System.Drawing.Point(8, 18)
		Me.SourceLbl.Name = "SourceLbl"
		Me.SourceLbl.Size = New System.Drawing.Size(48, 16)
		Me.SourceLbl.TabIndex = 1
		Me.SourceLbl.Text = "Source"
		'
		'GetVidLockBtn
		'
		Me.GetVidLockBtn.Location = New System.Drawing.Point(8, 88)
		Me.GetVidLockBtn.Name = "GetVidLockBtn"
		Me.GetVidLockBtn.Size = New System.Drawing.Size(78, 18)
		Me.GetVidLockBtn.TabIndex = 23
		Me.GetVidLockBtn.Text = "Get Vid Lock"
		'
		'AspectRatioBtn
		'
		Me.AspectRatioBtn.Location = New System.Drawing.Point(89, 88)
		Me.AspectRatioBtn.Name = "AspectRatioBtn"
		Me.AspectRatioBtn.Size = New System.Drawing.Size(78, 18)
		Me.AspectRatioBtn.TabIndex = 22
		Me.AspectRatioBtn.Text = "AspectRatio"
		'
		'BoardLbl
		'
		Me.BoardLbl.Location = New System.Drawing.Point(624, START2T_POSITION)
		Me.BoardLbl.Name = "BoardLbl"
		Me.BoardLbl.Size = New System.Drawing.Size(40, 16)
		Me.BoardLbl.TabIndex = 2
		Me.BoardLbl.Text = "Board"
		'
		'BoardList
		'
		Me.BoardList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.BoardList.Location = New System.Drawing.Point(624, 336)
		Me.BoardList.Name = "BoardList"
		Me.BoardList.Size = New System.Drawing.Size(80, 21)
		Me.BoardList.TabIndex = 3
		'
		'MpegGB
		'
		Me.MpegGB.Controls.Add(Me.RadioMPEG4)
		Me.MpegGB.Controls.Add(Me.RadioMPEG2)
		Me.MpegGB.Controls.Add(Me.RadioMPEG1)
		Me.MpegGB.Controls.Add(Me.MPEGLbl)
		Me.MpegGB.Controls.Add(Me.BitRateLbl)
		Me.MpegGB.Controls.Add(Me.BitRate)
		Me.MpegGB.Location = New System.Drawing.Point(8, 8)
		Me.MpegGB.Name = "MpegGB"
		Me.MpegGB.Size = New System.Drawing.Size(152, 80)
		Me.MpegGB.TabIndex = 4
		Me.MpegGB.TabStop = False
		Me.MpegGB.Text = "Mpeg Settings"
		'
		'RadioMPEG4
		'
		Me.RadioMPEG4.Location = New System.Drawing.Point(98, 52)
		Me.RadioMPEG4.Name = "RadioMPEG4"
		Me.RadioMPEG4.Size = New System.Drawing.Size(26, 16)
		Me.RadioMPEG4.TabIndex = 5
		Me.RadioMPEG4.Text = "4"
		'
		'RadioMPEG2
		'
		Me.RadioMPEG2.Location = New System.Drawing.Point(72, 52)
		Me.RadioMPEG2.Name = "RadioMPEG2"
		Me.RadioMPEG2.Size = New System.Drawing.Size(26, 16)
		Me.RadioMPEG2.TabIndex = 4
		Me.RadioMPEG2.Text = "2"
		'
		'RadioMPEG1
		'
		Me.RadioMPEG1.Location = New System.Drawing.Point(46, 48)
		Me.RadioMPEG1.Name = "RadioMPEG1"
		Me.RadioMPEG1.Size = New System.Drawing.Size(24, 24)
		Me.RadioMPEG1.TabIndex = 3
		Me.RadioMPEG1.Text = "1"
		'
		'MPEGLbl
		'
		Me.MPEGLbl.Location = New System.Drawing.Point(8, 52)
		Me.MPEGLbl.Name = "MPEGLbl"
		Me.MPEGLbl.Size = New System.Drawing.Size(38, 16)
		Me.MPEGLbl.TabIndex = 2
		Me.MPEGLbl.Text = "MPEG"
		'
		'BitRateLbl
		'
		Me.BitRateLbl.Location = New System.Drawing.Point(8, 26)
		Me.BitRateLbl.Name = "BitRateLbl"
		Me.BitRateLbl.Size = New System.Drawing.Size(40, 16)
		Me.BitRateLbl.TabIndex = 1
		Me.BitRateLbl.Text = "Bitrate"
		'
		'BitRate
		'
		Me.BitRate.Location = New System.Drawing.Point(48, 24)
		Me.BitRate.Name = "BitRate"
		Me.BitRate.Size = New System.Drawing.Size(72, 20)
		Me.BitRate.TabIndex = 0
		'
		'StreamingGB
		'
		Me.StreamingGB.Controls.Add(Me.StopStreamBtn)
		Me.StreamingGB.Controls.Add(Me.StartStreamBtn)
		Me.StreamingGB.Location = New System.Drawing.Point(8, 88)
		Me.StreamingGB.Name = "StreamingGB"
		Me.StreamingGB.Size = New System.Drawing.Size(152, 56)
		Me.StreamingGB.TabIndex = 5
		Me.StreamingGB.TabStop = False
		Me.StreamingGB.Text = "Streaming"
		'
		'StopStreamBtn
		'
		Me.StopStreamBtn.Location = New System.Drawing.Point(96, 20)
		Me.StopStreamBtn.Name = "StopStreamBtn"
		Me.StopStreamBtn.Size = New System.Drawing.Size(48, 24)
		Me.StopStreamBtn.TabIndex = 1
		Me.StopStreamBtn.Text = "Stop"
		'
		'StartStreamBtn
		'
		Me.StartStreamBtn.Location = New System.Drawing.Point(MID2246_SOURCE_NUM, 20)
		Me.StartStreamBtn.Name = "StartStreamBtn"
		Me.StartStreamBtn.Size = New System.Drawing.Size(48, 24)
		Me.StartStreamBtn.TabIndex = 0
		Me.StartStreamBtn.Text = "Start"
		'
		'm_vidWin
		'
		Me.m_vidWin.Location = New System.Drawing.Point(164, 124)
		Me.m_vidWin.Name = "m_vidWin"
		Me.m_vidWin.Size = New System.Drawing.Size(454, 300)
		Me.m_vidWin.TabIndex = 6
		Me.m_vidWin.Visible = False
		'
		'm_vidWin2
		'
		Me.m_vidWin2.Location = New System.Drawing.Point(624, 360)
		Me.m_vidWin2.Name = "m_vidWin2"
		Me.m_vidWin2.Size = New System.Drawing.Size(96, 80)
		Me.m_vidWin2.TabIndex = 7
		'
		'RecordGB
		'
		Me.RecordGB.Controls.Add(Me.BreakRecOnLengthRadio)
		Me.RecordGB.Controls.Add(Me.BreakRecOnManualRadio)
		Me.RecordGB.Controls.Add(Me.BreakLbl)
		Me.RecordGB.Controls.Add(Me.MbLbl)
		Me.RecordGB.Controls.Add(Me.RecLenMax)
		Me.RecordGB.Controls.Add(Me.ResumeRecBtn)
		Me.RecordGB.Controls.Add(Me.PauseRecBtn)
		Me.RecordGB.Controls.Add(Me.StopRecBtn)
		Me.RecordGB.Controls.Add(Me.StartRecBtn)
		Me.RecordGB.Location = New System.Drawing.Point(8, 144)
		Me.RecordGB.Name = "RecordGB"
		Me.RecordGB.Size = New System.Drawing.Size(152, 104)
		Me.RecordGB.TabIndex = 8
		Me.RecordGB.TabStop = False
		Me.RecordGB.Text = "Record"
		'
		'BreakRecOnLengthRadio
		'
		Me.BreakRecOnLengthRadio.Location = New System.Drawing.Point(92, 76)
		Me.BreakRecOnLengthRadio.Name = "BreakRecOnLengthRadio"
		Me.BreakRecOnLengthRadio.Size = New System.Drawing.Size(57, 24)
		Me.BreakRecOnLengthRadio.TabIndex = 8
		Me.BreakRecOnLengthRadio.Text = "Length"
		'
		'BreakRecOnManualRadio
		'
		Me.BreakRecOnManualRadio.Location = New System.Drawing.Point(36, 76)
		Me.BreakRecOnManualRadio.Name = "BreakRecOnManualRadio"
		Me.BreakRecOnManualRadio.Size = New System.Drawing.Size(60, 24)
		Me.BreakRecOnManualRadio.TabIndex = 7
		Me.BreakRecOnManualRadio.Text = "Manual"
		'
		'BreakLbl
		'
		Me.BreakLbl.Location = New System.Drawing.Point(4, 80)
		Me.BreakLbl.Name = "BreakLbl"
		Me.BreakLbl.Size = New System.Drawing.Size(40, 16)
		Me.BreakLbl.TabIndex = 6
		Me.BreakLbl.Text = "Break"
		'
		'MbLbl
		'
		Me.MbLbl.Location = New System.Drawing.Point(64, 52)
		Me.MbLbl.Name = "MbLbl"
		Me.MbLbl.Size = New System.Drawing.Size(24, 16)
		Me.MbLbl.TabIndex = 5
		Me.MbLbl.Text = "MB"
		'
		'RecLenMax
		'
		Me.RecLenMax.Location = New System.Drawing.Point(8, 48)
		Me.RecLenMax.Name = "RecLenMax"
		Me.RecLenMax.Size = New System.Drawing.Size(56, 20)
		Me.RecLenMax.TabIndex = 4
		Me.RecLenMax.Text = "0"
		'
		'ResumeRecBtn
		'
		Me.ResumeRecBtn.Location = New System.Drawing.Point(94, 48)
		Me.ResumeRecBtn.Name = "ResumeRecBtn"
		Me.ResumeRecBtn.Size = New System.Drawing.Size(54, 24)
		Me.ResumeRecBtn.TabIndex = 3
		Me.ResumeRecBtn.Text = "Resume"
		'
		'PauseRecBtn
		'
		Me.PauseRecBtn.Location = New System.Drawing.Point(104, 16)
		Me.PauseRecBtn.Name = "PauseRecBtn"
		Me.PauseRecBtn.Size = New System.Drawing.Size(44, 24)
		Me.PauseRecBtn.TabIndex = 2
		Me.PauseRecBtn.Text = "Pause"
		'
		'StopRecBtn
		'
		Me.StopRecBtn.Location = New System.Drawing.Point(54, 16)
		Me.StopRecBtn.Name = "StopRecBtn"
		Me.StopRecBtn.Size = New System.Drawing.Size(40, 24)
		Me.StopRecBtn.TabIndex = 1
		Me.StopRecBtn.Text = "Stop"
		'
		'StartRecBtn
		'
		Me.StartRecBtn.Location = New System.Drawing.Point(4, 16)
		Me.StartRecBtn.Name = "StartRecBtn"
		Me.StartRecBtn.Size = New System.Drawing.Size(40, 24)
		Me.StartRecBtn.TabIndex = 0
		Me.StartRecBtn.Text = "Start"
		'
		'SnapShotGB
		'
		Me.SnapShotGB.Controls.Add(Me.MergeFields)
		Me.SnapShotGB.Controls.Add(Me.FreezeLbl)
		Me.SnapShotGB.Controls.Add(Me.FreezeTime)
		Me.SnapShotGB.Controls.Add(Me.TakeSnapBtn)
		Me.SnapShotGB.Controls.Add(Me.MergeLbl)
		Me.SnapShotGB.Location = New System.Drawing.Point(8, 488)
		Me.SnapShotGB.Name = "SnapShotGB"
		Me.SnapShotGB.Size = New System.Drawing.Size(152, 80)
		Me.SnapShotGB.TabIndex = 9
		Me.SnapShotGB.TabStop = False
		Me.SnapShotGB.Text = "Take Snapshot"
		'
		'MergeFields
		'
		Me.MergeFields.Location = New System.Drawing.Point(88, 16)
		Me.MergeFields.Name = "MergeFields"
		Me.MergeFields.Size = New System.Drawing.Size(56, 21)
		Me.MergeFields.TabIndex = 3
		Me.MergeFields.Text = "None"
		'
		'FreezeLbl
		'
		Me.FreezeLbl.Location = New System.Drawing.Point(64, 50)
		Me.FreezeLbl.Name = "FreezeLbl"
		Me.FreezeLbl.Size = New System.Drawing.Size(86, 16)
		Me.FreezeLbl.TabIndex = 2
		Me.FreezeLbl.Text = "Freeze (msecs)"
		'
		'FreezeTime
		'
		Me.FreezeTime.Location = New System.Drawing.Point(8, 48)
		Me.FreezeTime.Name = "FreezeTime"
		Me.FreezeTime.Size = New System.Drawing.Size(48, 20)
		Me.FreezeTime.TabIndex = 1
		Me.FreezeTime.Text = "0"
		'
		'TakeSnapBtn
		'
		Me.TakeSnapBtn.Location = New System.Drawing.Point(8, 16)
		Me.TakeSnapBtn.Name = "TakeSnapBtn"
		Me.TakeSnapBtn.Size = New System.Drawing.Size(40, 24)
		Me.TakeSnapBtn.TabIndex = 0
		Me.TakeSnapBtn.Text = "Take"
		'
		'MergeLbl
		'
		Me.MergeLbl.Location = New System.Drawing.Point(48, 20)
		Me.MergeLbl.Name = "MergeLbl"
		Me.MergeLbl.Size = New System.Drawing.Size(48, 16)
		Me.MergeLbl.TabIndex = 4
		Me.MergeLbl.Text = "Merge"
		'
		'CaptionsGB
		'
		Me.CaptionsGB.Controls.Add(Me.FontSizeLbl)
		Me.CaptionsGB.Controls.Add(Me.OvlTransparentTxtBackChk)
		Me.CaptionsGB.Controls.Add(Me.OvlTest2Btn)
		Me.CaptionsGB.Controls.Add(Me.OvlTest1Btn)
		Me.CaptionsGB.Controls.Add(Me.OvlTxtBackColorBtn)
		Me.CaptionsGB.Controls.Add(Me.OvlListBtn)
		Me.CaptionsGB.Controls.Add(Me.OvlClearBtn)
		Me.CaptionsGB.Controls.Add(Me.OvlTxtColorBtn)
		Me.CaptionsGB.Controls.Add(Me.OvlImageBtn)
		Me.CaptionsGB.Controls.Add(Me.OvlTextBtn)
		Me.CaptionsGB.Controls.Add(Me.OvlLine2Lbl)
		Me.CaptionsGB.Controls.Add(Me.OvlLine1Lbl)
		Me.CaptionsGB.Controls.Add(Me.CaptYLbl)
		Me.CaptionsGB.Controls.Add(Me.CaptXLbl)
		Me.CaptionsGB.Controls.Add(Me.OvlY)
		Me.CaptionsGB.Controls.Add(Me.OvlX)
		Me.CaptionsGB.Controls.Add(Me.OvlLine2Chk)
		Me.CaptionsGB.Controls.Add(Me.OvlTextLine2)
		Me.CaptionsGB.Controls.Add(Me.OvlTextLine1)
		Me.CaptionsGB.Controls.Add(Me.OvlMonitorRegnChk)
		Me.CaptionsGB.Controls.Add(Me.OvlSnapRegnChk)
		Me.CaptionsGB.Controls.Add(Me.OvlMPEGRegnChk)
		Me.CaptionsGB.Controls.Add(Me.OvlFontSz)
		Me.CaptionsGB.Location = New System.Drawing.Point(328, 424)
		Me.CaptionsGB.Name = "CaptionsGB"
		Me.CaptionsGB.Size = New System.Drawing.Size(296, 144)
		Me.CaptionsGB.TabIndex = MID2246_SOURCE_NUM
		Me.CaptionsGB.TabStop = False
		Me.CaptionsGB.Text = "Captions"
		'
		'FontSizeLbl
		'
		Me.FontSizeLbl.Location = New System.Drawing.Point(248, 72)
		Me.FontSizeLbl.Name = "FontSizeLbl"
		Me.FontSizeLbl.Size = New System.Drawing.Size(40, 16)
		Me.FontSizeLbl.TabIndex = 21
		Me.FontSizeLbl.Text = "font sz"
		'
		'OvlTransparentTxtBackChk
		'
		Me.OvlTransparentTxtBackChk.Location = New System.Drawing.Point(160, 80)
		Me.OvlTransparentTxtBackChk.Name = "OvlTransparentTxtBackChk"
		Me.OvlTransparentTxtBackChk.Size = New System.Drawing.Size(88, 32)
		Me.OvlTransparentTxtBackChk.TabIndex = 20
		Me.OvlTransparentTxtBackChk.Text = "Transperent Background"
		'
		'OvlTest2Btn
		'
		Me.OvlTest2Btn.Location = New System.Drawing.Point(250, 48)
		Me.OvlTest2Btn.Name = "OvlTest2Btn"
		Me.OvlTest2Btn.Size = New System.Drawing.Size(40, 24)
		Me.OvlTest2Btn.TabIndex = 19
		Me.OvlTest2Btn.Text = "Test2"
		'
		'OvlTest1Btn
		'
		Me.OvlTest1Btn.Location = New System.Drawing.Point(206, 48)
		Me.OvlTest1Btn.Name = "OvlTest1Btn"
		Me.OvlTest1Btn.Size = New System.Drawing.Size(40, 24)
		Me.OvlTest1Btn.TabIndex = 18
		Me.OvlTest1Btn.Text = "Test"
		'
		'OvlTxtBackColorBtn
		'
		Me.OvlTxtBackColorBtn.Location = New System.Drawing.Point(88, 88)
		Me.OvlTxtBackColorBtn.Name = "OvlTxtBackColorBtn"
		Me.OvlTxtBackColorBtn.Size = New System.Drawing.Size(68, 24)
		Me.OvlTxtBackColorBtn.TabIndex = 17
		Me.OvlTxtBackColorBtn.Text = "Back Color"
		'
		'OvlListBtn
		'
		Me.OvlListBtn.Location = New System.Drawing.Point(240, 112)
		Me.OvlListBtn.Name = "OvlListBtn"
		Me.OvlListBtn.Size = New System.Drawing.Size(48, 24)
		Me.OvlListBtn.TabIndex = 16
		Me.OvlListBtn.Text = "List"
		'
		'OvlClearBtn
		'
		Me.OvlClearBtn.Location = New System.Drawing.Point(184, 112)
		Me.OvlClearBtn.Name = "OvlClearBtn"
		Me.OvlClearBtn.Size = New System.Drawing.Size(48, 24)
		Me.OvlClearBtn.TabIndex = 15
		Me.OvlClearBtn.Text = "Clear"
		'
		'OvlTxtColorBtn
		'
		Me.OvlTxtColorBtn.Location = New System.Drawing.Point(8, 88)
		Me.OvlTxtColorBtn.Name = "OvlTxtColorBtn"
		Me.OvlTxtColorBtn.Size = New System.Drawing.Size(68, 24)
		Me.OvlTxtColorBtn.TabIndex = 11
		Me.OvlTxtColorBtn.Text = "Text Color"
		'
		'OvlImageBtn
		'
		Me.OvlImageBtn.Location = New System.Drawing.Point(8, 56)
		Me.OvlImageBtn.Name = "OvlImageBtn"
		Me.OvlImageBtn.Size = New System.Drawing.Size(68, 24)
		Me.OvlImageBtn.TabIndex = MID2246_SOURCE_NUM
		Me.OvlImageBtn.Text = "Add Image"
		'
		'OvlTextBtn
		'
		Me.OvlTextBtn.Location = New System.Drawing.Point(8, 24)
		Me.OvlTextBtn.Name = "OvlTextBtn"
		Me.OvlTextBtn.Size = New System.Drawing.Size(68, 24)
		Me.OvlTextBtn.TabIndex = 9
		Me.OvlTextBtn.Text = "Add Text"
		'
		'OvlLine2Lbl
		'
		Me.OvlLine2Lbl.Location = New System.Drawing.Point(160, 8)
		Me.OvlLine2Lbl.Name = "OvlLine2Lbl"
		Me.OvlLine2Lbl.Size = New System.Drawing.Size(48, 16)
		Me.OvlLine2Lbl.TabIndex = 8
		Me.OvlLine2Lbl.Text = "Line2"
		'
		'OvlLine1Lbl
		'
		Me.OvlLine1Lbl.Location = New System.Drawing.Point(88, 8)
		Me.OvlLine1Lbl.Name = "OvlLine1Lbl"
		Me.OvlLine1Lbl.Size = New System.Drawing.Size(48, 16)
		Me.OvlLine1Lbl.TabIndex = 7
		Me.OvlLine1Lbl.Text = "Line1"
		'
		'CaptYLbl
		'
		Me.CaptYLbl.Location = New System.Drawing.Point(144, 59)
		Me.CaptYLbl.Name = "CaptYLbl"
		Me.CaptYLbl.Size = New System.Drawing.Size(16, 16)
		Me.CaptYLbl.TabIndex = 6
		Me.CaptYLbl.Text = "Y"
		'
		'CaptXLbl
		'
		Me.CaptXLbl.Location = New System.Drawing.Point(80, 59)
		Me.CaptXLbl.Name = "CaptXLbl"
		Me.CaptXLbl.Size = New System.Drawing.Size(16, 16)
		Me.CaptXLbl.TabIndex = 5
		Me.CaptXLbl.Text = "X"
		'
		'OvlY
		'
		Me.OvlY.Location = New System.Drawing.Point(160, 56)
		Me.OvlY.Name = "OvlY"
		Me.OvlY.Size = New System.Drawing.Size(40, 20)
		Me.OvlY.TabIndex = 4
		Me.OvlY.Text = "100"
		'
		'OvlX
		'
		Me.OvlX.Location = New System.Drawing.Point(96, 56)
		Me.OvlX.Name = "OvlX"
		Me.OvlX.Size = New System.Drawing.Size(40, 20)
		Me.OvlX.TabIndex = 3
		Me.OvlX.Text = "100"
		'
		'OvlLine2Chk
		'
		Me.OvlLine2Chk.Location = New System.Drawing.Point(230, 24)
		Me.OvlLine2Chk.Name = "OvlLine2Chk"
		Me.OvlLine2Chk.Size = New System.Drawing.Size(48, 24)
		Me.OvlLine2Chk.TabIndex = 2
		Me.OvlLine2Chk.Text = "line2"
		'
		'OvlTextLine2
		'
		Me.OvlTextLine2.Location = New System.Drawing.Point(160, 24)
		Me.OvlTextLine2.Name = "OvlTextLine2"
		Me.OvlTextLine2.Size = New System.Drawing.Size(64, 20)
		Me.OvlTextLine2.TabIndex = 1
		'
		'OvlTextLine1
		'
		Me.OvlTextLine1.Location = New System.Drawing.Point(88, 24)
		Me.OvlTextLine1.Name = "OvlTextLine1"
		Me.OvlTextLine1.Size = New System.Drawing.Size(64, 20)
		Me.OvlTextLine1.TabIndex = 0
		Me.OvlTextLine1.Text = "Caption"
		'
		'OvlMonitorRegnChk
		'
		Me.OvlMonitorRegnChk.Location = New System.Drawing.Point(112, 112)
		Me.OvlMonitorRegnChk.Name = "OvlMonitorRegnChk"
		Me.OvlMonitorRegnChk.Size = New System.Drawing.Size(64, 24)
		Me.OvlMonitorRegnChk.TabIndex = 14
		Me.OvlMonitorRegnChk.Text = "Monitor"
		'
		'OvlSnapRegnChk
		'
		Me.OvlSnapRegnChk.Location = New System.Drawing.Point(64, 112)
		Me.OvlSnapRegnChk.Name = "OvlSnapRegnChk"
		Me.OvlSnapRegnChk.Size = New System.Drawing.Size(64, 24)
		Me.OvlSnapRegnChk.TabIndex = 13
		Me.OvlSnapRegnChk.Text = "Snap"
		'
		'OvlMPEGRegnChk
		'
		Me.OvlMPEGRegnChk.Location = New System.Drawing.Point(8, 112)
		Me.OvlMPEGRegnChk.Name = "OvlMPEGRegnChk"
		Me.OvlMPEGRegnChk.Size = New System.Drawing.Size(64, 24)
		Me.OvlMPEGRegnChk.TabIndex = 12
		Me.OvlMPEGRegnChk.Text = "MPEG"
		'
		'OvlFontSz
		'
		Me.OvlFontSz.Location = New System.Drawing.Point(264, 88)
		Me.OvlFontSz.Name = "OvlFontSz"
		Me.OvlFontSz.Size = New System.Drawing.Size(24, 20)
		Me.OvlFontSz.TabIndex = 3
		Me.OvlFontSz.Text = "18"
		'
		'InputList
		'
		Me.InputList.Location = New System.Drawing.Point(640, 440)
		Me.InputList.Name = "InputList"
		Me.InputList.SelectionMode = System.Windows.Forms.SelectionMode.None
		Me.InputList.Size = New System.Drawing.Size(152, 95)
		Me.InputList.TabIndex = 11
		'
		'EnumInputsBtn
		'
		Me.EnumInputsBtn.Location = New System.Drawing.Point(640, 544)
		Me.EnumInputsBtn.Name = "EnumInputsBtn"
		Me.EnumInputsBtn.Size = New System.Drawing.Size(80, 24)
		Me.EnumInputsBtn.TabIndex = 12
		Me.EnumInputsBtn.Text = "Enum Inputs"
		'
		'OutputDVI_GB
		'
		Me.OutputDVI_GB.Controls.Add(Me.SelDVIOut)
		Me.OutputDVI_GB.Controls.Add(Me.CheckOutDVITest)
		Me.OutputDVI_GB.Location = New System.Drawing.Point(352, 8)
		Me.OutputDVI_GB.Name = "OutputDVI_GB"
		Me.OutputDVI_GB.Size = New System.Drawing.Size(104, 64)
		Me.OutputDVI_GB.TabIndex = 13
		Me.OutputDVI_GB.TabStop = False
		Me.OutputDVI_GB.Text = "OutputDVI"
		'
		'SelDVIOut
		'
		Me.SelDVIOut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.SelDVIOut.Location = New System.Drawing.Point(8, 16)
		Me.SelDVIOut.Name = "SelDVIOut"
		Me.SelDVIOut.Size = New System.Drawing.Size(88, 21)
		Me.SelDVIOut.TabIndex = 0
		'
		'CheckOutDVITest
		'
		Me.CheckOutDVITest.Location = New System.Drawing.Point(8, 40)
		Me.CheckOutDVITest.Name = "CheckOutDVITest"
		Me.CheckOutDVITest.Size = New System.Drawing.Size(90, 22)
		Me.CheckOutDVITest.TabIndex = 6
		Me.CheckOutDVITest.Text = "DVI Colorbar"
		'
		'LevelsGB
		'
		Me.LevelsGB.Controls.Add(Me.HueNumLbl)
		Me.LevelsGB.Controls.Add(Me.SliderHue)
		Me.LevelsGB.Controls.Add(Me.HueLbl)
		Me.LevelsGB.Controls.Add(Me.SatNumLbl)
		Me.LevelsGB.Controls.Add(Me.SliderSat)
		Me.LevelsGB.Controls.Add(Me.SatLbl)
		Me.LevelsGB.Controls.Add(Me.ContrastNumLbl)
		Me.LevelsGB.Controls.Add(Me.SliderContrast)
		Me.LevelsGB.Controls.Add(Me.BrightNumLbl)
		Me.LevelsGB.Controls.Add(Me.SliderBright)
		Me.LevelsGB.Controls.Add(Me.BrightLbl)
		Me.LevelsGB.Controls.Add(Me.ContrastLbl)
		Me.LevelsGB.Location = New System.Drawing.Point(624, 8)
		Me.LevelsGB.Name = "LevelsGB"
		Me.LevelsGB.Size = New System.Drawing.Size(176, 112)
		Me.LevelsGB.TabIndex = 14
		Me.LevelsGB.TabStop = False
		Me.LevelsGB.Text = "Levels"
		'
		'HueNumLbl
		'
		Me.HueNumLbl.Location = New System.Drawing.Point(148, 88)
		Me.HueNumLbl.Name = "HueNumLbl"
		Me.HueNumLbl.Size = New System.Drawing.Size(24, 16)
		Me.HueNumLbl.TabIndex = 25
		Me.HueNumLbl.Text = "128"
		'
		'SliderHue
		'
		Me.SliderHue.Location = New System.Drawing.Point(64, 88)
		Me.SliderHue.Maximum = 255
		Me.SliderHue.Name = "SliderHue"
		Me.SliderHue.Size = New System.Drawing.Size(80, 17)
		Me.SliderHue.TabIndex = 24
		Me.SliderHue.Value = 128
		'
		'HueLbl
		'
		Me.HueLbl.Location = New System.Drawing.Point(8, 88)
		Me.HueLbl.Name = "HueLbl"
		Me.HueLbl.Size = New System.Drawing.Size(64, 16)
		Me.HueLbl.TabIndex = 26
		Me.HueLbl.Text = "Hue"
		'
		'SatNumLbl
		'
		Me.SatNumLbl.Location = New System.Drawing.Point(148, 64)
		Me.SatNumLbl.Name = "SatNumLbl"
		Me.SatNumLbl.Size = New System.Drawing.Size(24, 16)
		Me.SatNumLbl.TabIndex = 22
		Me.SatNumLbl.Text = "128"
		'
		'SliderSat
		'
		Me.SliderSat.Location = New System.Drawing.Point(64, 64)
		Me.SliderSat.Maximum = 255
		Me.SliderSat.Name = "SliderSat"
		Me.SliderSat.Size = New System.Drawing.Size(80, 17)
		Me.SliderSat.TabIndex = 21
		Me.SliderSat.Value = 128
		'
		'SatLbl
		'
		Me.SatLbl.Location = New System.Drawing.Point(8, 64)
		Me.SatLbl.Name = "SatLbl"
		Me.SatLbl.Size = New System.Drawing.Size(64, 16)
		Me.SatLbl.TabIndex = 23
		Me.SatLbl.Text = "Saturation"
		'
		'ContrastNumLbl
		'
		Me.ContrastNumLbl.Location = New System.Drawing.Point(148, 40)
		Me.ContrastNumLbl.Name = "ContrastNumLbl"
		Me.ContrastNumLbl.Size = New System.Drawing.Size(24, 16)
		Me.ContrastNumLbl.TabIndex = 19
		Me.ContrastNumLbl.Text = "128"
		'
		'SliderContrast
		'
		Me.SliderContrast.Location = New System.Drawing.Point(64, 40)
		Me.SliderContrast.Maximum = 255
		Me.SliderContrast.Name = "SliderContrast"
		Me.SliderContrast.Size = New System.Drawing.Size(80, 17)
		Me.SliderContrast.TabIndex = 18
		Me.SliderContrast.Value = 128
		'
		'BrightNumLbl
		'
		Me.BrightNumLbl.Location = New System.Drawing.Point(148, 16)
		Me.BrightNumLbl.Name = "BrightNumLbl"
		Me.BrightNumLbl.Size = New System.Drawing.Size(24, 16)
		Me.BrightNumLbl.TabIndex = 16
		Me.BrightNumLbl.Text = "128"
		'
		'SliderBright
		'
		Me.SliderBright.Location = New System.Drawing.Point(64, 16)
		Me.SliderBright.Maximum = 255
		Me.SliderBright.Name = "SliderBright"
		Me.SliderBright.Size = New System.Drawing.Size(80, 17)
		Me.SliderBright.TabIndex = 15
		Me.SliderBright.Value = 128
		'
		'BrightLbl
		'
		Me.BrightLbl.Location = New System.Drawing.Point(8, 16)
		Me.BrightLbl.Name = "BrightLbl"
		Me.BrightLbl.Size = New System.Drawing.Size(64, 16)
		Me.BrightLbl.TabIndex = 17
		Me.BrightLbl.Text = "Brightness"
		'
		'ContrastLbl
		'
		Me.ContrastLbl.Location = New System.Drawing.Point(8, 40)
		Me.ContrastLbl.Name = "ContrastLbl"
		Me.ContrastLbl.Size = New System.Drawing.Size(64, 16)
		Me.ContrastLbl.TabIndex = 20
		Me.ContrastLbl.Text = "Contrast"
		'
		'AudioSettingsGB
		'
		Me.AudioSettingsGB.Controls.Add(Me.RadioMicWithBoost)
		Me.AudioSettingsGB.Controls.Add(Me.RadioMicIn)
		Me.AudioSettingsGB.Controls.Add(Me.RadioLineIn)
		Me.AudioSettingsGB.Location = New System.Drawing.Point(624, STARTT_POSITION)
		Me.AudioSettingsGB.Name = "AudioSettingsGB"
		Me.AudioSettingsGB.Size = New System.Drawing.Size(176, 80)
		Me.AudioSettingsGB.TabIndex = 15
		Me.AudioSettingsGB.TabStop = False
		Me.AudioSettingsGB.Text = "Audio Settings"
		'
		'RadioMicWithBoost
		'
		Me.RadioMicWithBoost.Location = New System.Drawing.Point(16, 48)
		Me.RadioMicWithBoost.Name = "RadioMicWithBoost"
		Me.RadioMicWithBoost.Size = New System.Drawing.Size(128, 24)
		Me.RadioMicWithBoost.TabIndex = 2
		Me.RadioMicWithBoost.Text = "Mic In with Boost"
		'
		'RadioMicIn
		'
		Me.RadioMicIn.Location = New System.Drawing.Point(16, 32)
		Me.RadioMicIn.Name = "RadioMicIn"
		Me.RadioMicIn.Size = New System.Drawing.Size(104, 24)
		Me.RadioMicIn.TabIndex = 1
		Me.RadioMicIn.Text = "Mic In"
		'
		'RadioLineIn
		'
		Me.RadioLineIn.Location = New System.Drawing.Point(16, 16)
		Me.RadioLineIn.Name = "RadioLineIn"
		Me.RadioLineIn.Size = New System.Drawing.Size(104, 24)
		Me.RadioLineIn.TabIndex = 0
		Me.RadioLineIn.Text = "Line In"
		'
		'VideoPosGB
		'
		Me.VideoPosGB.Controls.Add(Me.VidPosH)
		Me.VideoPosGB.Controls.Add(Me.VidPosHLbl)
		Me.VideoPosGB.Controls.Add(Me.VidPosW)
		Me.VideoPosGB.Controls.Add(Me.VidPosWLbl)
		Me.VideoPosGB.Controls.Add(Me.VidPosY)
		Me.VideoPosGB.Controls.Add(Me.VidPosYLbl)
		Me.VideoPosGB.Controls.Add(Me.VidPosX)
		Me.VideoPosGB.Controls.Add(Me.VidPosXLbl)
		Me.VideoPosGB.Location = New System.Drawing.Point(624, 208)
		Me.VideoPosGB.Name = "VideoPosGB"
		Me.VideoPosGB.Size = New System.Drawing.Size(80, 112)
		Me.VideoPosGB.TabIndex = 16
		Me.VideoPosGB.TabStop = False
		Me.VideoPosGB.Text = "Video Pos"
		'
		'VidPosH
		'
		Me.VidPosH.Location = New System.Drawing.Point(32, 88)
		Me.VidPosH.Name = "VidPosH"
		Me.VidPosH.Size = New System.Drawing.Size(32, 20)
		Me.VidPosH.TabIndex = 7
		Me.VidPosH.Text = "0"
		'
		'VidPosHLbl
		'
		Me.VidPosHLbl.Location = New System.Drawing.Point(8, 92)
		Me.VidPosHLbl.Name = "VidPosHLbl"
		Me.VidPosHLbl.Size = New System.Drawing.Size(16, 16)
		Me.VidPosHLbl.TabIndex = 6
		Me.VidPosHLbl.Text = "H"
		'
		'VidPosW
		'
		Me.VidPosW.Location = New System.Drawing.Point(32, 64)
		Me.VidPosW.Name = "VidPosW"
		Me.VidPosW.Size = New System.Drawing.Size(32, 20)
		Me.VidPosW.TabIndex = 5
		Me.VidPosW.Text = "0"
		'
		'VidPosWLbl
		'
		Me.VidPosWLbl.Location = New System.Drawing.Point(8, 68)
		Me.VidPosWLbl.Name = "VidPosWLbl"
		Me.VidPosWLbl.Size = New System.Drawing.Size(16, 16)
		Me.VidPosWLbl.TabIndex = 4
		Me.VidPosWLbl.Text = "W"
		'
		'VidPosY
		'
		Me.VidPosY.Location = New System.Drawing.Point(32, 40)
		Me.VidPosY.Name = "VidPosY"
		Me.VidPosY.Size = New System.Drawing.Size(32, 20)
		Me.VidPosY.TabIndex = 3
		Me.VidPosY.Text = "0"
		'
		'VidPosYLbl
		'
		Me.VidPosYLbl.Location = New System.Drawing.Point(8, 44)
		Me.VidPosYLbl.Name = "VidPosYLbl"
		Me.VidPosYLbl.Size = New System.Drawing.Size(16, 16)
		Me.VidPosYLbl.TabIndex = 2
		Me.VidPosYLbl.Text = "Y"
		'
		'VidPosX
		'
		Me.VidPosX.Location = New System.Drawing.Point(32, 16)
		Me.VidPosX.Name = "VidPosX"
		Me.VidPosX.Size = New System.Drawing.Size(32, 20)
		Me.VidPosX.TabIndex = 1
		Me.VidPosX.Text = "0"
		'
		'VidPosXLbl
		'
		Me.VidPosXLbl.Location = New System.Drawing.Point(8, 20)
		Me.VidPosXLbl.Name = "VidPosXLbl"
		Me.VidPosXLbl.Size = New System.Drawing.Size(16, 16)
		Me.VidPosXLbl.TabIndex = 0
		Me.VidPosXLbl.Text = "X"
		'
		'VideoClipGB
		'
		Me.VideoClipGB.Controls.Add(Me.VidClipB)
		Me.VideoClipGB.Controls.Add(Me.VidClipB_Lbl)
		Me.VideoClipGB.Controls.Add(Me.VidClipR)
		Me.VideoClipGB.Controls.Add(Me.VidClipR_Lbl)
		Me.VideoClipGB.Controls.Add(Me.VidClipT)
		Me.VideoClipGB.Controls.Add(Me.VidClipT_Lbl)
		Me.VideoClipGB.Controls.Add(Me.VidClipL)
		Me.VideoClipGB.Controls.Add(Me.VidClipL_Lbl)
		Me.VideoClipGB.Location = New System.Drawing.Point(720, 208)
		Me.VideoClipGB.Name = "VideoClipGB"
		Me.VideoClipGB.Size = New System.Drawing.Size(80, 112)
		Me.VideoClipGB.TabIndex = 17
		Me.VideoClipGB.TabStop = False
		Me.VideoClipGB.Text = "Video Clip"
		'
		'VidClipB
		'
		Me.VidClipB.Location = New System.Drawing.Point(32, 88)
		Me.VidClipB.Name = "VidClipB"
		Me.VidClipB.Size = New System.Drawing.Size(32, 20)
		Me.VidClipB.TabIndex = 7
		Me.VidClipB.Text = "0"
		'
		'VidClipB_Lbl
		'
		Me.VidClipB_Lbl.Location = New System.Drawing.Point(8, 92)
		Me.VidClipB_Lbl.Name = "VidClipB_Lbl"
		Me.VidClipB_Lbl.Size = New System.Drawing.Size(16, 16)
		Me.VidClipB_Lbl.TabIndex = 6
		Me.VidClipB_Lbl.Text = "B"
		'
		'VidClipR
		'
		Me.VidClipR.Location = New System.Drawing.Point(32, 64)
		Me.VidClipR.Name = "VidClipR"
		Me.VidClipR.Size = New System.Drawing.Size(32, 20)
		Me.VidClipR.TabIndex = 5
		Me.VidClipR.Text = "0"
		'
		'VidClipR_Lbl
		'
		Me.VidClipR_Lbl.Location = New System.Drawing.Point(8, 68)
		Me.VidClipR_Lbl.Name = "VidClipR_Lbl"
		Me.VidClipR_Lbl.Size = New System.Drawing.Size(16, 16)
		Me.VidClipR_Lbl.TabIndex = 4
		Me.VidClipR_Lbl.Text = "R"
		'
		'VidClipT
		'
		Me.VidClipT.Location = New System.Drawing.Point(32, 40)
		Me.VidClipT.Name = "VidClipT"
		Me.VidClipT.Size = New System.Drawing.Size(32, 20)
		Me.VidClipT.TabIndex = 3
		Me.VidClipT.Text = "0"
		'
		'VidClipT_Lbl
		'
		Me.VidClipT_Lbl.Location = New System.Drawing.Point(8, 44)
		Me.VidClipT_Lbl.Name = "VidClipT_Lbl"
		Me.VidClipT_Lbl.Size = New System.Drawing.Size(16, 16)
		Me.VidClipT_Lbl.TabIndex = 2
		Me.VidClipT_Lbl.Text = "T"
		'
		'VidClipL
		'
		Me.VidClipL.Location = New System.Drawing.Point(32, 16)
		Me.VidClipL.Name = "VidClipL"
		Me.VidClipL.Size = New System.Drawing.Size(32, 20)
		Me.VidClipL.TabIndex = 1
		Me.VidClipL.Text = "0"
		'
		'VidClipL_Lbl
		'
		Me.VidClipL_Lbl.Location = New System.Drawing.Point(8, 20)
		Me.VidClipL_Lbl.Name = "VidClipL_Lbl"
		Me.VidClipL_Lbl.Size = New System.Drawing.Size(16, 16)
		Me.VidClipL_Lbl.TabIndex = 0
		Me.VidClipL_Lbl.Text = "L"
		'
		'SetVidPosBtn
		'
		Me.SetVidPosBtn.Location = New System.Drawing.Point(728, 328)
		Me.SetVidPosBtn.Name = "SetVidPosBtn"
		Me.SetVidPosBtn.Size = New System.Drawing.Size(72, 24)
		Me.SetVidPosBtn.TabIndex = 18
		Me.SetVidPosBtn.Text = "SetVidPos"
		'
		'ClipMPEGBtn
		'
		Me.ClipMPEGBtn.Location = New System.Drawing.Point(728, 356)
		Me.ClipMPEGBtn.Name = "ClipMPEGBtn"
		Me.ClipMPEGBtn.Size = New System.Drawing.Size(72, 24)
		Me.ClipMPEGBtn.TabIndex = 19
		Me.ClipMPEGBtn.Text = "ClipMPEG"
		'
		'ClipDVIBtn
		'
		Me.ClipDVIBtn.Location = New System.Drawing.Point(728, 384)
		Me.ClipDVIBtn.Name = "ClipDVIBtn"
		Me.ClipDVIBtn.Size = New System.Drawing.Size(72, 24)
		Me.ClipDVIBtn.TabIndex = 20
		Me.ClipDVIBtn.Text = "ClipDVI"
		'
		'SwapWindBtn
		'
		Me.SwapWindBtn.Location = New System.Drawing.Point(728, 412)
		Me.SwapWindBtn.Name = "SwapWindBtn"
		Me.SwapWindBtn.Size = New System.Drawing.Size(72, 24)
		Me.SwapWindBtn.TabIndex = 21
		Me.SwapWindBtn.Text = "Swap Wind"
		'
		'RunSettingsGB
		'
		Me.RunSettingsGB.Controls.Add(Me.DisplayVideo)
		Me.RunSettingsGB.Controls.Add(Me.MuteAudio)
		Me.RunSettingsGB.Location = New System.Drawing.Point(168, 424)
		Me.RunSettingsGB.Name = "RunSettingsGB"
		Me.RunSettingsGB.Size = New System.Drawing.Size(152, 56)
		Me.RunSettingsGB.TabIndex = 24
		Me.RunSettingsGB.TabStop = False
		Me.RunSettingsGB.Text = "Run Settings"
		'
		'DisplayVideo
		'
		Me.DisplayVideo.Location = New System.Drawing.Point(8, 32)
		Me.DisplayVideo.Name = "DisplayVideo"
		Me.DisplayVideo.Size = New System.Drawing.Size(104, 16)
		Me.DisplayVideo.TabIndex = 1
		Me.DisplayVideo.Text = "Display Video"
		'
		'MuteAudio
		'
		Me.MuteAudio.Location = New System.Drawing.Point(8, 16)
		Me.MuteAudio.Name = "MuteAudio"
		Me.MuteAudio.Size = New System.Drawing.Size(104, 16)
		Me.MuteAudio.TabIndex = 0
		Me.MuteAudio.Text = "Mute Audio"
		'
		'RecordSettingsGB
		'
		Me.RecordSettingsGB.Controls.Add(Me.AudioVideoRadio)
		Me.RecordSettingsGB.Controls.Add(Me.AudioOnlyRadio)
		Me.RecordSettingsGB.Controls.Add(Me.VideoOnlyRadio)
		Me.RecordSettingsGB.Location = New System.Drawing.Point(168, 488)
		Me.RecordSettingsGB.Name = "RecordSettingsGB"
		Me.RecordSettingsGB.Size = New System.Drawing.Size(152, 80)
		Me.RecordSettingsGB.TabIndex = 25
		Me.RecordSettingsGB.TabStop = False
		Me.RecordSettingsGB.Text = "Record Settings"
		'
		'AudioVideoRadio
		'
		Me.AudioVideoRadio.Location = New System.Drawing.Point(8, 56)
		Me.AudioVideoRadio.Name = "AudioVideoRadio"
		Me.AudioVideoRadio.Size = New System.Drawing.Size(136, 16)
		Me.AudioVideoRadio.TabIndex = 2
		Me.AudioVideoRadio.Text = "Both Audio and Video"
		'
		'AudioOnlyRadio
		'
		Me.AudioOnlyRadio.Location = New System.Drawing.Point(8, 36)
		Me.AudioOnlyRadio.Name = "AudioOnlyRadio"
		Me.AudioOnlyRadio.Size = New System.Drawing.Size(104, 16)
		Me.AudioOnlyRadio.TabIndex = 1
		Me.AudioOnlyRadio.Text = "Audio Only"
		'
		'VideoOnlyRadio
		'
		Me.VideoOnlyRadio.Location = New System.Drawing.Point(8, 16)
		Me.VideoOnlyRadio.Name = "VideoOnlyRadio"
		Me.VideoOnlyRadio.Size = New System.Drawing.Size(104, 16)
		Me.VideoOnlyRadio.TabIndex = 0
		Me.VideoOnlyRadio.Text = "Video Only"
		'
		'FileName
		'
		Me.FileName.AllowDrop = True
		Me.FileName.Location = New System.Drawing.Point(8, 16)
		Me.FileName.Name = "FileName"
		Me.FileName.Size = New System.Drawing.Size(72, 20)
		Me.FileName.TabIndex = 26
		'
		'VidNameRadio
		'
		Me.VidNameRadio.Location = New System.Drawing.Point(80, 12)
		Me.VidNameRadio.Name = "VidNameRadio"
		Me.VidNameRadio.Size = New System.Drawing.Size(56, 16)
		Me.VidNameRadio.TabIndex = 27
		Me.VidNameRadio.Text = "Video"
		'
		'SnapshotRadio
		'
		Me.SnapshotRadio.Location = New System.Drawing.Point(80, 26)
		Me.SnapshotRadio.Name = "SnapshotRadio"
		Me.SnapshotRadio.Size = New System.Drawing.Size(70, 16)
		Me.SnapshotRadio.TabIndex = 28
		Me.SnapshotRadio.Text = "Snapshot"
		'
		'FileNameGB
		'
		Me.FileNameGB.Controls.Add(Me.DeleteFileBtn)
		Me.FileNameGB.Controls.Add(Me.SelectFileBtn)
		Me.FileNameGB.Controls.Add(Me.FileName)
		Me.FileNameGB.Controls.Add(Me.VidNameRadio)
		Me.FileNameGB.Controls.Add(Me.SnapshotRadio)
		Me.FileNameGB.Location = New System.Drawing.Point(8, 352)
		Me.FileNameGB.Name = "FileNameGB"
		Me.FileNameGB.Size = New System.Drawing.Size(152, 72)
		Me.FileNameGB.TabIndex = 29
		Me.FileNameGB.TabStop = False
		Me.FileNameGB.Text = "File Name"
		'
		'DeleteFileBtn
		'
		Me.DeleteFileBtn.Location = New System.Drawing.Point(80, 48)
		Me.DeleteFileBtn.Name = "DeleteFileBtn"
		Me.DeleteFileBtn.Size = New System.Drawing.Size(66, 18)
		Me.DeleteFileBtn.TabIndex = MAX_DEVICES
		Me.DeleteFileBtn.Text = "Delete File"
		'
		'SelectFileBtn
		'
		Me.SelectFileBtn.Location = New System.Drawing.Point(8, 48)
		Me.SelectFileBtn.Name = "SelectFileBtn"
		Me.SelectFileBtn.Size = New System.Drawing.Size(66, 18)
		Me.SelectFileBtn.TabIndex = 29
		Me.SelectFileBtn.Text = "Select File"
		'
		'DisplayPictureGB
		'
		Me.DisplayPictureGB.Controls.Add(Me.ShowPicDurLbl)
		Me.DisplayPictureGB.Controls.Add(Me.ShowPicDuration)
		Me.DisplayPictureGB.Controls.Add(Me.StopShowPicBtn)
		Me.DisplayPictureGB.Controls.Add(Me.StartShowPicBtn)
		Me.DisplayPictureGB.Location = New System.Drawing.Point(8, 424)
		Me.DisplayPictureGB.Name = "DisplayPictureGB"
		Me.DisplayPictureGB.Size = New System.Drawing.Size(152, 64)
		Me.DisplayPictureGB.TabIndex = MAX_DEVICES
		Me.DisplayPictureGB.TabStop = False
		Me.DisplayPictureGB.Text = "Display Picture"
		'
		'ShowPicDurLbl
		'
		Me.ShowPicDurLbl.Location = New System.Drawing.Point(64, 40)
		Me.ShowPicDurLbl.Name = "ShowPicDurLbl"
		Me.ShowPicDurLbl.Size = New System.Drawing.Size(80, 16)
		Me.ShowPicDurLbl.TabIndex = 3
		Me.ShowPicDurLbl.Text = "duration(secs)"
		Me.ShowPicDurLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'ShowPicDuration
		'
		Me.ShowPicDuration.Location = New System.Drawing.Point(104, 16)
		Me.ShowPicDuration.Name = "ShowPicDuration"
		Me.ShowPicDuration.Size = New System.Drawing.Size(40, 20)
		Me.ShowPicDuration.TabIndex = 2
		Me.ShowPicDuration.Text = "4"
		'
		'StopShowPicBtn
		'
		Me.StopShowPicBtn.Location = New System.Drawing.Point(56, 16)
		Me.StopShowPicBtn.Name = "StopShowPicBtn"
		Me.StopShowPicBtn.Size = New System.Drawing.Size(40, 24)
		Me.StopShowPicBtn.TabIndex = 1
		Me.StopShowPicBtn.Text = "Stop"
		'
		'StartShowPicBtn
		'
		Me.StartShowPicBtn.Location = New System.Drawing.Point(8, 16)
		Me.StartShowPicBtn.Name = "StartShowPicBtn"
		Me.StartShowPicBtn.Size = New System.Drawing.Size(40, 24)
		Me.StartShowPicBtn.TabIndex = 0
		Me.StartShowPicBtn.Text = "Show"
		'
		'PlaybackVideoGB
		'
		Me.PlaybackVideoGB.Controls.Add(Me.PlayFileSlider)
		Me.PlaybackVideoGB.Controls.Add(Me.PlaySpeedLbl)
		Me.PlaybackVideoGB.Controls.Add(Me.FfwdPlayVidBtn)
		Me.PlaybackVideoGB.Controls.Add(Me.SlowPlayVidBtn)
		Me.PlaybackVideoGB.Controls.Add(Me.StopPlayVidBtn)
		Me.PlaybackVideoGB.Controls.Add(Me.PausePlayVidBtn)
		Me.PlaybackVideoGB.Controls.Add(Me.StartPlayVidBtn)
		Me.PlaybackVideoGB.Location = New System.Drawing.Point(8, 248)
		Me.PlaybackVideoGB.Name = "PlaybackVideoGB"
		Me.PlaybackVideoGB.Size = New System.Drawing.Size(152, 104)
		Me.PlaybackVideoGB.TabIndex = 31
		Me.PlaybackVideoGB.TabStop = False
		Me.PlaybackVideoGB.Text = "Playback Video"
		'
		'PlayFileSlider
		'
		Me.PlayFileSlider.AutoSize = False
		Me.PlayFileSlider.Location = New System.Drawing.Point(0, 72)
		Me.PlayFileSlider.Maximum = 100
		Me.PlayFileSlider.Name = "PlayFileSlider"
		Me.PlayFileSlider.Size = New System.Drawing.Size(144, 24)
		Me.PlayFileSlider.TabIndex = 6
		Me.PlayFileSlider.TickStyle = System.Windows.Forms.TickStyle.None
		'
		'PlaySpeedLbl
		'
		Me.PlaySpeedLbl.Location = New System.Drawing.Point(104, 48)
		Me.PlaySpeedLbl.Name = "PlaySpeedLbl"
		Me.PlaySpeedLbl.Size = New System.Drawing.Size(32, 16)
		Me.PlaySpeedLbl.TabIndex = 5
		Me.PlaySpeedLbl.Text = "1x"
		'
		'FfwdPlayVidBtn
		'
		Me.FfwdPlayVidBtn.Location = New System.Drawing.Point(56, 44)
		Me.FfwdPlayVidBtn.Name = "FfwdPlayVidBtn"
		Me.FfwdPlayVidBtn.Size = New System.Drawing.Size(44, 24)
		Me.FfwdPlayVidBtn.TabIndex = 4
		Me.FfwdPlayVidBtn.Text = "Ffwd"
		'
		'SlowPlayVidBtn
		'
		Me.SlowPlayVidBtn.Location = New System.Drawing.Point(8, 44)
		Me.SlowPlayVidBtn.Name = "SlowPlayVidBtn"
		Me.SlowPlayVidBtn.Size = New System.Drawing.Size(44, 24)
		Me.SlowPlayVidBtn.TabIndex = 3
		Me.SlowPlayVidBtn.Text = "Slow"
		'
		'StopPlayVidBtn
		'
		Me.StopPlayVidBtn.Location = New System.Drawing.Point(104, 16)
		Me.StopPlayVidBtn.Name = "StopPlayVidBtn"
		Me.StopPlayVidBtn.Size = New System.Drawing.Size(44, 24)
		Me.StopPlayVidBtn.TabIndex = 2
		Me.StopPlayVidBtn.Text = "Stop"
		'
		'PausePlayVidBtn
		'
		Me.PausePlayVidBtn.Location = New System.Drawing.Point(56, 16)
		Me.PausePlayVidBtn.Name = "PausePlayVidBtn"
		Me.PausePlayVidBtn.Size = New System.Drawing.Size(44, 24)
		Me.PausePlayVidBtn.TabIndex = 1
		Me.PausePlayVidBtn.Text = "Pause"
		'
		'StartPlayVidBtn
		'
		Me.StartPlayVidBtn.Location = New System.Drawing.Point(8, 16)
		Me.StartPlayVidBtn.Name = "StartPlayVidBtn"
		Me.StartPlayVidBtn.Size = New System.Drawing.Size(44, 24)
		Me.StartPlayVidBtn.TabIndex = 0
		Me.StartPlayVidBtn.Text = "Start"
		'
		'PlayFileSliderUpdateTimer
		'
		Me.PlayFileSliderUpdateTimer.Interval = 500
		'
		'GPIO_GB
		'
		Me.GPIO_GB.Controls.Add(Me.GPIOInputLbl)
		Me.GPIO_GB.Controls.Add(Me.GPIOGetInputBtn)
		Me.GPIO_GB.Controls.Add(Me.GPIOOutLbl)
		Me.GPIO_GB.Controls.Add(Me.GPIOGetOutBtn)
		Me.GPIO_GB.Controls.Add(Me.GPIOOutVal)
		Me.GPIO_GB.Controls.Add(Me.GPIOSetOutBtn)
		Me.GPIO_GB.Location = New System.Drawing.Point(352, 72)
		Me.GPIO_GB.Name = "GPIO_GB"
		Me.GPIO_GB.Size = New System.Drawing.Size(264, 48)
		Me.GPIO_GB.TabIndex = 32
		Me.GPIO_GB.TabStop = False
		Me.GPIO_GB.Text = "General Purpose IO"
		'
		'GPIOInputLbl
		'
		Me.GPIOInputLbl.Location = New System.Drawing.Point(232, 20)
		Me.GPIOInputLbl.Name = "GPIOInputLbl"
		Me.GPIOInputLbl.Size = New System.Drawing.Size(24, 16)
		Me.GPIOInputLbl.TabIndex = 28
		Me.GPIOInputLbl.Text = "00h"
		'
		'GPIOGetInputBtn
		'
		Me.GPIOGetInputBtn.Location = New System.Drawing.Point(176, 17)
		Me.GPIOGetInputBtn.Name = "GPIOGetInputBtn"
		Me.GPIOGetInputBtn.Size = New System.Drawing.Size(56, 18)
		Me.GPIOGetInputBtn.TabIndex = 27
		Me.GPIOGetInputBtn.Text = "GetInput"
		'
		'GPIOOutLbl
		'
		Me.GPIOOutLbl.Location = New System.Drawing.Point(144, 20)
		Me.GPIOOutLbl.Name = "GPIOOutLbl"
		Me.GPIOOutLbl.Size = New System.Drawing.Size(26, 16)
		Me.GPIOOutLbl.TabIndex = 26
		Me.GPIOOutLbl.Text = "00h"
		'
		'GPIOGetOutBtn
		'
		Me.GPIOGetOutBtn.Location = New System.Drawing.Point(88, 17)
		Me.GPIOGetOutBtn.Name = "GPIOGetOutBtn"
		Me.GPIOGetOutBtn.Size = New System.Drawing.Size(56, 18)
		Me.GPIOGetOutBtn.TabIndex = 25
		Me.GPIOGetOutBtn.Text = "GetOut"
		'
		'GPIOOutVal
		'
		Me.GPIOOutVal.Location = New System.Drawing.Point(8, 16)
		Me.GPIOOutVal.Name = "GPIOOutVal"
		Me.GPIOOutVal.Size = New System.Drawing.Size(24, 20)
		Me.GPIOOutVal.TabIndex = 0
		Me.GPIOOutVal.Text = "00"
		'
		'GPIOSetOutBtn
		'
		Me.GPIOSetOutBtn.Location = New System.Drawing.Point(36, 17)
		Me.GPIOSetOutBtn.Name = "GPIOSetOutBtn"
		Me.GPIOSetOutBtn.Size = New System.Drawing.Size(48, 18)
		Me.GPIOSetOutBtn.TabIndex = 24
		Me.GPIOSetOutBtn.Text = "SetOut"
		'
		'CheckFreeze
		'
		Me.CheckFreeze.AutoSize = True
		Me.CheckFreeze.Location = New System.Drawing.Point(462, 18)
		Me.CheckFreeze.Name = "CheckFreeze"
		Me.CheckFreeze.Size = New System.Drawing.Size(58, 17)
		Me.CheckFreeze.TabIndex = 33
		Me.CheckFreeze.Text = "Freeze"
		Me.CheckFreeze.UseVisualStyleBackColor = True
		'
		'Demo
		'
		Me.AllowDrop = True
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(808, 574)
		Me.Controls.Add(Me.CheckFreeze)
		Me.Controls.Add(Me.GPIO_GB)
		Me.Controls.Add(Me.PlaybackVideoGB)
		Me.Controls.Add(Me.DisplayPictureGB)
		Me.Controls.Add(Me.FileNameGB)
		Me.Controls.Add(Me.RecordSettingsGB)
		Me.Controls.Add(Me.RunSettingsGB)
		Me.Controls.Add(Me.SwapWindBtn)
		Me.Controls.Add(Me.m_vidWin2)
		Me.Controls.Add(Me.ClipDVIBtn)
		Me.Controls.Add(Me.ClipMPEGBtn)
		Me.Controls.Add(Me.SetVidPosBtn)
		Me.Controls.Add(Me.VideoClipGB)
		Me.Controls.Add(Me.VideoPosGB)
		Me.Controls.Add(Me.AudioSettingsGB)
		Me.Controls.Add(Me.LevelsGB)
		Me.Controls.Add(Me.OutputDVI_GB)
		Me.Controls.Add(Me.EnumInputsBtn)
		Me.Controls.Add(Me.InputList)
		Me.Controls.Add(Me.CaptionsGB)
		Me.Controls.Add(Me.SnapShotGB)
		Me.Controls.Add(Me.RecordGB)
		Me.Controls.Add(Me.m_vidWin)
		Me.Controls.Add(Me.StreamingGB)
		Me.Controls.Add(Me.MpegGB)
		Me.Controls.Add(Me.BoardList)
		Me.Controls.Add(Me.BoardLbl)
		Me.Controls.Add(Me.InputGB)
		Me.Controls.Add(Me.OnAboutBtn)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "Demo"
		Me.Text = "2246 Demo"
		Me.InputGB.ResumeLayout(False)
		Me.MpegGB.ResumeLayout(False)
		Me.MpegGB.PerformLayout()
		Me.StreamingGB.ResumeLayout(False)
		Me.RecordGB.ResumeLayout(False)
		Me.RecordGB.PerformLayout()
		Me.SnapShotGB.ResumeLayout(False)
		Me.SnapShotGB.PerformLayout()
		Me.CaptionsGB.ResumeLayout(False)
		Me.CaptionsGB.PerformLayout()
		Me.OutputDVI_GB.ResumeLayout(False)
		Me.LevelsGB.ResumeLayout(False)
		Me.AudioSettingsGB.ResumeLayout(False)
		Me.VideoPosGB.ResumeLayout(False)
		Me.VideoPosGB.PerformLayout()
		Me.VideoClipGB.ResumeLayout(False)
		Me.VideoClipGB.PerformLayout()
		Me.RunSettingsGB.ResumeLayout(False)
		Me.RecordSettingsGB.ResumeLayout(False)
		Me.FileNameGB.ResumeLayout(False)
		Me.FileNameGB.PerformLayout()
		Me.DisplayPictureGB.ResumeLayout(False)
		Me.DisplayPictureGB.PerformLayout()
		Me.PlaybackVideoGB.ResumeLayout(False)
		CType(Me.PlayFileSlider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GPIO_GB.ResumeLayout(False)
		Me.GPIO_GB.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub


End Class
