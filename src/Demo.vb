' Declares the form-side state for driving one or more video capture boards through the native
' mid2246_vb.dll. It holds status, source, mode and flag constants, the fields that carry current
' settings between event handlers, the WithEvents controls, and a Declare binding for each native
' entry point. Each native call except SN_Repaint and SN_GetNumBoards takes a trailing board
' argument, so one set of declarations can address any installed board. Flag fields such as
' m_bPaused, m_bMute and m_bVidRender are Integers, the same type as the native parameters they
' correspond to.
Imports System
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Threading
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class Demo
  Inherits System.Windows.Forms.Form

  Private Const EC_COMPLETE As Integer = 1
  ''' <summary>
  ''' Standard COM HRESULT success value; the negative constant below is the standard COM E_POINTER
  ''' HRESULT, 0x80004003, written in signed decimal.
  ''' </summary>
  Private Const S_OK As Integer = 0
  Private Const E_POINTER As Integer = -2147467261
  ''' <summary>
  ''' Fixed ceiling of 30; compare it with the count SN_GetNumBoards writes into its ByRef argument.
  ''' </summary>
  Private Const MAX_DEVICES As Integer = 30
  ''' <summary>
  ''' Equals the 256-byte gap between IdxOvlText and IdxOvlFontfile, so a string of this size fills
  ''' the text field of the overlay layout exactly.
  ''' </summary>
  Private Const MAX_TEXTSIZE As Integer = 256
  ''' <summary>
  ''' Success and "no error" share the value 0, and every MID2246_ERR code below is negative, so a
  ''' result of 0 or more is never one of these error codes.
  ''' </summary>
  Private Const MID2246_SUCCESS As Integer = 0
  Private Const MID2246_ERR_NONE As Integer = 0
  Private Const MID2246_ERR_UNSPECIFIED As Integer = -1
  Private Const MID2246_ERR_CAPTURING As Integer = -2
  Private Const MID2246_ERR_NOTCAPTURING As Integer = -3
  Private Const MID2246_ERR_RUNNING As Integer = -4
  Private Const MID2246_ERR_SNAPSHOT As Integer = -5
  Private Const MID2246_ERR_INVALIDFILE As Integer = -6
  Private Const MID2246_ERR_DIRECTX As Integer = -7
  Private Const MID2246_ERR_NODEVICE As Integer = -8
  Private Const MID2246_ERR_NOTINITIALIZED As Integer = -9
  Private Const MID2246_ERR_INVALIDMODE As Integer = -10
  Private Const MID2246_ERR_NOMEM As Integer = -11
  Private Const MID2246_ERR_INVALIDPARAM As Integer = -12
  Private Const MID2246_ERR_INVALIDUSERDATA As Integer = -13
  Private Const MID2246_ERR_NONEWDATA As Integer = -14
  Private Const MID2246_ERR_PAUSERESUME_MUX As Integer = -15
  ''' <summary>
  ''' Frame-rate choices run 0 to 5, and 0 selects the default rate.
  ''' </summary>
  Private Const MID2246_FRAMERATE_DEFAULT As Integer = 0
  Private Const MID2246_FRAMERATE_NTSC_2997 As Integer = 1
  Private Const MID2246_FRAMERATE_NTSC_15 As Integer = 2
  Private Const MID2246_FRAMERATE_NTSC_10 As Integer = 3
  Private Const MID2246_FRAMERATE_NTSC_5 As Integer = 4
  Private Const MID2246_FRAMERATE_NTSC_24 As Integer = 5
  ''' <summary>
  ''' The two video systems are numbered 1 and 2 with no 0, so a field still at its zero default,
  ''' such as m_vidsys before assignment, matches neither.
  ''' </summary>
  Private Const MID2246_VIDSYS_PAL As Integer = 1
  Private Const MID2246_VIDSYS_NTSC As Integer = 2
  ''' <summary>
  ''' Source numbers run 0 to 9 with no gaps.
  ''' </summary>
  Private Const MID2246_SOURCE_COMPOSITE_0 As Integer = 0
  Private Const MID2246_SOURCE_COMPOSITE_1 As Integer = 1
  Private Const MID2246_SOURCE_SVIDEO_0 As Integer = 2
  Private Const MID2246_SOURCE_SVIDEO_1 As Integer = 3
  Private Const MID2246_SOURCE_DV As Integer = 4
  Private Const MID2246_SOURCE_SDI As Integer = 5
  Private Const MID2246_SOURCE_HDSDI As Integer = 6
  Private Const MID2246_SOURCE_HDSDI2 As Integer = 7
  Private Const MID2246_SOURCE_HDSDI720P As Integer = 8
  Private Const MID2246_SOURCE_HDSDI720P2 As Integer = 9
  ''' <summary>
  ''' One past the last source number (9), so it serves as a count: 0 To MID2246_SOURCE_NUM - 1
  ''' visits all ten sources.
  ''' </summary>
  Private Const MID2246_SOURCE_NUM As Integer = 10
  ''' <summary>
  ''' Level identifiers are single bits (1, 2, 4, 8), so each names exactly one adjustment when
  ''' passed to SN_SetLevels.
  ''' </summary>
  Private Const MID2246_LEVEL_CONTRAST As Integer = 1
  Private Const MID2246_LEVEL_BRIGHTNESS As Integer = 2
  Private Const MID2246_LEVEL_SATURATION As Integer = 4
  Private Const MID2246_LEVEL_HUE As Integer = 8
  ''' <summary>
  ''' File types are also single bits, 1, 2 and 4, rather than a running sequence.
  ''' </summary>
  Private Const MID2246_FILE_JPEG As Integer = 1
  Private Const MID2246_FILE_BMP As Integer = 2
  Private Const MID2246_FILE_PPM As Integer = 4
  ''' <summary>
  ''' Region values are bit flags that can be combined for a regionmask argument, e.g.
  ''' MID2246_REGION_MONITOR Or MID2246_REGION_MPEG = 3, or all three regions = 7.
  ''' </summary>
  Private Const MID2246_REGION_MONITOR As Integer = 1
  Private Const MID2246_REGION_MPEG As Integer = 2
  Private Const MID2246_REGION_STILL As Integer = 4
  ''' <summary>
  ''' Audio input choices 0 and 1 for the audio argument of SN_SetAudioInput.
  ''' </summary>
  Private Const MID2246_AUDIO_LINE As Integer = 0
  Private Const MID2246_AUDIO_MIC As Integer = 1
  ''' <summary>
  ''' Field algorithm choices 0 to 4 for the merge_method argument of SN_SetMergeMethod.
  ''' </summary>
  Private Const MID2246_FIELDALG_NONE As Integer = 0
  Private Const MID2246_FIELDALG_DUP As Integer = 1
  Private Const MID2246_FIELDALG_MERGE As Integer = 2
  Private Const MID2246_FIELDALG_INTER As Integer = 3
  Private Const MID2246_FIELDALG_CUST As Integer = 4
  ''' <summary>
  ''' These numbers do not follow resolution size: 1920x1080 is 4 while 720x480 is 2, so they cannot
  ''' be compared numerically as sizes.
  ''' </summary>
  Private Const MID2246_DVIRES_W1280H1024 As Integer = 0
  Private Const MID2246_DVIRES_W1600H1200 As Integer = 1
  Private Const MID2246_DVIRES_W720H480 As Integer = 2
  Private Const MID2246_DVIRES_W720H576 As Integer = 3
  Private Const MID2246_DVIRES_W1920H1080 As Integer = 4
  ''' <summary>
  ''' Aspect modes 0 and 1, the values exchanged with SN_SetAspectRatio and SN_GetAspectRatio.
  ''' </summary>
  Private Const MID2246_ASPECT_NONE As Integer = 0
  Private Const MID2246_ASPECT_CONST As Integer = 1
  ''' <summary>
  ''' Record modes 0 to 3 for the MID2246_REC_xx argument of SN_SetRecordMode.
  ''' </summary>
  Private Const MID2246_REC_MUX As Integer = 0
  Private Const MID2246_REC_VES As Integer = 1
  Private Const MID2246_REC_AUDIOWAVE As Integer = 2
  Private Const MID2246_REC_AES As Integer = 3
  ''' <summary>
  ''' These values start at 1, so 0 is not one of them.
  ''' </summary>
  Private Const MID2246_RC_OUTSPACE As Integer = 1
  Private Const MID2246_RC_RECTIME As Integer = 2
  Private Const MID2246_RC_MANUALSTOP As Integer = 3
  Private Const MID2246_RC_RECCLIPSIZE As Integer = 4
  Private Const MID2246_RC_RECCLIPSIZEANDSTOP As Integer = 5
  ''' <summary>
  ''' Board codes start at 1, so 0 is not one of them.
  ''' </summary>
  Private Const MID2246_BOARD_A As Integer = 1
  Private Const MID2246_BOARD_H As Integer = 2
  Private Const MID2246_BOARD_K As Integer = 3
  ''' <summary>
  ''' The classic Windows path length limit of 260 characters.
  ''' </summary>
  Private Const MAX_PATH As Integer = 260
  ''' <summary>
  ''' Byte offsets of a packed block, each field starting where the previous one ends: 256 bytes of
  ''' text, then 256 of font file, then three 4-byte values at 512, 516 and 520, then 11 reserved
  ''' bytes from 524 up to the 535-byte total.
  ''' </summary>
  Private Const IdxOvlText As Integer = 0
  Private Const IdxOvlFontfile As Integer = 256
  Private Const IdxOvlFontsize As Integer = 512
  Private Const IdxOvlTxtcolor As Integer = 516
  Private Const IdxOvlBackcolor As Integer = 520
  Private Const IdxOvlReserved As Integer = 524
  ''' <summary>
  ''' 535 = 524 + 11, so the reserved area takes up the last 11 bytes.
  ''' </summary>
  Private Const OvlStructSize As Integer = 535
  ''' <summary>
  ''' 32768 is &amp;H8000, the Windows WM_APP base for private window messages; the next three are
  ''' WM_APP + 1, + 2 and + 3. They are declared As Long while removeMsg and mNotifyMessage are
  ''' Integer parameters, so passing them needs a narrowing conversion that Option Strict On rejects
  ''' without CInt.
  ''' </summary>
  Private Const WM_APP As Long = 32768
  Private Const WM_DEVSURPRISEREMOVAL As Long = 32769
  Private Const WM_RECDONE As Long = 32770
  Private Const WM_PLAYEVENT As Long = 32771
  ''' <summary>
  ''' The first rectangle is 590 - 190 = 400 wide and 400 - 120 = 280 high.
  ''' </summary>
  Private Const STARTT_POSITION As Integer = 120
  Private Const STARTB_POSITION As Integer = 400
  Private Const STARTL_POSITION As Integer = 190
  Private Const STARTR_POSITION As Integer = 590
  ''' <summary>
  ''' The second rectangle is 690 - 590 = 100 wide and 420 - 320 = 100 high, and its left edge at
  ''' 590 lines up with the first rectangle's right edge.
  ''' </summary>
  Private Const START2T_POSITION As Integer = 320
  Private Const START2B_POSITION As Integer = 420
  Private Const START2L_POSITION As Integer = 590
  Private Const START2R_POSITION As Integer = 690
  ''' <summary>
  ''' Overlay kinds that SN_GetOverlayIdx reports for a slot. 0 is an empty slot.
  ''' </summary>
  Private Const SN_TEXT As Integer = 1
  Private Const SN_IMAGE As Integer = 2
  ''' <summary>
  ''' The locked status of SN_GetVidStatus and SN_EnumerateInputs. 0 means no lock.
  ''' </summary>
  Private Const SN_SIGNAL_GOOD As Integer = 1
  ''' <summary>
  ''' The seek range used with the playback position calls, the same as PlayFileSlider's Maximum.
  ''' </summary>
  Private Const SN_POSNPERCENT As Integer = 100
  ''' <summary>
  ''' Integer values, so they can be stored in m_bPaused and passed to the Integer bPause of
  ''' SN_PausePlayback without conversion.
  ''' </summary>
  Private Const SN_PAUSE_ON As Integer = 1
  Private Const SN_PAUSE_OFF As Integer = 0
  ''' <summary>
  ''' Where the test labels go, in the 0 to 799 by 0 to 479 overlay space. The MPEG and snapshot
  ''' labels stand on the right, the monitor ones on the left, and the YS rows below the Y rows.
  ''' </summary>
  Private Const MPEGSNAPOVERLAY_X As Integer = 450
  Private Const MPEGSNAPOVERLAY_Y As Integer = 100
  ''' <summary>
  ''' The YS rows sit 300 - 100 = 200 units below the Y rows in both columns.
  ''' </summary>
  Private Const MPEGSNAPOVERLAY_YS As Integer = 300
  Private Const MONITOROVERLAY_X As Integer = 50
  Private Const MONITOROVERLAY_Y As Integer = 100
  Private Const MONITOROVERLAY_YS As Integer = 300

  ''' <summary>
  ''' Starts at 0, which is neither MID2246_VIDSYS_PAL nor MID2246_VIDSYS_NTSC until it is assigned;
  ''' m_input likewise starts at 0, MID2246_SOURCE_COMPOSITE_0.
  ''' </summary>
  Private m_vidsys As Integer
  Private m_input As Integer
  ''' <summary>
  ''' A value-type structure, so passing it ByRef to SN_GetMpegConfig lets the native side fill this
  ''' field in place, and the same field can be handed back to SN_SetMpegConfig.
  ''' </summary>
  Private m_mpgcfg As MPEG_CONFIG
  Private m_iRecLenSel As Integer
  ''' <summary>
  ''' Double, the same type as the dRate parameter of SN_PlaybackSetRate.
  ''' </summary>
  Private m_dPlaybackRate As Double
  Private m_bPaused As Integer
  Private m_bVidRender As Integer
  Private m_bMute As Integer
  Private m_audioInput As Integer
  Private m_micBoost As Integer
  Private m_iRecLenMax As Integer
  Private m_sFilenameVid As String
  Private m_sFilenameSnap As String
  Private m_iFreezeTime As Integer
  Private m_iDisplayTime As Integer
  ''' <summary>
  ''' Unlike the other flags this one is Boolean; VB converts True to -1, not 1, so passing it to an
  ''' Integer parameter such as bFreeze of SN_FreezeFrame yields -1 or 0.
  ''' </summary>
  Private m_bFreeze As Boolean
  ''' <summary>
  ''' Work on this thread runs off the UI thread, and Windows Forms controls must be updated only
  ''' from the thread that created them, through Invoke or BeginInvoke.
  ''' </summary>
  Private m_ThreadSnap As System.Threading.Thread
  Private m_SnapData As SnapData
  ''' <summary>
  ''' Overlay coordinates, Integers that match the xpos and ypos parameters of the overlay calls.
  ''' </summary>
  Private m_OvlX As Integer
  Private m_OvlY As Integer
  Private m_txtColor As Integer
  Private m_backColor As Integer
  ''' <summary>
  ''' Integer like the bColorBars parameter of SN_SetDvi and the bTest parameter of SN_SetSource.
  ''' </summary>
  Private m_bColorbars As Integer
  Private m_iFontSize As Integer
  ''' <summary>
  ''' A second worker thread; the same cross-thread rule for controls applies to it.
  ''' </summary>
  Private m_pDemo2Thread As System.Threading.Thread
  ''' <summary>
  ''' Crop edges kept between calls, one Integer per edge, matching the four DviCrop parameters of
  ''' SN_SetDvi.
  ''' </summary>
  Private m_DviClipL As Integer
  Private m_DviClipR As Integer
  Private m_DviClipT As Integer
  Private m_DviClipB As Integer
  ''' <summary>
  ''' Output state as a single Integer, the same shape as the states parameter of SN_SetGPOutput and
  ''' SN_GetGPOutput.
  ''' </summary>
  Private m_GPOutData As Integer
  ''' <summary>
  ''' Holds a board value in the form of the trailing board argument of the native calls.
  ''' </summary>
  Private m_iBoard As Integer
  ''' <summary>
  ''' Declaring controls WithEvents lets handlers attach with Handles clauses; assigning a new
  ''' object to such a field moves those handlers from the old object to the new one.
  ''' </summary>
  Friend WithEvents CheckFreeze As System.Windows.Forms.CheckBox
  Private components As System.ComponentModel.IContainer
  Friend WithEvents SourceLbl As System.Windows.Forms.Label
  Friend WithEvents InputGB As System.Windows.Forms.GroupBox
  Friend WithEvents Source As System.Windows.Forms.ComboBox
  Friend WithEvents BoardLbl As System.Windows.Forms.Label
  Friend WithEvents BoardList As System.Windows.Forms.ComboBox
  Friend WithEvents RadioPAL As System.Windows.Forms.RadioButton
  Friend WithEvents CheckColorbar As System.Windows.Forms.CheckBox
  Friend WithEvents RadioNTSC As System.Windows.Forms.RadioButton
  Friend WithEvents MpegGB As System.Windows.Forms.GroupBox
  Friend WithEvents BitRate As System.Windows.Forms.TextBox
  Friend WithEvents BitRateLbl As System.Windows.Forms.Label
  Friend WithEvents MPEGLbl As System.Windows.Forms.Label
  Friend WithEvents RadioMPEG1 As System.Windows.Forms.RadioButton
  Friend WithEvents RadioMPEG2 As System.Windows.Forms.RadioButton
  Friend WithEvents RadioMPEG4 As System.Windows.Forms.RadioButton
  Friend WithEvents StreamingGB As System.Windows.Forms.GroupBox
  ''' <summary>
  ''' A Panel's Handle property is an IntPtr, the type SN_Initialize and SN_UpdateClippingWindow
  ''' take for hwnd; reading Handle forces the window handle to be created if it does not exist yet.
  ''' </summary>
  Friend WithEvents m_vidWin As System.Windows.Forms.Panel
  Friend WithEvents m_vidWin2 As System.Windows.Forms.Panel
  Friend WithEvents StartStreamBtn As System.Windows.Forms.Button
  Friend WithEvents RecordGB As System.Windows.Forms.GroupBox
  Friend WithEvents StopStreamBtn As System.Windows.Forms.Button
  Friend WithEvents StartRecBtn As System.Windows.Forms.Button
  Friend WithEvents StopRecBtn As System.Windows.Forms.Button
  Friend WithEvents PauseRecBtn As System.Windows.Forms.Button
  Friend WithEvents ResumeRecBtn As System.Windows.Forms.Button
  Friend WithEvents RecLenMax As System.Windows.Forms.TextBox
  Friend WithEvents MbLbl As System.Windows.Forms.Label
  Friend WithEvents BreakLbl As System.Windows.Forms.Label
  Friend WithEvents BreakRecOnManualRadio As System.Windows.Forms.RadioButton
  Friend WithEvents BreakRecOnLengthRadio As System.Windows.Forms.RadioButton
  Friend WithEvents SnapShotGB As System.Windows.Forms.GroupBox
  Friend WithEvents TakeSnapBtn As System.Windows.Forms.Button
  Friend WithEvents FreezeTime As System.Windows.Forms.TextBox
  Friend WithEvents FreezeLbl As System.Windows.Forms.Label
  Friend WithEvents MergeLbl As System.Windows.Forms.Label
  Friend WithEvents MergeFields As System.Windows.Forms.ComboBox
  Friend WithEvents CaptionsGB As System.Windows.Forms.GroupBox
  Friend WithEvents OvlTextLine1 As System.Windows.Forms.TextBox
  Friend WithEvents OvlTextLine2 As System.Windows.Forms.TextBox
  Friend WithEvents OvlLine2Chk As System.Windows.Forms.CheckBox
  Friend WithEvents OvlX As System.Windows.Forms.TextBox
  Friend WithEvents OvlY As System.Windows.Forms.TextBox
  Friend WithEvents CaptXLbl As System.Windows.Forms.Label
  Friend WithEvents CaptYLbl As System.Windows.Forms.Label
  Friend WithEvents OvlLine1Lbl As System.Windows.Forms.Label
  Friend WithEvents OvlLine2Lbl As System.Windows.Forms.Label
  Friend WithEvents OvlTextBtn As System.Windows.Forms.Button
  Friend WithEvents OvlImageBtn As System.Windows.Forms.Button
  Friend WithEvents OvlTxtColorBtn As System.Windows.Forms.Button
  Friend WithEvents OvlMPEGRegnChk As System.Windows.Forms.CheckBox
  Friend WithEvents OvlSnapRegnChk As System.Windows.Forms.CheckBox
  Friend WithEvents OvlMonitorRegnChk As System.Windows.Forms.CheckBox
  Friend WithEvents OvlClearBtn As System.Windows.Forms.Button
  Friend WithEvents OvlListBtn As System.Windows.Forms.Button
  Friend WithEvents OvlTxtBackColorBtn As System.Windows.Forms.Button
  Friend WithEvents OvlTest1Btn As System.Windows.Forms.Button
  Friend WithEvents OvlTest2Btn As System.Windows.Forms.Button
  Friend WithEvents OvlFontSz As System.Windows.Forms.TextBox
  Friend WithEvents FontSizeLbl As System.Windows.Forms.Label
  Friend WithEvents OvlTransparentTxtBackChk As System.Windows.Forms.CheckBox
  Friend WithEvents OnAboutBtn As System.Windows.Forms.Button
  Friend WithEvents InputList As System.Windows.Forms.ListBox
  Friend WithEvents EnumInputsBtn As System.Windows.Forms.Button
  Friend WithEvents OutputDVI_GB As System.Windows.Forms.GroupBox
  Friend WithEvents SelDVIOut As System.Windows.Forms.ComboBox
  Friend WithEvents CheckOutDVITest As System.Windows.Forms.CheckBox
  Friend WithEvents LevelsGB As System.Windows.Forms.GroupBox
  ''' <summary>
  ''' With an HScrollBar, dragging reaches only Maximum - LargeChange + 1, so e.g. Maximum 255 with
  ''' LargeChange 10 stops at 246 unless the value is set in code.
  ''' </summary>
  Friend WithEvents SliderBright As System.Windows.Forms.HScrollBar
  Friend WithEvents BrightNumLbl As System.Windows.Forms.Label
  Friend WithEvents BrightLbl As System.Windows.Forms.Label
  Friend WithEvents SliderContrast As System.Windows.Forms.HScrollBar
  Friend WithEvents ContrastNumLbl As System.Windows.Forms.Label
  Friend WithEvents ContrastLbl As System.Windows.Forms.Label
  Friend WithEvents SatNumLbl As System.Windows.Forms.Label
  Friend WithEvents SliderSat As System.Windows.Forms.HScrollBar
  Friend WithEvents SatLbl As System.Windows.Forms.Label
  Friend WithEvents HueNumLbl As System.Windows.Forms.Label
  Friend WithEvents SliderHue As System.Windows.Forms.HScrollBar
  Friend WithEvents HueLbl As System.Windows.Forms.Label
  Friend WithEvents AudioSettingsGB As System.Windows.Forms.GroupBox
  Friend WithEvents RadioLineIn As System.Windows.Forms.RadioButton
  Friend WithEvents RadioMicIn As System.Windows.Forms.RadioButton
  Friend WithEvents RadioMicWithBoost As System.Windows.Forms.RadioButton
  Friend WithEvents VideoPosGB As System.Windows.Forms.GroupBox
  Friend WithEvents VidPosXLbl As System.Windows.Forms.Label
  Friend WithEvents VidPosX As System.Windows.Forms.TextBox
  Friend WithEvents VidPosY As System.Windows.Forms.TextBox
  Friend WithEvents VidPosYLbl As System.Windows.Forms.Label
  Friend WithEvents VidPosH As System.Windows.Forms.TextBox
  Friend WithEvents VidPosHLbl As System.Windows.Forms.Label
  Friend WithEvents VidPosW As System.Windows.Forms.TextBox
  Friend WithEvents VidPosWLbl As System.Windows.Forms.Label
  Friend WithEvents VideoClipGB As System.Windows.Forms.GroupBox
  Friend WithEvents VidClipB As System.Windows.Forms.TextBox
  Friend WithEvents VidClipB_Lbl As System.Windows.Forms.Label
  Friend WithEvents VidClipR As System.Windows.Forms.TextBox
  Friend WithEvents VidClipR_Lbl As System.Windows.Forms.Label
  Friend WithEvents VidClipT As System.Windows.Forms.TextBox
  Friend WithEvents VidClipT_Lbl As System.Windows.Forms.Label
  Friend WithEvents VidClipL As System.Windows.Forms.TextBox
  Friend WithEvents VidClipL_Lbl As System.Windows.Forms.Label
  Friend WithEvents SetVidPosBtn As System.Windows.Forms.Button
  Friend WithEvents ClipMPEGBtn As System.Windows.Forms.Button
  Friend WithEvents ClipDVIBtn As System.Windows.Forms.Button
  Friend WithEvents SwapWindBtn As System.Windows.Forms.Button
  Friend WithEvents AspectRatioBtn As System.Windows.Forms.Button
  Friend WithEvents GetVidLockBtn As System.Windows.Forms.Button
  Friend WithEvents DetectVidBtn As System.Windows.Forms.Button
  Friend WithEvents Channel As System.Windows.Forms.ComboBox
  Friend WithEvents DetectSdiBtn As System.Windows.Forms.Button
  Friend WithEvents Detect1394Btn As System.Windows.Forms.Button
  Friend WithEvents RunSettingsGB As System.Windows.Forms.GroupBox
  Friend WithEvents MuteAudio As System.Windows.Forms.CheckBox
  Friend WithEvents DisplayVideo As System.Windows.Forms.CheckBox
  Friend WithEvents RecordSettingsGB As System.Windows.Forms.GroupBox
  Friend WithEvents VideoOnlyRadio As System.Windows.Forms.RadioButton
  Friend WithEvents AudioOnlyRadio As System.Windows.Forms.RadioButton
  Friend WithEvents AudioVideoRadio As System.Windows.Forms.RadioButton
  Friend WithEvents VidNameRadio As System.Windows.Forms.RadioButton
  Friend WithEvents SnapshotRadio As System.Windows.Forms.RadioButton
  Friend WithEvents FileName As System.Windows.Forms.TextBox
  Friend WithEvents FileNameGB As System.Windows.Forms.GroupBox
  Friend WithEvents SelectFileBtn As System.Windows.Forms.Button
  Friend WithEvents DeleteFileBtn As System.Windows.Forms.Button
  Friend WithEvents DisplayPictureGB As System.Windows.Forms.GroupBox
  Friend WithEvents StartShowPicBtn As System.Windows.Forms.Button
  Friend WithEvents StopShowPicBtn As System.Windows.Forms.Button
  Friend WithEvents ShowPicDuration As System.Windows.Forms.TextBox
  Friend WithEvents ShowPicDurLbl As System.Windows.Forms.Label
  Friend WithEvents PlaybackVideoGB As System.Windows.Forms.GroupBox
  Friend WithEvents StartPlayVidBtn As System.Windows.Forms.Button
  Friend WithEvents PausePlayVidBtn As System.Windows.Forms.Button
  Friend WithEvents StopPlayVidBtn As System.Windows.Forms.Button
  Friend WithEvents SlowPlayVidBtn As System.Windows.Forms.Button
  Friend WithEvents FfwdPlayVidBtn As System.Windows.Forms.Button
  Friend WithEvents PlaySpeedLbl As System.Windows.Forms.Label
  ''' <summary>
  ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can read and set
  ''' PlayFileSlider directly without Invoke.
  ''' </summary>
  Friend WithEvents PlayFileSliderUpdateTimer As System.Windows.Forms.Timer
  Friend WithEvents PlayFileSlider As System.Windows.Forms.TrackBar
  Friend WithEvents GPIO_GB As System.Windows.Forms.GroupBox
  Friend WithEvents GPIOOutVal As System.Windows.Forms.TextBox
  Friend WithEvents GPIOSetOutBtn As System.Windows.Forms.Button
  Friend WithEvents GPIOGetOutBtn As System.Windows.Forms.Button
  Friend WithEvents GPIOOutLbl As System.Windows.Forms.Label
  Friend WithEvents GPIOGetInputBtn As System.Windows.Forms.Button
  Friend WithEvents GPIOInputLbl As System.Windows.Forms.Label

#Region "Imports"

  ''' <summary>
  ''' The version arguments come back as native pointers in IntPtr; the Marshal import at the top
  ''' makes helpers such as PtrToStringAuto callable without qualification to turn them into
  ''' strings.
  ''' </summary>
  Declare Auto Function SN_GetVersion Lib "mid2246_vb.dll" (ByRef sMid2246Version As IntPtr, ByRef sFPGA2246Version As IntPtr, ByRef pBoardId As Integer, ByVal board As Integer) As Integer
  ''' <summary>
  ''' Takes two window handles plus the message number to post on removal, and a board.
  ''' </summary>
  Declare Auto Function SN_Initialize Lib "mid2246_vb.dll" (ByVal hwnd As IntPtr, ByVal messageHwnd As IntPtr, ByVal removeMsg As Integer, ByVal board As Integer) As Integer
  ''' <summary>
  ''' Optional on a Declare means a call written SN_Shutdown() compiles as SN_Shutdown(-1).
  ''' </summary>
  Declare Auto Function SN_Shutdown Lib "mid2246_vb.dll" (Optional ByVal board As Integer = - 1) As Integer
  Declare Auto Function SN_UpdateClippingWindow Lib "mid2246_vb.dll" (ByVal hwnd As IntPtr, ByVal board As Integer) As Integer
  ''' <summary>
  ''' Position and size are followed by four clip edges, then the board, nine Integers in all.
  ''' </summary>
  Declare Auto Function SN_SetVideoPosition Lib "mid2246_vb.dll" (ByVal xpos As Integer, ByVal ypos As Integer, ByVal xsize As Integer, ByVal ysize As Integer, ByVal left_clip As Integer, ByVal top_clip As Integer, ByVal right_clip As Integer, ByVal bottom_clip As Integer, ByVal board As Integer) As Integer
  Declare Auto Function SN_SetSource Lib "mid2246_vb.dll" (ByVal input As Integer, ByVal bTest As Integer, ByVal board As Integer) As Integer
  Declare Auto Function SN_SetVidSys Lib "mid2246_vb.dll" (ByVal vidsys As Integer, ByVal board As Integer) As Integer
  ''' <summary>
  ''' The first argument takes a MID2246_DVIRES value (0 to 4), followed by the colour-bar flag and
  ''' four crop edges.
  ''' </summary>
  Declare Auto Function SN_SetDvi Lib "mid2246_vb.dll" (ByVal MID2246_DVIRES As Integer, ByVal bColorBars As Integer, ByVal DviCropLeft As Integer, ByVal DviCropTop As Integer, ByVal DviCropRight As Integer, ByVal DviCropBottom As Integer, ByVal board As Integer) As Integer
  Declare Auto Function SN_SetMpegCrop Lib "mid2246_vb.dll" (ByVal MpegCropLeft As Integer, ByVal MpegCropTop As Integer, ByVal MpegCropRight As Integer, ByVal MpegCropBottom As Integer, ByVal board As Integer) As Integer
  Declare Auto Function SN_SetMpegConfig Lib "mid2246_vb.dll" (ByRef pConfig As MPEG_CONFIG, ByVal board As Integer) As Integer
  Declare Auto Function SN_GetMpegConfig Lib "mid2246_vb.dll" (ByRef pConfig As MPEG_CONFIG, ByVal board As Integer) As Integer
  Declare Auto Function SN_GetFrameSync Lib "mid2246_vb.dll" (ByRef sync As Integer, ByVal board As Integer) As Integer
  ''' <summary>
  ''' Both take a MID2246_SOURCE value; SN_IsValidDv takes only the board.
  ''' </summary>
  Declare Auto Function SN_IsValidVid Lib "mid2246_vb.dll" (ByVal MID2246_SOURCE_xxx As Integer, ByVal board As Integer) As Integer
  Declare Auto Function SN_IsValidSdi Lib "mid2246_vb.dll" (ByVal MID2246_SOURCE_xxx As Integer, ByVal board As Integer) As Integer
  Declare Auto Function SN_IsValidDv Lib "mid2246_vb.dll" (ByVal board As Integer) As Integer
  ''' <summary>
  ''' Both status and video system are written back through ByRef Integers; the video system can be
  ''' compared with MID2246_VIDSYS_PAL or MID2246_VIDSYS_NTSC.
  ''' </summary>
  Declare Auto Function SN_EnumerateInputs Lib "mid2246_vb.dll" (ByRef pStatus As Integer, ByRef pVidSys As Integer, ByVal board As Integer) As Integer

  Declare Auto Function SN_StartStream Lib "mid2246_vb.dll" (ByVal board As Integer) As Integer
  Declare Auto Function SN_StopStream Lib "mid2246_vb.dll" (ByVal board As Integer) As Integer

  ''' <summary>
  ''' With Declare Auto, an LPTStr string is marshaled as UTF-16 on Windows NT-family systems, so
  ''' this declaration and the W-suffixed one below marshal the filename the same way.
  ''' </summary>
  Declare Auto Function SN_StartRecord Lib "mid2246_vb.dll" (<MarshalAs(UnmanagedType.LPTStr)> ByVal filename As String, ByVal size As Integer, ByVal breakonrecsize As Integer, ByVal board As Integer) As Integer
  Declare Auto Function SN_StartRecordW Lib "mid2246_vb.dll" (<MarshalAs(UnmanagedType.LPTStr)> ByVal filename As String, ByVal size As Integer, ByVal breakonrecsize As Integer, ByVal board As Integer) As Integer
  ''' <summary>
  ''' Registers a window handle and message number; WM_RECDONE is declared for this kind of private
  ''' message.
  ''' </summary>
  Declare Auto Function SN_SetNotifyAtRecordEnd Lib "mid2246_vb.dll" (ByVal hNotifyApp As IntPtr, ByVal mNotifyMessage As Integer, ByVal board As Integer) As Integer
  Declare Auto Function SN_PauseRecord Lib "mid2246_vb.dll" (ByVal board As Integer) As Integer
  Declare Auto Function SN_ResumeRecord Lib "mid2246_vb.dll" (ByVal board As Integer) As Integer
  Declare Auto Function SN_StopRecord Lib "mid2246_vb.dll" (ByVal board As Integer) As Integer
  ''' <summary>
  ''' The delegate is marshaled as a native function pointer; the managed delegate must stay
  ''' referenced for as long as native code may call it, or the garbage collector can reclaim it.
  ''' </summary>
  Declare Auto Function SN_SetMergeMethod Lib "mid2246_vb.dll" (ByVal merge_method As Integer, ByVal custom_alg As MergeCallBack, ByVal board As Integer) As Integer
  ''' <summary>
  ''' The underscore continues the parameter list on the next line; filetype takes values such as
  ''' MID2246_FILE_JPEG (1).
  ''' </summary>
  Declare Auto Function SN_SnapshotToFile Lib "mid2246_vb.dll" (<MarshalAs(UnmanagedType.LPTStr)> ByVal filename As String, ByVal filetype As Integer, ByVal freezetime As Integer, ByVal wait As Integer, ByVal qual As Integer, _
                                                                ByVal CustMergeSize As Integer, ByVal board As Integer) As Integer
  Declare Auto Function SN_SnapshotToFileW Lib "mid2246_vb.dll" (<MarshalAs(UnmanagedType.LPTStr)> ByVal filename As String, ByVal filetype As Integer, ByVal freezetime As Integer, ByVal wait As Integer, ByVal qual As Integer, _
                                                                ByVal CustMergeSize As Integer, ByVal board As Integer) As Integer

  Declare Auto Function SN_FreezeFrame Lib "mid2246_vb.dll" (ByVal bFreeze As Integer, ByVal board As Integer) As Integer
  Declare Auto Function SN_GetVidStatus Lib "mid2246_vb.dll" (ByVal board As Integer) As Integer

  ''' <summary>
  ''' Takes the full file path and plays on the given board.
  ''' </summary>
  Declare Auto Function SN_PlaybackVideoW Lib "mid2246_vb.dll" (<MarshalAs(UnmanagedType.LPTStr)> ByVal filename_plus_path As String, ByVal board As Integer) As Integer
  Declare Auto Function SN_StopPlayback Lib "mid2246_vb.dll" (ByVal board As Integer) As Integer
  Declare Auto Function SN_PausePlayback Lib "mid2246_vb.dll" (ByVal bPause As Integer, ByVal board As Integer) As Integer
  ''' <summary>
  ''' Two overloads share this entry point and differ only in hNotifyApp's type; VB picks the IntPtr
  ''' version for an IntPtr argument such as a form's Handle and the Integer version for an Integer
  ''' argument.
  ''' </summary>
  Declare Auto Function SN_SetNotifyDuringFilePlay Lib "mid2246_vb.dll" (ByVal hNotifyApp As IntPtr, ByVal mNotifyMessage As Integer, ByVal board As Integer) As Integer
  Declare Auto Function SN_SetNotifyDuringFilePlay Lib "mid2246_vb.dll" (ByVal hNotifyApp As Integer, ByVal mNotifyMessage As Integer, ByVal board As Integer) As Integer
  Declare Auto Function SN_PlaybackSetRate Lib "mid2246_vb.dll" (ByVal dRate As Double, ByVal board As Integer) As Integer
  ''' <summary>
  ''' Both seek calls take a range; passing SN_POSNPERCENT to each keeps positions written and read
  ''' on the same 0 to 100 scale.
  ''' </summary>
  Declare Auto Function SN_PlaybackSetSeekPosition Lib "mid2246_vb.dll" (ByVal percent As Integer, ByVal range As Integer, ByVal board As Integer) As Integer
  Declare Auto Function SN_PlaybackGetSeekPosition Lib "mid2246_vb.dll" (ByVal range As Integer, ByVal board As Integer) As Integer

  ''' <summary>
  ''' Time is an Integer, the same type as m_iDisplayTime.
  ''' </summary>
  Declare Auto Function SN_DisplaySnapshotW Lib "mid2246_vb.dll" (<MarshalAs(UnmanagedType.LPTStr)> ByVal filename As String, ByVal time As Integer, ByVal board As Integer) As Integer
  Declare Auto Function SN_StopDisplaySnapshot Lib "mid2246_vb.dll" (ByVal board As Integer) As Integer

  Declare Auto Function SN_SetMute Lib "mid2246_vb.dll" (ByVal bMute As Integer, ByVal board As Integer) As Integer
  ''' <summary>
  ''' Writes the current mute state back through ByRef, in the Integer form m_bMute uses.
  ''' </summary>
  Declare Auto Function SN_GetMute Lib "mid2246_vb.dll" (ByRef bMute As Integer, ByVal board As Integer) As Integer
  Declare Auto Function SN_SetRecordMode Lib "mid2246_vb.dll" (ByVal MID2246_REC_xx As Integer, ByVal board As Integer) As Integer
  Declare Auto Function SN_GetRecordVideoStream Lib "mid2246_vb.dll" (ByRef bRecVid As Integer, ByVal board As Integer) As Integer
  Declare Auto Function SN_SetRenderVideo Lib "mid2246_vb.dll" (ByVal bDisplayVideo As Integer, ByVal board As Integer) As Integer
  Declare Auto Function SN_GetRenderVideo Lib "mid2246_vb.dll" (ByRef bDisplayVideo As Integer, ByVal board As Integer) As Integer

  Declare Auto Function SN_SetAspectRatio Lib "mid2246_vb.dll" (ByVal MID2246_ASPECT_MODE As Integer, ByVal board As Integer) As Integer
  Declare Auto Function SN_GetAspectRatio Lib "mid2246_vb.dll" (ByRef MID2246_ASPECT_MODE As Integer, ByVal board As Integer) As Integer

  ''' <summary>
  ''' The text block goes by reference as its first byte; the Idx variant below adds a leading
  ''' AtIndex and otherwise takes the same parameters.
  ''' </summary>
  Declare Auto Function SN_OverlayText Lib "mid2246_vb.dll" (ByVal xpos As Integer, ByVal ypos As Integer, ByRef overlay_text_t As Byte, ByVal regionmask As Integer, ByVal board As Integer) As Integer
  Declare Auto Function SN_OverlayTextIdx Lib "mid2246_vb.dll" (ByVal AtIndex As Integer, ByVal xpos As Integer, ByVal ypos As Integer, ByRef overlay_text_t As Byte, ByVal regionmask As Integer, ByVal board As Integer) As Integer

  ''' <summary>
  ''' The path travels as raw bytes through a ByRef Byte rather than a String, so the Auto character
  ''' set does not re-encode it.
  ''' </summary>
  Declare Auto Function SN_OverlayImage Lib "mid2246_vb.dll" (ByVal xpos As Integer, ByVal ypos As Integer, ByRef sPathUTF8ImageFile As Byte, ByVal regionmask As Integer, ByVal board As Integer) As Integer
  Declare Auto Function SN_OverlayImageIdx Lib "mid2246_vb.dll" (ByVal AtIndex As Integer, ByVal xpos As Integer, ByVal ypos As Integer, ByRef sPathUTF8ImageFile As Byte, ByVal regionmask As Integer, ByVal board As Integer) As Integer

  ''' <summary>
  ''' [Type] is bracketed because Type is a reserved word in VB; every other argument except
  ''' WinIndex and board is an output written back through ByRef.
  ''' </summary>
  Declare Auto Function SN_GetOverlayIdx Lib "mid2246_vb.dll" (ByVal WinIndex As Integer, ByRef [Type] As Integer, ByRef Region As Integer, ByRef Group As Integer, _
                      ByRef Xpos As Integer, ByRef Ypos As Integer, ByRef Value As IntPtr, ByVal board As Integer) As Integer

  ''' <summary>
  ''' Takes separate red, green and blue Integers rather than one packed colour value.
  ''' </summary>
  Declare Auto Function SN_OverlayBackgroundColor Lib "mid2246_vb.dll" (ByVal red As Integer, ByVal green As Integer, ByVal blue As Integer, ByVal board As Integer) As Integer
  ''' <summary>
  ''' Addresses an overlay by WinIndex, the same kind of index SN_GetOverlayIdx takes, with new
  ''' coordinates.
  ''' </summary>
  Declare Auto Function SN_MoveOverlay Lib "mid2246_vb.dll" (ByVal WinIndex As Integer, ByVal NewX As Integer, ByVal NewY As Integer, ByVal board As Integer) As Integer
  Declare Auto Function SN_UpdateOverlay Lib "mid2246_vb.dll" (ByVal board As Integer) As Integer
  Declare Auto Function SN_ClearOverlay Lib "mid2246_vb.dll" (ByVal board As Integer) As Integer

  ''' <summary>
  ''' Sets one level per call, so adjusting all four means four calls with ids 1, 2, 4 and 8.
  ''' </summary>
  Declare Auto Function SN_SetLevels Lib "mid2246_vb.dll" (ByVal MID2246_LEVEL_XX As Integer, ByVal value As Integer, ByVal board As Integer) As Integer
  Declare Auto Function SN_SetAudioInput Lib "mid2246_vb.dll" (ByVal audio As Integer, ByVal micBoostas As Integer, ByVal board As Integer) As Integer

  Declare Auto Function SN_TestDeviceRemoval Lib "mid2246_vb.dll" (ByVal board As Integer) As Integer
  ''' <summary>
  ''' Takes a device-context handle and, unlike the other calls, no board argument.
  ''' </summary>
  Declare Auto Function SN_Repaint Lib "mid2246_vb.dll" (ByVal hdc As IntPtr) As Integer

  ''' <summary>
  ''' No board argument; the count is written back through ByRef.
  ''' </summary>
  Declare Auto Function SN_GetNumBoards Lib "mid2246_vb.dll" (ByRef boards As Integer) As Integer
  ''' <summary>
  ''' Set and the two get calls exchange a single Integer of states, the last two writing it back
  ''' through ByRef.
  ''' </summary>
  Declare Auto Function SN_SetGPOutput Lib "mid2246_vb.dll" (ByVal states As Integer, ByVal board As Integer) As Integer
  Declare Auto Function SN_GetGPOutput Lib "mid2246_vb.dll" (ByRef states As Integer, ByVal board As Integer) As Integer
  Declare Auto Function SN_GetGPInput Lib "mid2246_vb.dll" (ByRef states As Integer, ByVal board As Integer) As Integer


#End Region

End Class
