' Drives a demo window for one or more capture boards. Demo_Load finds and initializes the boards,
' fills combo boxes whose list positions are the values later sent to the board, and pushes the
' starting settings to board m_iBoard. Control handlers keep form fields such as m_mpgcfg,
' m_input, m_iRecLenMax and the overlay settings in step with the controls, and resend them
' through SN_ calls. The record buttons are enabled only between starting and stopping a stream.
' Board results come back as window messages that WndProc routes to handlers, and snapshots run on
' a background thread that reads m_SnapData after the UI thread fills it.
Partial Public Class Demo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Messages the board layer posts back to the form are sent to their handlers here, and the
    ''' handlers' Int32 results are dropped. Every message, handled or not, still goes on to
    ''' MyBase.WndProc, so normal form processing is kept.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        Select Case (m.Msg)
            Case WM_DEVSURPRISEREMOVAL
            Call OnDevSurpriseRemoval(m)

            Case WM_RECDONE
            Call OnRecordDone(m)

            Case WM_PLAYEVENT
            Call OnPlayEvent(m)

        End Select
        MyBase.WndProc(m)
    End Sub


    ''' <summary>
    ''' Runs when the removal message registered through SN_Initialize in Demo_Load arrives. The
    ''' worker in m_pDemo2Thread is aborted and joined first so nothing keeps using the board; if
    ''' that thread check throws, the empty Catch lets the method carry on. The user is warned and
    ''' the form disposed only when SN_TestDeviceRemoval returns nonzero for m_iBoard; a zero result
    ''' leaves the demo running.
    ''' </summary>
    Private Function OnDevSurpriseRemoval(ByRef m As Message) As Int32
  
        Dim rc As Int32
        Dim ex As Exception

        rc = SN_TestDeviceRemoval(m_iBoard)
        Try
            If (m_pDemo2Thread.IsAlive) Then
                m_pDemo2Thread.Abort()
                m_pDemo2Thread.Join()
            End If
        Catch ex
        End Try
        If rc <> 0 Then
            MessageBox.Show("Device removed! Application will terminate!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Dispose(True)
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Reports why a recording ended. LParam points to a null-terminated ANSI file name, and WParam
    ''' carries the end code, which is compared with the MID2246_RC_ constants; any other code reads
    ''' "unknown".
    ''' </summary>
    Public Function OnRecordDone(ByRef m As Message) As Int32

        Dim rc As Int32
        Dim termreason As String
        Dim filename_str As String
        Dim unicode_str As String
        Dim ByteArray As Byte()
        Dim UnicodeBytes As Byte()
        Dim i As Integer

        'Convert LParam to a .NET String
        filename_str = System.Runtime.InteropServices.Marshal.PtrToStringAnsi(m.LParam)

        'Convert ASCII String to Unicode string
        ReDim ByteArray(filename_str.Length - 1)
        ' Each character code is stored as one byte, then the bytes are read as UTF-8 and
        ' re-encoded as UTF-16. A name whose UTF-8 sequence arrived as separate characters is
        ' rebuilt this way: the two characters with codes &HC3 and &HA8 become the single
        ' character è. An empty name gives an empty array and an empty string.
        For i = 0 To filename_str.Length - 1
            rc = AscW(filename_str.Chars(i))
            ByteArray(i) = CByte(rc)
        Next
        UnicodeBytes = System.Text.Encoding.Convert(System.Text.Encoding.UTF8, System.Text.Encoding.Unicode, ByteArray)
        unicode_str = System.Text.Encoding.Unicode.GetString(UnicodeBytes)

        termreason = "Finished Recording "
        termreason = termreason & unicode_str
        termreason = termreason & ". Recording stopped because "
        'cast to specific integer type to get value
        Select Case m.WParam.ToInt32()
            Case MID2246_RC_OUTSPACE
                termreason = termreason & "out of space on disk"
            Case MID2246_RC_RECTIME
                termreason = termreason & "record time specified exceeded"
            Case MID2246_RC_MANUALSTOP
                termreason = termreason & "manually stopped"
            ' This code is the only one whose text says a new clip starts, which is why the
            ' notification is kept for it below.
            Case MID2246_RC_RECCLIPSIZE
                termreason = termreason & "clip size exceeded, starting new clip"
            Case MID2246_RC_RECCLIPSIZEANDSTOP
                termreason = termreason & "clip size exceeded, recording stopped"
            Case Else
                termreason = termreason & "unknown"
        End Select

        MessageBox.Show(termreason, "Finished Recording", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' Remove unneeded notifications from SN_SetNotifyAtRecordEnd()
        If m.WParam.ToInt32() <> MID2246_RC_RECCLIPSIZE Then
            ' A zero handle and message 0 unregister the end-of-record message. For the
            ' clip-size-and-continue code it stays registered, so the end of the next clip is
            ' reported as well.
            SN_SetNotifyAtRecordEnd(IntPtr.Zero, 0, m_iBoard)
        End If
        Return 0
    End Function
   

    ''' <summary>
    ''' LParam carries an IUnknown pointer for the graph's IMediaEventEx, and a zero LParam is
    ''' ignored. One event is taken per message with a zero timeout. Only EC_COMPLETE acts: it
    ''' unregisters play notifications, stops playback on m_iBoard and hides m_vidWin.
    ''' </summary>
    Public Function OnPlayEvent(ByRef m As Message) As Int32

        Dim param1 As Int32 = 0
        Dim param2 As Int32
        Dim param3 As Int32
        Dim event_str As String
        Dim pMe As QuartzTypeLib.IMediaEventEx
        Dim rc As Int32

        If (System.IntPtr.Zero.Equals(m.LParam)) Then
            Return 0
        End If

        'Retrieve the media event from LParam
        pMe = System.Runtime.InteropServices.Marshal.GetObjectForIUnknown(m.LParam)
        'Get next event
        pMe.GetEvent(param1, param2, param3, 0)
        'Must free the parameters after every call to GetEvent
        pMe.FreeEventParams(param1, param2, param3)

        ' A graph event has happened... see EC_ definitions in dxmedia.h
        If (param1 = EC_COMPLETE) Then  ' Ignore all other events

            ' A file playback has finished
            event_str = "Finished Playing File"
            MessageBox.Show(event_str, "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' Remove unneeded notifications from SN_SetNotifyDuringFilePlay()
            rc = SN_SetNotifyDuringFilePlay(IntPtr.Zero, 0, m_iBoard)

            'Automatically stop playback when the end of file is reached 
            rc = SN_StopPlayback(m_iBoard)
            m_vidWin.Hide()
        End If
        Return 0
    End Function
 
    ''' <summary>
    ''' Every detected board gets SN_Initialize with the video window, the form handle and
    ''' WM_DEVSURPRISEREMOVAL, so a removal comes back through WndProc. All the settings that follow
    ''' go to board 0 only. With zero boards only the message box is shown, and none of the fields
    ''' or combo boxes below are set.
    ''' </summary>
    Private Sub Demo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim rc, numboards As Int32
        Dim i As Int32
        Dim boardname As String
        Dim dvi_idx As Int32
        Dim dvi_test As Int32
        Dim speed_str As String

        CenterToScreen()

        'Initialize all controls for all boards here
        rc = SN_GetNumBoards(numboards)
        If (numboards = 0) Then
            MessageBox.Show("No 2246 devices plugged in! Restart the application")
        Else
            For i = 0 To numboards - 1
                boardname = String.Format("Board {0}", i)
                Me.m_lstBoards.Add(boardname)
                rc = SN_Initialize(Me.m_vidWin.Handle, Me.Handle, WM_DEVSURPRISEREMOVAL, i)
            Next i
            BoardList.Items.AddRange(m_lstBoards.ToArray())
            'Just work with board 0 for simplicity
            m_iBoard = 0
            BoardList.Text = CStr(m_lstBoards(m_iBoard))
            ' Moving SelectedIndex from -1 to 0 raises BoardList_SelectedIndexChanged, which
            ' stores the same 0 in m_iBoard.
            BoardList.SelectedIndex = 0

            m_OvlX = 100
            m_OvlY = 100
            m_bColorbars = 0
            m_GPOutData = 0
            m_sFilenameVid = ""
            m_sFilenameSnap = ""
            VidNameRadio.Checked = True
            m_iFreezeTime = 100
            FreezeTime.Text = "100"
            m_bFreeze = False

            ' These entries must stay in the same order as the MID2246_FIELDALG_ values, because a
            ' list position is used directly as the merge method.
            m_cmbMergeFields.Add("None")
            m_cmbMergeFields.Add("Duplicate")
            m_cmbMergeFields.Add("Merge")
            m_cmbMergeFields.Add("Interpolate")
            m_cmbMergeFields.Add("Custom")
            MergeFields.Items.AddRange(m_cmbMergeFields.ToArray())
            MergeFields.Text = CStr(m_cmbMergeFields(MID2246_FIELDALG_MERGE))
            ' Changing SelectedIndex here also raises MergeFields_SelectedIndexChanged, which
            ' makes the same SN_SetMergeMethod call before the explicit one below.
            MergeFields.SelectedIndex = MID2246_FIELDALG_MERGE
            ' The index passed to SN_SetMergeMethod is the combo position, so MID2246_FIELDALG_MERGE
            ' here matches the "Merge" entry selected above.
            SN_SetMergeMethod(MID2246_FIELDALG_MERGE, New MergeCallBack(AddressOf CMerge.CustMergeCallBack), m_iBoard)

            ' SN_GetMute fills m_bMute from the board, and any nonzero value counts as muted.
            SN_GetMute(m_bMute, m_iBoard)
            If (m_bMute <> 0) Then
                MuteAudio.Checked = True
            Else
                MuteAudio.Checked = False
            End If

            SN_GetRenderVideo(m_bVidRender, m_iBoard)
            DisplayVideo.Checked = (m_bVidRender <> 0)

            AudioVideoRadio.Checked = True
            SN_SetRecordMode(MID2246_REC_MUX, m_iBoard)

            m_dPlaybackRate = 1.0
            m_bPaused = 0
            m_iDisplayTime = 4
            ' The format "x{0:0.0}" always shows one decimal, so a rate of 1.0 is shown as "x1.0".
            speed_str = String.Format("x{0:0.0}", m_dPlaybackRate)
            PlaySpeedLbl.Text = speed_str

            m_input = MID2246_SOURCE_COMPOSITE_0
            m_bColorbars = 0
            ' Positions in this list equal the source constants. Source.SelectedIndex is passed
            ' straight to SN_SetSource, and m_input is used as the index of "Composite 0". Setting
            ' SelectedIndex below raises Source_SelectedIndexChanged, which sends that source with
            ' m_bColorbars at 0.
            m_cmbSource.Add("Composite 0")
            m_cmbSource.Add("Composite 1")
            m_cmbSource.Add("SVideo 0")
            m_cmbSource.Add("SVideo 1")
            m_cmbSource.Add("DV")
            m_cmbSource.Add("SDI")
            m_cmbSource.Add("HDSDI")
            m_cmbSource.Add("HDSDI2")
            m_cmbSource.Add("HDSDI720P")
            m_cmbSource.Add("HDSDI720P2")
            Source.Items.AddRange(m_cmbSource.ToArray())
            Source.Text = CStr(m_cmbSource(m_input))
            Source.SelectedIndex = m_input

            Channel.SelectedIndex = 0
            Channel.Text = CStr(Channel.Items(0))

            ' NTSC goes with the NTSC radio, the same value its radio handler sends.
            m_vidsys = MID2246_VIDSYS_NTSC
            SN_SetVidSys(m_vidsys, m_iBoard)
            RadioNTSC.Checked = True

            ' All of m_mpgcfg is filled before RadioMPEG4 is checked. Checking it raises
            ' RadioMPEG4_CheckedChanged, which sends the same config, so the board receives it
            ' twice here.
            m_mpgcfg.mpeg = 4
            ' 2000000 lies inside the range BitRate_Leave accepts, and it is also that
            ' handler's fallback.
            m_mpgcfg.bitrate = 2000000
            m_mpgcfg.vbr = 0
            m_mpgcfg.max_vbr_bitrate = 0
            m_mpgcfg.framerate = MID2246_FRAMERATE_DEFAULT
            RadioMPEG4.Checked = True
            SN_SetMpegConfig(m_mpgcfg, m_iBoard)
            ' SelectedText inserts the text at the box's current selection rather than replacing
            ' Text, so an empty box ends up reading "2000000".
            BitRate.SelectedText = m_mpgcfg.bitrate.ToString()

            ' RGB puts red in the low byte, so white is &HFFFFFF and RGB(0, 0, 1) is &H10000. This
            ' default background differs from the all-black value that the transparent option
            ' sends in OvlTextBtn_Click.
            m_txtColor = RGB(255, 255, 255)
            m_backColor = RGB(0, 0, 1)
            m_iFontSize = 18
            OvlMPEGRegnChk.Checked = True
            OvlSnapRegnChk.Checked = False
            OvlMonitorRegnChk.Checked = True

            ' StartStreamBtn_Click and StopStreamBtn_Click switch these same nine controls, so the
            ' length fields can be edited only while no stream runs, and the record buttons can be
            ' used only while one does.
            BreakRecOnLengthRadio.Enabled = True
            BreakRecOnManualRadio.Enabled = True
            BreakLbl.Enabled = True
            MbLbl.Enabled = True
            RecLenMax.Enabled = True
            ResumeRecBtn.Enabled = False
            PauseRecBtn.Enabled = False
            StopRecBtn.Enabled = False
            StartRecBtn.Enabled = False
            ' With m_iRecLenMax at 0, StartRecBtn_Click registers no end-of-record message.
            ' m_iRecLenSel 0 matches the manual-break radio checked below.
            m_iRecLenMax = 0
            m_iRecLenSel = 0
            BreakRecOnManualRadio.Checked = True

            SN_SetAudioInput(MID2246_AUDIO_LINE, 0, m_iBoard)
            RadioLineIn.Checked = True

            CheckOutDVITest.CheckState = CheckState.Unchecked
            m_cmbDVIOut.Add("1280x1024")
            m_cmbDVIOut.Add("1600x1200")
            m_cmbDVIOut.Add("720 x 480")
            m_cmbDVIOut.Add("720 x 576")
            m_cmbDVIOut.Add("1920x1080")
            SelDVIOut.Items.AddRange(m_cmbDVIOut.ToArray())
            ' MID2246_DVIRES_W1920H1080 is the "1920x1080" entry. SN_SetDvi receives the list index,
            ' not the text.
            dvi_idx = MID2246_DVIRES_W1920H1080
            SelDVIOut.SelectedIndex = dvi_idx
            SelDVIOut.Text = CStr(m_cmbDVIOut(dvi_idx))
            ' The test flag 0 matches the unchecked CheckOutDVITest, and all four clip margins
            ' start at 0.
            dvi_test = 0
            m_DviClipL = 0
            m_DviClipT = 0
            m_DviClipR = 0
            m_DviClipB = 0
            SN_SetDvi(dvi_idx, dvi_test, m_DviClipL, m_DviClipT, m_DviClipR, m_DviClipB, m_iBoard)

        End If
    End Sub

    ''' <summary>
    ''' Reads a whole TextBox as an Integer. SelectAll makes SelectedText the full text, so on a
    ''' parse failure, assigning SelectedText replaces all of it with the default. For example,
    ''' "12a" with default 5 returns 5, and the box then reads "5".
    ''' </summary>
    Public Function ParseInt(ByVal tb As TextBox, ByVal NumDefault As Int32) As Integer
        Dim ReturnVal As Int32
        tb.SelectAll()
        Dim s As String = tb.SelectedText
        Try
            ReturnVal = Integer.Parse(s)
        Catch ex As Exception
            ReturnVal = NumDefault
            tb.SelectedText = CStr(NumDefault)

        End Try
        Return ReturnVal

    End Function


    ''' <summary>
    ''' Builds the version dialog from the driver and FPGA strings that SN_GetVersion returns as
    ''' ANSI pointers, followed by a board-revision line. Revision 1 and revision 2 each map to a
    ''' fixed range, 3 or more maps to "K+", and 0 or a negative value adds nothing.
    ''' </summary>
    Private Sub OnAboutBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OnAboutBtn.Click


        Dim version_string As String
        Dim fpga_string As String
        Dim driver_string As String
        Dim board_rev As Int32
        Dim ptrdriver As System.IntPtr
        Dim ptrfpga As System.IntPtr
        Dim rc As Integer

        Call SN_GetVersion(ptrdriver, ptrfpga, board_rev, m_iBoard)
        driver_string = System.Runtime.InteropServices.Marshal.PtrToStringAnsi(ptrdriver)
        fpga_string = System.Runtime.InteropServices.Marshal.PtrToStringAnsi(ptrfpga)

        version_string = "Demo $Release: Ver.1.0.3 $"
        version_string &= ControlChars.Cr
        version_string &= driver_string
        version_string &= ControlChars.Cr
        version_string &= fpga_string
        version_string &= ControlChars.Cr
        If (board_rev = 1) Then
            version_string &= "Board Rev A-G"
        End If
        If (board_rev = 2) Then
            version_string &= "Board Rev H-J"
        End If
        If (board_rev >= 3) Then
            version_string &= "Board Rev K+"
        End If

        ' Each pass removes one "$" and IndexOf searches again from the start, until none are
        ' left. This also strips any "$" found in the driver or FPGA text.
        rc = version_string.IndexOf("$")
        'Remove the "$" markers from the version string
        While (rc <> -1)
            version_string = version_string.Remove(rc, 1)
            rc = version_string.IndexOf("$")
        End While

        MessageBox.Show(version_string, "Version Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Sends the chosen list position to SN_SetSource together with the current color-bar state. On
    ''' failure the previous m_input is selected again. That assignment raises this handler once
    ''' more for the old index, which resends the old source, so m_input ends unchanged.
    ''' </summary>
    Private Sub Source_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Source.SelectedIndexChanged

        Dim rc As Integer
        Dim errorstr As String


        rc = Source.SelectedIndex

        'Call SetSource function, passing new index
        If (SN_SetSource(rc, m_bColorbars, m_iBoard) <> 0) Then

            errorstr = "ERROR: Failed to select DV device."
            errorstr = errorstr & ControlChars.CrLf
            errorstr = errorstr & "There are no DV camcorder devices on this system."
            errorstr = errorstr & ControlChars.CrLf
            errorstr = errorstr & "Input not changed"
            MessageBox.Show(errorstr, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            ' Return to original combobox source selection
            Source.SelectedIndex = Me.m_input
            Source.Text = CStr(m_cmbSource(m_input))
            rc = m_input
        End If

        ' Set new videoinput index
        m_input = rc
    End Sub

    ''' <summary>
    ''' Only the target index changes. Settings sent earlier to the previous board are not applied
    ''' to the new one, but every later handler uses the new m_iBoard.
    ''' </summary>
    Private Sub BoardList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BoardList.SelectedIndexChanged
        'no need to call init for all boards 
        'Pick another board to control the demo
        m_iBoard = BoardList.SelectedIndex
    End Sub

    ''' <summary>
    ''' The video-system handlers are wired to Click rather than CheckedChanged, so setting Checked
    ''' in code, as Demo_Load does, does not call them.
    ''' </summary>
    Private Sub RadioNTSC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioNTSC.Click
        Dim rc As Int32

        m_vidsys = MID2246_VIDSYS_NTSC
        rc = SN_SetVidSys(m_vidsys, m_iBoard)

    End Sub

    Private Sub RadioPAL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioPAL.Click
        Dim rc As Int32

        m_vidsys = MID2246_VIDSYS_PAL
        'Must set video input prior to starting the run for it to take effect
        rc = SN_SetVidSys(m_vidsys, m_iBoard)
    End Sub


    ''' <summary>
    ''' CheckState is stored as its integer value: Unchecked 0, Checked 1, Indeterminate 2. The
    ''' source is resent as m_input, so only the color-bar flag changes.
    ''' </summary>
    Private Sub CheckColorbar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckColorbar.CheckedChanged
        Dim rc As Int32

        m_bColorbars = CheckColorbar.CheckState

        'Display color bars instead of live video
        rc = SN_SetSource(m_input, m_bColorbars, m_iBoard)

    End Sub

    ''' <summary>
    ''' Runs each time the box loses focus, and sends the config every time, even if the value did
    ''' not change.
    ''' </summary>
    Private Sub BitRate_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BitRate.Leave
        Dim rc As Int32
        BitRate.SelectAll()
        Dim TextData As String = BitRate.SelectedText
        Try
            rc = Integer.Parse(TextData)
        Catch ex As Exception
            rc = 2000000
            BitRate.SelectedText = "2000000"
        End Try

        ' Both bounds are exclusive, so only 100001 through 9999999 are kept. Text that does not
        ' parse and numbers out of range both become 2000000; for example, "100000" is replaced.
        If rc > 100000 And rc < 10000000 Then
            m_mpgcfg.bitrate = rc
        Else
            m_mpgcfg.bitrate = 2000000
            BitRate.SelectedText = "2000000"
        End If

        rc = SN_SetMpegConfig(m_mpgcfg, m_iBoard)

    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the radio being cleared as well as the one being set. The Checked
    ''' test means only the newly selected MPEG radio sends m_mpgcfg, and the other fields of
    ''' m_mpgcfg keep their values.
    ''' </summary>
    Private Sub RadioMPEG1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioMPEG1.CheckedChanged
        Dim rc As Int32

        If (RadioMPEG1.Checked = True) Then
            m_mpgcfg.mpeg = 1
            rc = SN_SetMpegConfig(m_mpgcfg, m_iBoard)
        End If

    End Sub

    Private Sub RadioMPEG2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioMPEG2.CheckedChanged
        Dim rc As Int32

        If (RadioMPEG2.Checked = True) Then
            m_mpgcfg.mpeg = 2
            rc = SN_SetMpegConfig(m_mpgcfg, m_iBoard)
        End If

    End Sub

    Private Sub RadioMPEG4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioMPEG4.CheckedChanged
        Dim rc As Int32

        If (RadioMPEG4.Checked = True) Then

            m_mpgcfg.mpeg = 4
            rc = SN_SetMpegConfig(m_mpgcfg, m_iBoard)
        End If

    End Sub

    Private Sub StartStreamBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartStreamBtn.Click

        Dim rc As Int32

        'Some messagebox data types
        Dim oBtn As MessageBoxButtons = MessageBoxButtons.OK
        Dim oIcon As MessageBoxIcon = MessageBoxIcon.Error

        ' When SN_GetVidStatus returns 0, the stream starts only if SN_GetRecordVideoStream writes
        ' 0 into rc. Rendering is then switched off through m_bVidRender, and the DisplayVideo
        ' checkbox is left as it was.
        If (SN_GetVidStatus(m_iBoard) = 0) Then
            SN_GetRecordVideoStream(rc, m_iBoard)
            If (rc <> 0) Then
                MessageBox.Show("No video locked.", "Error", oBtn, oIcon)
                Return
            End If
            m_bVidRender = 0
            rc = SN_SetRenderVideo(m_bVidRender, m_iBoard)
        End If

        ' m_mpgcfg is sent again right before starting, so the board uses the current MPEG type
        ' and bitrate.
        rc = SN_SetMpegConfig(m_mpgcfg, m_iBoard)

        'Start Stream
        If (SN_StartStream(m_iBoard) = 0) Then
            ' On success both video windows are shown and the settings groups are locked. On
            ' failure the form is left exactly as it was.
            m_vidWin2.Show()

            m_vidWin.Show()

            'Disallow the user from changing the run settings while the demo runs
            RecordSettingsGB.Enabled = False
            RunSettingsGB.Enabled = False
            AudioSettingsGB.Enabled = False
            MpegGB.Enabled = False

            'Also, disallow recording fields when stream is started
            BreakRecOnLengthRadio.Enabled = False
            BreakRecOnManualRadio.Enabled = False
            BreakLbl.Enabled = False
            MbLbl.Enabled = False
            RecLenMax.Enabled = False
            ResumeRecBtn.Enabled = True
            PauseRecBtn.Enabled = True
            StopRecBtn.Enabled = True
            StartRecBtn.Enabled = True

        Else
            MessageBox.Show("Failed to start stream", "Error", oBtn, oIcon)
        End If
    End Sub

    ''' <summary>
    ''' Undoes StartStreamBtn_Click by hiding both windows and putting every control it disabled
    ''' back in its load-time state. The UI is reset whatever SN_StopStream returns.
    ''' </summary>
    Private Sub StopStreamBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopStreamBtn.Click

        Dim rc As Int32

        'Stop Stream
        rc = SN_StopStream(m_iBoard)

        'Stop Live Video Windows
        m_vidWin2.Hide()
 
        m_vidWin.Hide()

        'Re-enable disabled controls
        RecordSettingsGB.Enabled = True
        AudioSettingsGB.Enabled = True
        RunSettingsGB.Enabled = True
        MpegGB.Enabled = True

        'Also, re-enable all recording options when stream is stopped
        BreakRecOnLengthRadio.Enabled = True
        BreakRecOnManualRadio.Enabled = True
        BreakLbl.Enabled = True
        MbLbl.Enabled = True
        RecLenMax.Enabled = True
        ResumeRecBtn.Enabled = False
        PauseRecBtn.Enabled = False
        StopRecBtn.Enabled = False
        StartRecBtn.Enabled = False


    End Sub

    ''' <summary>
    ''' Any parsed value is kept, negatives included. Text that does not parse becomes 0, which
    ''' means no end-of-record message and a length of 0 passed to SN_StartRecordW.
    ''' </summary>
    Private Sub RecLenMax_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecLenMax.Leave
        Dim rc As Int32

        RecLenMax.SelectAll()
        Dim TextData As String = RecLenMax.SelectedText
        Try
            rc = Integer.Parse(TextData)
        Catch ex As Exception
            rc = 0
            RecLenMax.SelectedText = "0"
        End Try

        m_iRecLenMax = rc
    End Sub

    ''' <summary>
    ''' m_iRecLenSel becomes the third argument of SN_StartRecordW: 0 for the manual radio and 1 for
    ''' the length radio.
    ''' </summary>
    Private Sub BreakRecOnManualRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BreakRecOnManualRadio.CheckedChanged
        m_iRecLenSel = 0
    End Sub

    Private Sub BreakRecOnLengthRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BreakRecOnLengthRadio.CheckedChanged
        m_iRecLenSel = 1
    End Sub

    ''' <summary>
    ''' An empty name gets a fixed default, which is shown in FileName only when the video-name
    ''' radio is selected. When m_iRecLenMax is 0 this method registers no end-of-record message, so
    ''' OnRecordDone is not requested for this recording.
    ''' </summary>
    Private Sub StartRecBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartRecBtn.Click
        Dim rc As Int32


        'Update filename for vid and snapshot just in case
        If (m_sFilenameVid.Length = 0) Then
            m_sFilenameVid = "c:\tèst000"
            If (VidNameRadio.Checked = True) Then
                FileName.Text = m_sFilenameVid
            End If
        End If

        If (m_iRecLenMax <> 0) Then
            'Notifies the user when recording is reached
            SN_SetNotifyAtRecordEnd(Me.Handle, WM_RECDONE, m_iBoard)
        End If

        If (m_iRecLenSel = 1) Then
            rc = SN_StartRecordW(m_sFilenameVid, m_iRecLenMax, 1, m_iBoard)
        Else
            rc = SN_StartRecordW(m_sFilenameVid, m_iRecLenMax, 0, m_iBoard)
        End If

        If (rc <> 0) Then
            MessageBox.Show("Failed to start recording", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        Return

    End Sub

    ''' <summary>
    ''' This button, like Resume and Stop, is enabled only between StartStreamBtn_Click and
    ''' StopStreamBtn_Click.
    ''' </summary>
    Private Sub PauseRecBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PauseRecBtn.Click
        'Pause Recording
        SN_PauseRecord(m_iBoard)
        Return
    End Sub

    Private Sub ResumeRecBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResumeRecBtn.Click
        'Resume Recording
        SN_ResumeRecord(m_iBoard)
        Return
    End Sub

    Private Sub StopRecBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopRecBtn.Click

        'Stop Recording
        SN_StopRecord(m_iBoard)


        Return
    End Sub

    ''' <summary>
    ''' Text that does not parse becomes 100, the same value Demo_Load gives m_iFreezeTime. The
    ''' value reaches the board only when TakeSnapBtn_Click copies it into m_SnapData.
    ''' </summary>
    Private Sub FreezeTime_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FreezeTime.Leave
        Dim rc As Int32

        FreezeTime.SelectAll()
        Dim TextData As String = FreezeTime.SelectedText

        Try
            rc = Integer.Parse(TextData)
        Catch ex As Exception
            rc = 100
            FreezeTime.SelectedText = "100"
        End Try

        m_iFreezeTime = rc

    End Sub

    ''' <summary>
    ''' Any selection re-registers the method on m_iBoard with the custom callback attached, even
    ''' when the method is not the custom one. An index of -1 (no selection) is ignored.
    ''' </summary>
    Private Sub MergeFields_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MergeFields.SelectedIndexChanged
        Dim rc As Int32

        rc = MergeFields.SelectedIndex
        If (rc < 0) Then
            Return
        End If

        SN_SetMergeMethod(rc, New MergeCallBack(AddressOf CMerge.CustMergeCallBack), m_iBoard)

    End Sub

    ''' <summary>
    ''' Allows one snapshot at a time, so a click while m_ThreadSnap is alive is ignored. The file
    ''' name is chosen and m_SnapData filled here, and the capture itself runs on a background
    ''' thread so the UI returns at once. Because of IsBackground, the process can exit without
    ''' waiting for that thread.
    ''' </summary>
    Private Sub TakeSnapBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TakeSnapBtn.Click
        ' As a Static local, SnapNumber keeps its value between clicks and is shared by the
        ' default naming and the numbering of user names.
        Static SnapNumber As Integer = 0
        Dim rc, last_num As Integer
        Dim ex As Exception

        Try
            If (m_ThreadSnap.IsAlive) Then
                Return
            End If
        Catch ex
            ' Ignore and continue' thread isn't created yet, assume null
        End Try

        If (m_sFilenameSnap.Length = 0) Then
            ' "d4" pads to at least four digits, so SnapNumber 7 gives the suffix "0007". Past
            ' 9999 the suffix grows to five digits.
            m_SnapData.filename = String.Format("c:\snåpshot{0}", SnapNumber.ToString("d4"))
            SnapNumber += 1
        Else
            m_SnapData.filename = m_sFilenameSnap
            ' A user name has its extension dropped. The text from the first digit of the file name
            ' (after the last folder separator) to the end is parsed and replaced with the next
            ' number as four digits, so "c:\shots2\shot0007.bmp" becomes "c:\shots2\shot0008".
            rc = m_SnapData.filename.LastIndexOf(".")
            If (rc <> -1) Then
                m_SnapData.filename = m_SnapData.filename.Remove(rc, m_SnapData.filename.Length - rc)
            End If
            ' The search starts one past the last "\" or "/", or at 0 when there is none, so
            ' digits in folder names are skipped.
            rc = m_SnapData.filename.IndexOfAny("0123456789", m_SnapData.filename.LastIndexOfAny("\/") + 1)

            ' If the name has no digit, rc is -1 and Substring throws; SnapNumber becomes 0 and
            ' the name is kept with no number. A number too large for an Integer also fails, so
            ' "shot99999999999" becomes "shot0000".
            Try
                last_num = Integer.Parse(m_SnapData.filename.Substring(rc, m_SnapData.filename.Length - rc))
                SnapNumber = last_num + 1
            Catch ex
                SnapNumber = 0
            End Try
            If (rc <> -1) Then
                m_SnapData.filename = m_SnapData.filename.Remove(rc, m_SnapData.filename.Length - rc)
                m_SnapData.filename &= SnapNumber.ToString("d4")
            End If
        End If

        ' The generated name is stored back, so the next click parses it and counts up from there.
        m_sFilenameSnap = m_SnapData.filename
        If (SnapshotRadio.Checked = True) Then
            FileName.Text = m_sFilenameSnap
        End If

        ' m_SnapData is filled on the UI thread before the worker starts. The IsAlive check above
        ' keeps a second click from changing it while a snapshot is in progress.
        m_SnapData.freezetime = m_iFreezeTime
        m_SnapData.board_idx = m_iBoard
        m_SnapData.merge_method = MergeFields.SelectedIndex


        m_ThreadSnap = New Threading.Thread(AddressOf ThreadSnapshotFunc)
        m_ThreadSnap.IsBackground = True
        m_ThreadSnap.Start()

    End Sub

    ''' <summary>
    ''' Makes one SN_SnapshotToFileW call with quality 100, a custom merge size of 0, a wait flag of
    ''' 0 and the values copied into m_SnapData. Its result is not inspected.
    ''' </summary>
    Public Sub ThreadSnapshotFunc() ' to allow us to return control to the GUI ASAP

        Dim cust_merge_size As Int32
        Dim quality As Int32
        Dim snap_rc As Int32
        Dim bWait As Int32 = 0

        quality = 100
        cust_merge_size = 0

        ' The custom merge method is registered again before every snapshot.
        If m_SnapData.merge_method = MID2246_FIELDALG_CUST Then
            SN_SetMergeMethod(MID2246_FIELDALG_CUST, New MergeCallBack(AddressOf CMerge.CustMergeCallBack), m_iBoard)
        End If

        snap_rc = SN_SnapshotToFileW(m_SnapData.filename, 3, m_SnapData.freezetime, bWait, quality, cust_merge_size, m_SnapData.board_idx)
        Return
    End Sub
    ''' <summary>
    ''' Text that does not parse becomes 18, the size Demo_Load sets. Parsed values are not
    ''' range-checked.
    ''' </summary>
    Private Sub OvlFontSz_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OvlFontSz.Leave
        Dim rc As Integer

        OvlFontSz.SelectAll()
        Dim TextData As String = OvlFontSz.SelectedText

        Try
            rc = Integer.Parse(TextData)
        Catch ex As Exception
            rc = 18
            OvlFontSz.SelectedText = "18"
        End Try

        m_iFontSize = rc
    End Sub

    ''' <summary>
    ''' Text that does not parse becomes 100, the starting position Demo_Load gives both overlay
    ''' coordinates.
    ''' </summary>
    Private Sub OvlX_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OvlX.Leave
        Dim rc As Integer

        OvlX.SelectAll()
        Dim TextData As String = OvlX.SelectedText

        Try
            rc = Integer.Parse(TextData)
        Catch ex As Exception
            rc = 100
            OvlX.SelectedText = "100"
        End Try

        m_OvlX = rc
    End Sub

    Private Sub OvlY_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OvlY.Leave
        Dim rc As Integer

        OvlY.SelectAll()
        Dim TextData As String = OvlY.SelectedText

        Try
            rc = Integer.Parse(TextData)
        Catch ex As Exception
            rc = 100
            OvlY.SelectedText = "100"
        End Try

        m_OvlY = rc
    End Sub

    ''' <summary>
    ''' The dialog opens with a fixed custom palette and the last color chosen, both kept in Static
    ''' locals between openings. The chosen Color is in &amp;HRRGGBB layout and is converted to the
    ''' &amp;HBBGGRR layout RGB uses.
    ''' </summary>
    Private Sub OvlTxtColorBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OvlTxtColorBtn.Click
        Dim ColorDlg As New ColorDialog()
        Dim result As Integer
        Static TxtCustomColors As Integer() = New Integer() { _
            6916092, _
            15195440, _
            16107657, _
            1836924, _
            3758726, _
            12566463, _
            7526079, _
            7405793, _
            6945974, _
            241502, _
            2296476, _
            5130294, _
            3102017, _
            7324121, _
            14993507, _
            11730944}
        Static TxtDlgColor As Color

        ColorDlg.CustomColors = TxtCustomColors
        ColorDlg.Color = TxtDlgColor
        ColorDlg.AllowFullOpen = True
        ColorDlg.AnyColor = True
        ColorDlg.SolidColorOnly = False
        ColorDlg.ShowHelp = True

        If ColorDlg.ShowDialog() = DialogResult.OK Then
            TxtDlgColor = ColorDlg.Color
            result = TxtDlgColor.ToArgb And &HFFFFFF

            ' Green stays in place, red moves down 16 bits and blue moves up 16 bits. Pure red,
            ' &HFF0000, becomes &HFF, which equals RGB(255, 0, 0). The alpha byte was masked off
            ' first, so the right shift brings in no sign bits.
            m_txtColor = result And &HFF00
            m_txtColor = m_txtColor Or (result >> 16)
            m_txtColor = m_txtColor Or ((result << 16) And &HFF0000)

        End If

    End Sub

    ''' <summary>
    ''' Uses the same red and blue swap as the text color, storing the result in m_backColor.
    ''' Choosing a color also clears the transparent checkbox, so OvlTextBtn_Click uses the new
    ''' color.
    ''' </summary>
    Private Sub OvlTxtBackColorBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OvlTxtBackColorBtn.Click
        Dim ColorDlg As New ColorDialog()
        Dim result As Integer
        Static BackCustomColors As Integer() = New Integer() { _
            6916092, _
            15195440, _
            16107657, _
            1836924, _
            3758726, _
            12566463, _
            7526079, _
            7405793, _
            6945974, _
            241502, _
            2296476, _
            5130294, _
            3102017, _
            7324121, _
            14993507, _
            11730944}
        Static BackDlgColor As Color

        ColorDlg.CustomColors = BackCustomColors
        ColorDlg.Color = BackDlgColor
        ColorDlg.AllowFullOpen = True
        ColorDlg.AnyColor = True
        ColorDlg.SolidColorOnly = False
        ColorDlg.ShowHelp = True

        If ColorDlg.ShowDialog() = DialogResult.OK Then
            BackDlgColor = ColorDlg.Color

            result = BackDlgColor.ToArgb And &HFFFFFF

            m_backColor = result And &HFF00
            m_backColor = m_backColor Or (result >> 16)
            m_backColor = m_backColor Or ((result << 16) And &HFF0000)

            OvlTransparentTxtBackChk.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Packs an overlay_text_t made from arial.ttf in the Windows fonts folder, m_iFontSize, the
    ''' text and both colors, using GetOvlBytes. The bytes go to SN_OverlayText at (m_OvlX, m_OvlY)
    ''' for the selected regions.
    ''' </summary>
    Private Sub OvlTextBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OvlTextBtn.Click
        Dim s As overlay_text_t = New overlay_text_t()
        Dim fontfile As String
        Dim rc, whichwindow As Integer
        Dim SysDir As String
        Dim buffer() As Byte
        Dim ovl_text As String


        whichwindow = 0

        'Use the system font file
        SysDir = Environment.GetEnvironmentVariable("windir")
        fontfile = SysDir & "\fonts\arial.ttf"

        s.SetFontFile(fontfile)

        s.SetFontsize(m_iFontSize)

        'create text from line 1 and 2
        Try
            ' If a box has no lines, Lines(0) throws and the Catch leaves the text empty. With
            ' OvlLine2Chk checked, the first line of each box is joined by a single LF.
            If (OvlLine2Chk.Checked) Then
                ovl_text = Me.OvlTextLine1.Lines(0) & ControlChars.Lf & Me.OvlTextLine2.Lines(0)
            Else
                ovl_text = Me.OvlTextLine1.Lines(0)
            End If

        Catch ex As Exception
            ovl_text = ""
        End Try

        s.SetText(ovl_text)

        If (OvlTransparentTxtBackChk.Checked = True) Then
            s.SetBackcolor(RGB(0, 0, 0))
            SN_OverlayBackgroundColor(0, 0, 0, m_iBoard)
        Else
            s.SetBackcolor(m_backColor)
            ' m_backColor is &HBBGGRR, so its low byte is red. For example, RGB(0, 0, 1) = &H10000
            ' splits into red 0, green 0 and blue 1.
            SN_OverlayBackgroundColor(m_backColor And &HFF, (m_backColor >> 8) And &HFF, (m_backColor >> 16) And &HFF, m_iBoard)
        End If

        s.SetTxtcolor(m_txtColor)


        ' whichwindow is a bit mask built by OR-ing the flags of the checked region boxes. With
        ' none checked it stays 0.
        If (OvlMPEGRegnChk.Checked = True) Then
            whichwindow = whichwindow Or MID2246_REGION_MPEG
        End If
        If (OvlSnapRegnChk.Checked = True) Then
            whichwindow = whichwindow Or MID2246_REGION_STILL
        End If
        If (OvlMonitorRegnChk.Checked = True) Then
            whichwindow = whichwindow Or MID2246_REGION_MONITOR
        End If

        buffer = s.GetOvlBytes()
        rc = SN_OverlayText(m_OvlX, m_OvlY, buffer(0), whichwindow, m_iBoard)
        'Text won't appear on the screen until SN_UpdateOverlay() is called
        rc = SN_UpdateOverlay(m_iBoard)
    End Sub

End Class
