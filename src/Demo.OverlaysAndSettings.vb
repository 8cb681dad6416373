' Form event handlers that turn control changes into calls on the board chosen by m_iBoard. They
' cover overlay images and text, input enumeration, DVI output and cropping, picture levels, audio
' input, record mode, file names, snapshot display, file playback and GPIO output. Overlay calls
' take coordinates, a zero-terminated UTF-8 byte buffer passed through its first element, a region
' bitmask and the board, and the handlers that build overlays end with SN_UpdateOverlay.
' ThreadOvlDemo runs on the background thread kept in m_pDemo2Thread and redraws overlays after
' each polled frame sync until it is aborted; the clear button and the second test button abort
' and join it first. Form fields such as m_sFilenameVid, m_sFilenameSnap, m_dPlaybackRate,
' m_bPaused and the m_DviClip values are written by some handlers and read by others, so playback
' and snapshot display use whatever those fields last held.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading

Partial Public Class Demo
    Inherits System.Windows.Forms.Form

#Region "Onscreen Display Functions"
    ''' <summary>
    ''' Asks for a bitmap and places it at m_OvlX, m_OvlY in every region whose checkbox is ticked,
    ''' then asks the board to update; if no box is ticked, regnflag stays 0 when it is sent.
    ''' </summary>
    Private Sub OvlImageBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OvlImageBtn.Click
        Dim i As Integer
        Dim tblen As Integer
        Dim fileopen As OpenFileDialog
        Dim tbname As String
        Dim tbUtf8() As Byte
        Dim regnflag As Integer = 0 ' Default to all region
        Dim utf8 As System.Text.UTF8Encoding = New System.Text.UTF8Encoding()


        fileopen = New OpenFileDialog()

        fileopen.InitialDirectory = "c:\"
        fileopen.Filter = "Image files (*.bmp)|*.bmp|All files (*.*)|*.*"
        fileopen.FilterIndex = 1
        fileopen.RestoreDirectory = True
        If fileopen.ShowDialog() = DialogResult.OK Then
            ' Each ticked box ORs in its own region bit, so ticking Monitor and MPEG sends
            ' MID2246_REGION_MONITOR Or MID2246_REGION_MPEG.
            If OvlMPEGRegnChk.Checked = True Then regnflag = regnflag Or MID2246_REGION_MPEG
            If OvlSnapRegnChk.Checked = True Then regnflag = regnflag Or MID2246_REGION_STILL
            If OvlMonitorRegnChk.Checked = True Then regnflag = regnflag Or MID2246_REGION_MONITOR

            tbname = fileopen.FileName
            tblen = utf8.GetByteCount(tbname.ToCharArray, 0, tbname.Length)
            ' VB array bounds are inclusive, so ReDim to tblen makes tblen + 1 bytes and the extra
            ' last byte holds the zero terminator; a 10-character ASCII path gives tblen 10,
            ' indices 0 to 10, with index 10 set to 0.
            ReDim tbUtf8(tblen)
            utf8.GetBytes(tbname, 0, tbname.Length, tbUtf8, 0)
            tbUtf8(tblen) = 0
            ' Only the first element is named here, and the rest of the zero-terminated bytes
            ' follow it in the same array.
            i = SN_OverlayImage(m_OvlX, m_OvlY, tbUtf8(0), regnflag, m_iBoard)
            ' The two return codes are ORed, so a nonzero result from either call shows the one
            ' error box; i is only compared with 0.
            i = i Or SN_UpdateOverlay(m_iBoard)
            If i <> 0 Then
                MessageBox.Show("Out of caption memory or other error", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stops the bouncing demo thread before clearing, so that thread cannot redraw overlays
    ''' straight after they are wiped; the empty Catch swallows any error, for example when
    ''' m_pDemo2Thread is Nothing, and the clear still runs.
    ''' </summary>
    Private Sub OvlClearBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OvlClearBtn.Click
        Try
            If m_pDemo2Thread.IsAlive Then
                m_pDemo2Thread.Abort()
                ' Join blocks until the thread has handled the abort and left ThreadOvlDemo, so
                ' none of its overlay calls overlap SN_ClearOverlay.
                m_pDemo2Thread.Join()
            End If
        Catch ex As Exception
        End Try
        SN_ClearOverlay(m_iBoard)
    End Sub
    ''' <summary>
    ''' Queries overlay slots one at a time and builds one line per slot, then shows them all in a
    ''' single message box.
    ''' </summary>
    Private Sub OvlListBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OvlListBtn.Click
        Dim temp As String
        Dim caplist As String = ""
        Dim groupnum As Integer
        Dim ovltype As Integer
        Dim regionnum As Integer
        Dim ovlValue As String
        Dim textptr As IntPtr
        Dim capnum As Integer = 0
        Dim xpos As Integer
        Dim ypos As Integer
        Dim typetxt As String

        ' Eight slots, 0 to 7, are read; ThreadOvlDemo also addresses overlays by indexes in this
        ' range.
        For capnum = 0 To 7
            SN_GetOverlayIdx(capnum, ovltype, regionnum, groupnum, xpos, ypos, textptr, m_iBoard)
            If ovltype = SN_TEXT Then
                typetxt = "Text "
            ElseIf ovltype = SN_IMAGE Then
                typetxt = "Image"
            Else
                typetxt = "Empty"
            End If
            ' d1 and d4 pad with zeros, so a text overlay in slot 3 at 20,5 starts "Overlay 3 -
            ' Text   at 0020,0005".
            temp = String.Format("Overlay {0} - {1}  at {2},{3}  Region {4} Group {5} Value ", _
                            capnum.ToString("d1"), _
                            typetxt, _
                            xpos.ToString("d4"), _
                            ypos.ToString("d4"), _
                            regionnum.ToString("d1"), _
                            groupnum.ToString("d1"))
            ' The pointer is converted for every slot, but the quoted value is appended only when
            ' the slot type is text or image.
            ovlValue = Marshal.PtrToStringAnsi(textptr)
            If ovltype = SN_TEXT Or ovltype = SN_IMAGE Then
                temp = temp & """" & ovlValue & """"
            End If
            temp = temp & vbCrLf
            caplist = caplist & temp
        Next
        MessageBox.Show(caplist, "List of overlays", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub
    ''' <summary>
    ''' Draws four fixed labels, one in all three regions and one in each single region, each with
    ''' its own colours, and shows them with one SN_UpdateOverlay at the end.
    ''' </summary>
    Private Sub OvlTest1Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OvlTest1Btn.Click

        Dim fontname As String
        Dim i As Integer
        Dim ovlByte() As Byte
        Dim regionnum As Integer = 0
        Dim windir As String

        ' One overlay_text_t is reused: font file and size are set once, and only text and colours
        ' change between labels, so each GetOvlBytes call reflects the settings made just before
        ' it.
        Dim ovltext As overlay_text_t = New overlay_text_t

        ' The font path comes from the windir environment variable; a windir of C:\Windows gives
        ' C:\Windows\fonts\arial.ttf.
        windir = Environment.GetEnvironmentVariable("windir")
        fontname = windir & "\fonts\arial.ttf"
        ovltext.SetFontFile(fontname)
        ovltext.SetFontsize(50)

        ovltext.SetText("ALL")          'ALL  - Green on Black
        ovltext.SetTxtcolor(RGB(0, 255, 0))
        ovltext.SetBackcolor(RGB(0, 0, 0))
        regionnum = MID2246_REGION_MONITOR Or MID2246_REGION_MPEG Or MID2246_REGION_STILL
        ovlByte = ovltext.GetOvlBytes()
        i = SN_OverlayText(MPEGSNAPOVERLAY_X, MPEGSNAPOVERLAY_Y, ovlByte(0), regionnum, m_iBoard)

        ovltext.SetText("MONITOR")          ' Monitor - White on BlueBlack
        ovltext.SetTxtcolor(RGB(255, 255, 255))
        ovltext.SetBackcolor(RGB(0, 0, 1))
        regionnum = MID2246_REGION_MONITOR
        ovlByte = ovltext.GetOvlBytes()
        i = SN_OverlayText(MONITOROVERLAY_X, MONITOROVERLAY_Y, ovlByte(0), regionnum, m_iBoard)

        ovltext.SetText("STILL")          'Snapshot region red on black
        ovltext.SetTxtcolor(RGB(255, 0, 0))
        ovltext.SetBackcolor(RGB(0, 0, 0))
        regionnum = MID2246_REGION_STILL
        ovlByte = ovltext.GetOvlBytes()
        ' The four labels use two X constants and two Y constants: MONITOR and STILL share the
        ' MONITOROVERLAY_X column, ALL and MPEG share MPEGSNAPOVERLAY_X, and the _YS rows hold the
        ' single-region labels.
        i = SN_OverlayText(MONITOROVERLAY_X, MONITOROVERLAY_YS, ovlByte(0), regionnum, m_iBoard)

        ovltext.SetText("MPEG")          ' MPEG region blue on blueblack
        ovltext.SetTxtcolor(RGB(0, 0, 255))
        ovltext.SetBackcolor(RGB(0, 0, 1))
        regionnum = MID2246_REGION_MPEG
        ovlByte = ovltext.GetOvlBytes()
        i = SN_OverlayText(MPEGSNAPOVERLAY_X, MPEGSNAPOVERLAY_YS, ovlByte(0), regionnum, m_iBoard)

        i = SN_UpdateOverlay(m_iBoard)
    End Sub
    ''' <summary>
    ''' Works as a toggle: if the demo thread is running it is aborted, joined and the handler
    ''' returns; otherwise a new thread is started. An exception while checking the old thread, such
    ''' as when m_pDemo2Thread is Nothing, is swallowed so the start still happens.
    ''' </summary>
    Private Sub OvlTest2Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OvlTest2Btn.Click
        Try
            If m_pDemo2Thread.IsAlive Then
                m_pDemo2Thread.Abort()
                m_pDemo2Thread.Join()
                Return

            End If
        Catch ex As Exception
        End Try
        m_pDemo2Thread = New Thread(AddressOf ThreadOvlDemo)
        ' A background thread does not keep the process alive, so closing the app does not wait
        ' for the endless loop in ThreadOvlDemo.
        m_pDemo2Thread.IsBackground = True
        m_pDemo2Thread.Start()
    End Sub

    ''' <summary>
    ''' Returns the string as UTF-8 plus one trailing zero byte, the same layout OvlImageBtn_Click
    ''' builds inline; "X.bmp" gives 5 bytes and a zero, indices 0 to 5.
    ''' </summary>
    Private Function Unicode_to_UTF8(ByVal sIn As String) As Byte()
        Dim tblen As Integer
        Dim utf8 As System.Text.UTF8Encoding = New System.Text.UTF8Encoding()
        Dim tbUtf8() As Byte

        tblen = utf8.GetByteCount(sIn.ToCharArray, 0, sIn.Length)
        ReDim tbUtf8(tblen)
        utf8.GetBytes(sIn, 0, sIn.Length, tbUtf8, 0)
        tbUtf8(tblen) = 0
        Return tbUtf8
    End Function

#End Region

#Region "Onscreen Display Demo (overlay) thread"
    'This function bounces images and text lines around on the screen
    'The coordinates used may look a bit odd but at high screen resolutions the
    'PC screen is effectively squished down to a 720x480 video output giving the
    'jagged lines seen if not using screen coordinates from 0 to 799 for Horiz. pos and 0-479 for vert. pos
    '
    'There is a better way to do this - 
    '
    'Rather than sending 2 image filenames and 2 text/background parameters all the time, send those just once at 
    'the start, then create variables at the start inside the function below, draw the initial location of the
    'images and the text, then just pass the variable and it's new location to the update functions - this will
    'always result in slightly less data being sent to the board, resulting in slightly quicker screen updates.

    Public Sub ThreadOvlDemo()
        ' Runs on m_pDemo2Thread: checks that five bitmaps exist, draws the initial images and
        ' labels, then loops forever, moving images and rewriting position labels once per
        ' detected frame sync. It ends only through ThreadAbortException, which is caught and
        ' reset so the thread returns normally.
        Dim Vsync As Integer
        Dim i As Integer
        Dim pos1x As Integer, pos1y As Integer
        Dim pos2x As Integer, pos2y As Integer
        Dim pos3x As Integer, pos3y As Integer
        Dim pos4x As Integer, pos4y As Integer
        Dim pos5x As Integer, pos5y As Integer

        Dim fontFile As String
        Dim file1 As String
        Dim file2 As String
        Dim filec As String
        Dim fileo As String
        Dim filet As String

        Dim s1() As Byte
        Dim s2() As Byte
        Dim sc() As Byte
        Dim so() As Byte
        Dim st() As Byte

        Dim rand As New Random
        Dim delta1 As Integer
        Dim delta2 As Integer
        Dim deltax3 As Integer
        Dim deltay3 As Integer
        Dim deltax4 As Integer
        Dim deltay4 As Integer
        Dim deltax5 As Integer
        Dim deltay5 As Integer
        Dim regionsnap As Integer = MID2246_REGION_MONITOR Or MID2246_REGION_STILL Or MID2246_REGION_MPEG
        Dim ovlText As overlay_text_t = New overlay_text_t

        ' These are relative names, so File.Exists looks for them in the process's current
        ' directory.
        file1 = "CrossHairSml.bmp"
        file2 = "logo.bmp"
        filec = "X.bmp"
        fileo = "O.bmp"
        filet = "T.bmp"


        '------------ Set up up a couple of movement speed/direction settings -------
        pos1x = 20
        pos1y = 5
        pos2x = 302
        pos2y = 2
        ' Images 1 and 2 move diagonally by one delta each frame and bounce only on X, so Y stays
        ' tied to X: image 1 always has Y = X - 15 and image 2 has Y = X - 300.
        delta1 = 1
        delta2 = 2

        pos3x = 400
        pos3y = 100
        ' Images 3, 4 and 5 have separate X and Y speeds, which get a new random size at each
        ' wall.
        deltax3 = 3
        deltay3 = -5

        pos4x = 600
        pos4y = 400
        deltax4 = -1
        deltay4 = 2

        pos5x = 350
        pos5y = 5
        deltax5 = 2
        deltay5 = -1

        ' Only the first missing file is reported, with its name as the caption, and if any file
        ' is missing the thread ends without drawing anything.
        If Not File.Exists(file1) Then
            MessageBox.Show("Can't find file", file1, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf Not File.Exists(file2) Then
            MessageBox.Show("Can't find file", file2, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf Not File.Exists(filec) Then
            MessageBox.Show("Can't find file", filec, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf Not File.Exists(fileo) Then
            MessageBox.Show("Can't find file", fileo, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf Not File.Exists(filet) Then
            MessageBox.Show("Can't find file", filet, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' After this clear the loop treats the two images drawn next as slots 0 and 1 and the
            ' two labels as slots 2 and 3, so the order of those four calls matters.
            SN_ClearOverlay(m_iBoard)
            s1 = Unicode_to_UTF8(file1)
            s2 = Unicode_to_UTF8(file2)
            sc = Unicode_to_UTF8(filec)
            so = Unicode_to_UTF8(fileo)
            st = Unicode_to_UTF8(filet)


            SN_OverlayImage(pos1x, pos1y, s1(0), regionsnap, m_iBoard)
            SN_OverlayImage(pos2x, pos2y, s2(0), regionsnap, m_iBoard)

            fontFile = Environment.GetEnvironmentVariable("windir")
            fontFile = fontFile & "\fonts\arial.ttf"

            ovlText.SetFontFile(fontFile)
            ovlText.SetFontsize(12)
            ovlText.SetTxtcolor(RGB(0, 255, 0))            'Green on black text
            ovlText.SetBackcolor(RGB(0, 0, 1))

            ovlText.SetText("Image 1 " & pos1x.ToString & ", " & pos1y.ToString)
            ' These labels show the starting positions; the loop rewrites them each frame in the
            ' same text format.
            SN_OverlayText(20, 25, ovlText.GetOvlBytes()(0), regionsnap, m_iBoard)
            ovlText.SetText("Image 2 " & pos2x.ToString & ", " & pos2y.ToString)
            SN_OverlayText(500, 25, ovlText.GetOvlBytes()(0), regionsnap, m_iBoard)

            ' Slots 4, 5 and 7 are the ones SN_MoveOverlay moves in the loop, and slot 6 holds the
            ' label that follows the O image.
            SN_OverlayImageIdx(4, pos3x, pos3y, sc(0), regionsnap, m_iBoard)       '"X.bmp"
            SN_OverlayImageIdx(7, pos5x, pos5y, st(0), regionsnap, m_iBoard)       '"T.bmp"
            SN_OverlayImageIdx(5, pos4x, pos4y, so(0), regionsnap, m_iBoard)       '"O.bmp"

            ovlText.SetText(pos4x.ToString & ", " & pos4y.ToString)
            SN_OverlayTextIdx(6, pos4x, pos4y + 10, ovlText.GetOvlBytes()(0), regionsnap, m_iBoard)

            ' One update follows all the initial calls, so the first set of overlays is pushed
            ' together.
            i = SN_UpdateOverlay(m_iBoard)

            Try

                Do While True
                    ' The sleep yields the CPU before the frame sync polling starts.
                    Thread.Sleep(17)

                    ' The first SN_GetFrameSync result is thrown away by resetting Vsync to 0, and
                    ' the inner loop polls until a call reports nonzero, so each pass moves the
                    ' overlays at most once per reported sync.
                    SN_GetFrameSync(Vsync, m_iBoard)
                    Vsync = 0
                    Do While Vsync = 0
                        SN_GetFrameSync(Vsync, m_iBoard)
                    Loop

                    pos1x = pos1x + delta1
                    pos1y = pos1y + delta1

                    ' The bounce only flips the sign and does not clamp, so X goes one step past a
                    ' limit before turning: image 1 at delta 1 reaches 221, then comes back down
                    ' to 19 before turning again.
                    If pos1x < 20 Or pos1x > 220 Then
                        delta1 = delta1 * -1
                    End If
                    pos2x = pos2x + delta2
                    pos2y = pos2y + delta2
                    ' Image 2 at delta 2 runs 302, 304 up to 502, turns, and on the way back
                    ' reaches 300 before flipping, since 300 is below 302.
                    If pos2x < 302 Or pos2x > 500 Then
                        delta2 = delta2 * -1
                    End If
                    pos3x = pos3x + deltax3
                    pos3y = pos3y + deltay3
                    ' Images 3 to 5 are clamped to their bounds and given a fresh speed away from
                    ' the wall; rand.Next(0, 9) returns 0 to 8, so the new speed is 1 to 9.
                    If pos3x < 1 Then
                        pos3x = 1
                        deltax3 = rand.Next(0, 9) + 1
                    End If
                    If pos3x > 710 Then
                        pos3x = 710
                        deltax3 = (-(rand.Next(0, 9) + 1))
                    End If
                    If pos3y < 1 Then
                        pos3y = 1
                        deltay3 = rand.Next(0, 9) + 1
                    End If
                    If pos3y > 469 Then
                        pos3y = 469
                        deltay3 = (-(rand.Next(0, 9) + 1))
                    End If

                    Dim prev4x As Integer = pos4x
                    Dim prev4y As Integer = pos4y

                    pos4x = pos4x + deltax4
                    pos4y = pos4y + deltay4
                    If pos4x < 1 Then
                        pos4x = 1
                        deltax4 = rand.Next(0, 9) + 1
                    End If
                    ' Image 4 has tighter limits, 650 and 445, than image 3's 710 and 469; its
                    ' label sits at pos4y + 10, so at the bottom limit the label is at Y 455.
                    If pos4x > 650 Then
                        pos4x = 650
                        deltax4 = (-(rand.Next(0, 9) + 1))
                    End If
                    If pos4y < 1 Then
                        pos4y = 1
                        deltay4 = rand.Next(0, 9) + 1
                    End If
                    If pos4y > 445 Then
                        pos4y = 445
                        deltay4 = (-(rand.Next(0, 9) + 1))
                    End If

                    pos5x = pos5x + deltax5
                    pos5y = pos5y + deltay5
                    If pos5x < 1 Then
                        pos5x = 1
                        deltax5 = rand.Next(0, 9) + 1
                    End If
                    If pos5x > 707 Then
                        pos5x = 707
                        deltax5 = (-(rand.Next(0, 9) + 1))
                    End If
                    If pos5y < 1 Then
                        pos5y = 1
                        deltay5 = rand.Next(0, 9) + 1
                    End If
                    If pos5y > 469 Then
                        pos5y = 469
                        deltay5 = (-(rand.Next(0, 9) + 1))
                    End If

                    ' Slots 0, 1, 4, 5 and 7 hold images whose content never changes, so they are
                    ' only repositioned.
                    SN_MoveOverlay(0, pos1x, pos1y, m_iBoard)
                    SN_MoveOverlay(1, pos2x, pos2y, m_iBoard)
                    SN_MoveOverlay(4, pos3x, pos3y, m_iBoard)
                    SN_MoveOverlay(5, pos4x, pos4y, m_iBoard)

                    ' The label text changes with the position, so it is rebuilt and resent every
                    ' frame rather than moved. It is offset 10 pixels downward from the O image.
                    ovlText.SetText(pos4x.ToString & ", " & pos4y.ToString)
                    SN_OverlayTextIdx(6, pos4x, pos4y + 10, ovlText.GetOvlBytes()(0), regionsnap, m_iBoard)

                    SN_MoveOverlay(7, pos5x, pos5y, m_iBoard)

                    ovlText.SetText("Image 1 " & pos1x.ToString & ", " & pos1y.ToString)
                    ' Labels 2 and 3 keep fixed positions, 20,25 and 500,25, but their text
                    ' changes, so they are resent into the same slots each frame and no new
                    ' overlays are added.
                    SN_OverlayTextIdx(2, 20, 25, ovlText.GetOvlBytes()(0), regionsnap, m_iBoard)
                    ovlText.SetText("Image 2 " & pos2x.ToString & ", " & pos2y.ToString)
                    SN_OverlayTextIdx(3, 500, 25, ovlText.GetOvlBytes()(0), regionsnap, m_iBoard)


                    ' One SN_UpdateOverlay per pass comes after all moves and label changes of
                    ' that pass.
                    SN_UpdateOverlay(m_iBoard)

                Loop
            Catch e As System.Threading.ThreadAbortException
                ' ResetAbort stops the runtime from raising ThreadAbortException again at the end
                ' of the Catch, so the thread leaves the Try and returns; the Join calls in the
                ' clear and test handlers wait for this.
                Thread.ResetAbort()
            End Try

        End If
    End Sub
#End Region

#Region "Enumerate Video and Audio inputs, also output devices"
    ''' <summary>
    ''' Fills the list with one line per source, built from two parallel integer arrays: regsrcnum
    ''' holds the signal state and regsrcval the video system.
    ''' </summary>
    Private Sub EnumInputsBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnumInputsBtn.Click
        Dim i As Integer
        Dim listitem As String
        ' The name table and the loop cover indices 0 to 9, so MID2246_SOURCE_NUM must be at least
        ' 10 for them to stay in range.
        Dim regsrcnum(MID2246_SOURCE_NUM - 1) As Integer
        Dim srctype As String
        Dim regsrcval(MID2246_SOURCE_NUM - 1) As Integer
        Dim regsrcname(MID2246_SOURCE_NUM - 1) As String

        regsrcname(0) = "Comp0 "
        regsrcname(1) = "Comp1 "
        regsrcname(2) = "SVid0  "
        regsrcname(3) = "SVid1  "
        regsrcname(4) = "DV "
        regsrcname(5) = "SDI "
        regsrcname(6) = "HDSDI "
        regsrcname(7) = "HDSDI2"
        regsrcname(8) = "H720P "
        regsrcname(9) = "H720P2"

        InputList.Items.Clear()
        InputList.Items.Add("Enumerating...")
        ' The enumeration call runs on the UI thread, so Update forces the "Enumerating..." line
        ' to paint before the handler blocks.
        InputList.Update()
        ' The first element of each array is passed, which gives the call the start of each
        ' contiguous array to fill; on any other result, "Enumerating..." stays in the list.
        If SN_EnumerateInputs(regsrcnum(0), regsrcval(0), m_iBoard) = MID2246_SUCCESS Then
            InputList.Items.Clear()
            For i = 0 To 9
                If regsrcval(i) = MID2246_VIDSYS_NTSC Then
                    srctype = "NTSC"
                ElseIf regsrcval(i) = MID2246_VIDSYS_PAL Then
                    srctype = "PAL"
                Else
                    srctype = "UNKNOWN"
                End If
                ' A source whose code is not SN_SIGNAL_GOOD is listed as Disc without a video
                ' system; a locked NTSC input at index 0 gives "Comp0 ", a tab, then ": Locked,
                ' NTSC".
                If regsrcnum(i) = SN_SIGNAL_GOOD Then
                    listitem = String.Format("{0}{1}: {2}, {3}", regsrcname(i), ControlChars.Tab, "Locked", srctype)
                Else
                    listitem = String.Format("{0}{1}: {2}", regsrcname(i), ControlChars.Tab, "Disc")
                End If
                InputList.Items.Add(listitem)
            Next
            InputList.Update()
        End If
    End Sub
#End Region

#Region "Configure video outputs - Monitor and TV outputs and DVI card if fitted"
    ''' <summary>
    ''' Changing the DVI output resets the four shared clip fields to 0 before SN_SetDvi, so any
    ''' clip stored by ClipDVIBtn_Click is dropped.
    ''' </summary>
    Private Sub SelDVIOut_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelDVIOut.SelectedIndexChanged
        Dim enable As Integer

        Dim index As Integer
        index = SelDVIOut.SelectedIndex
        ' CheckState converts to 0 for Unchecked, 1 for Checked and 2 for Indeterminate, and that
        ' number is sent as the enable value.
        enable = CheckOutDVITest.CheckState

        m_DviClipL = 0
        m_DviClipT = 0
        m_DviClipR = 0
        m_DviClipB = 0
        SN_SetDvi(index, enable, m_DviClipL, m_DviClipT, m_DviClipR, m_DviClipB, m_iBoard)

    End Sub

    ''' <summary>
    ''' Sends the same call as a change of DVI output, also zeroing the clip values; SelectedIndex
    ''' is -1 when no output is chosen and is passed as it is.
    ''' </summary>
    Private Sub CheckOutDVITest_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckOutDVITest.CheckedChanged
        Dim enable As Integer

        Dim index As Integer
        index = SelDVIOut.SelectedIndex
        enable = CheckOutDVITest.CheckState

        m_DviClipL = 0
        m_DviClipT = 0
        m_DviClipR = 0
        m_DviClipB = 0
        SN_SetDvi(index, enable, m_DviClipL, m_DviClipT, m_DviClipR, m_DviClipB, m_iBoard)

    End Sub
#End Region

#Region "Set Video Brightness, Contrast, Saturation, Hue"
    Private Sub SliderBright_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles SliderBright.Scroll
        Dim level As Integer

        ' The value sent is whatever the slider's Minimum and Maximum allow, and the label echoes
        ' the same number.
        level = SliderBright.Value
        SN_SetLevels(MID2246_LEVEL_BRIGHTNESS, level, m_iBoard)
        BrightNumLbl.Text = level.ToString("d")
    End Sub

    Private Sub SliderContrast_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles SliderContrast.Scroll
        Dim level As Integer

        ' Same pattern as brightness, with MID2246_LEVEL_CONTRAST.
        level = SliderContrast.Value
        SN_SetLevels(MID2246_LEVEL_CONTRAST, level, m_iBoard)
        ContrastNumLbl.Text = level.ToString("d")
    End Sub

    Private Sub SliderSat_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles SliderSat.Scroll
        Dim level As Integer

        ' Same pattern, with MID2246_LEVEL_SATURATION.
        level = SliderSat.Value
        SN_SetLevels(MID2246_LEVEL_SATURATION, level, m_iBoard)
        SatNumLbl.Text = level.ToString("d")
    End Sub
    Private Sub SliderHue_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles SliderHue.Scroll
        Dim level As Integer

        ' Same pattern, with MID2246_LEVEL_HUE.
        level = SliderHue.Value
        SN_SetLevels(MID2246_LEVEL_HUE, level, m_iBoard)
        HueNumLbl.Text = level.ToString("d")
    End Sub
#End Region

#Region "Set audio input options"

    ''' <summary>
    ''' This runs on Click, so only the button the user chooses sends its input.
    ''' </summary>
    Private Sub RadioLineIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioLineIn.Click
        Dim micBoost As Integer = 0   ' No mic boost on line input

        SN_SetAudioInput(MID2246_AUDIO_LINE, micBoost, m_iBoard)
    End Sub

    Private Sub RadioMicIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioMicIn.Click
        Dim micBoost As Integer = 0   ' No mic boost

        SN_SetAudioInput(MID2246_AUDIO_MIC, micBoost, m_iBoard)
    End Sub

    Private Sub RadioMicWithBoost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioMicWithBoost.Click
        ' The two mic buttons both select MID2246_AUDIO_MIC and differ only in the boost value, 0
        ' or 1.
        Dim micBoost As Integer = 1   ' Mic Boost

        SN_SetAudioInput(MID2246_AUDIO_MIC, micBoost, m_iBoard)
    End Sub

#End Region

#Region "Set video position, cropping and aspect ratio"
    ''' <summary>
    ''' Reads position, size and four clip values from text boxes, passing 0 as ParseInt's second
    ''' argument for each, and sends all eight in one call.
    ''' </summary>
    Private Sub SetVidPosBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetVidPosBtn.Click
        Dim clipl As Integer
        Dim clipt As Integer
        Dim clipr As Integer
        Dim clipb As Integer
        Dim posx As Integer
        Dim posy As Integer
        Dim posw As Integer
        Dim posh As Integer

        posx = ParseInt(VidPosX, 0)
        posy = ParseInt(VidPosY, 0)
        posw = ParseInt(VidPosW, 0)
        posh = ParseInt(VidPosH, 0)

        clipl = ParseInt(VidClipL, 0)
        clipt = ParseInt(VidClipT, 0)
        clipr = ParseInt(VidClipR, 0)
        clipb = ParseInt(VidClipB, 0)

        SN_SetVideoPosition(posx, posy, posw, posh, clipl, clipt, clipr, clipb, m_iBoard)
    End Sub

    ''' <summary>
    ''' Uses the same four clip boxes as SetVidPosBtn_Click and ClipDVIBtn_Click, so one set of
    ''' values can go to the video window, the MPEG crop or the DVI output.
    ''' </summary>
    Private Sub ClipMPEGBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClipMPEGBtn.Click
        Dim clipl As Integer
        Dim clipt As Integer
        Dim clipr As Integer
        Dim clipb As Integer
        clipl = ParseInt(VidClipL, 0)
        clipt = ParseInt(VidClipT, 0)
        clipr = ParseInt(VidClipR, 0)
        clipb = ParseInt(VidClipB, 0)

        SN_SetMpegCrop(clipl, clipt, clipr, clipb, m_iBoard)
    End Sub

    ''' <summary>
    ''' Unlike the other two DVI handlers, this one stores the clip values in the shared m_DviClip
    ''' fields; a later change of DVI output or of the test checkbox overwrites them with zeros.
    ''' </summary>
    Private Sub ClipDVIBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClipDVIBtn.Click
        Dim enable As Integer
        Dim index As Integer
        index = SelDVIOut.SelectedIndex
        enable = CheckOutDVITest.CheckState

        m_DviClipL = ParseInt(VidClipL, 0)
        m_DviClipT = ParseInt(VidClipT, 0)
        m_DviClipR = ParseInt(VidClipR, 0)
        m_DviClipB = ParseInt(VidClipB, 0)
        SN_SetDvi(index, enable, m_DviClipL, m_DviClipT, m_DviClipR, m_DviClipB, m_iBoard)
    End Sub
    Private Sub SwapWindBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SwapWindBtn.Click
        ' A Static local keeps its value between clicks for each form instance; it starts at 0, so
        ' the first click switches to m_vidWin2.
        Static winNum As Integer = 0

        If winNum = 0 Then

            ' The new window is shown and passed to SN_UpdateClippingWindow before the old one is
            ' hidden.
            m_vidWin2.Show()
            SN_UpdateClippingWindow(m_vidWin2.Handle, m_iBoard)
            m_vidWin.Hide()
            winNum = 1
        Else
            m_vidWin.Show()
            SN_UpdateClippingWindow(m_vidWin.Handle, m_iBoard)
            m_vidWin2.Hide()
            winNum = 0
        End If
    End Sub
    Private Sub AspectRatioBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AspectRatioBtn.Click
        ' The current value is sent before it is flipped, so the first click sends
        ' MID2246_ASPECT_NONE and the next sends MID2246_ASPECT_CONST.
        Static aspectRatio As Integer = MID2246_ASPECT_NONE

        SN_SetAspectRatio(aspectRatio, m_iBoard)
        If aspectRatio = MID2246_ASPECT_NONE Then
            aspectRatio = MID2246_ASPECT_CONST

        Else
            aspectRatio = MID2246_ASPECT_NONE
        End If
    End Sub
#End Region

#Region "Check video input has a SYNC signal"
    Private Sub GetVidLockBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetVidLockBtn.Click
        Dim i As Integer
        ' Any result other than SN_SIGNAL_GOOD, an error code included, is reported as no video.
        i = SN_GetVidStatus(m_iBoard)
        If i = SN_SIGNAL_GOOD Then
            MessageBox.Show("Video Locked")
        Else
            MessageBox.Show("No Video Input")
        End If
    End Sub
#End Region
#Region "Analog and digital input detection"
    Private Sub DetectVidBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DetectVidBtn.Click
        Dim chanIdx As Integer
        ' The selected channel index is passed as it is, and any nonzero result counts as valid.
        chanIdx = Channel.SelectedIndex
        If SN_IsValidVid(chanIdx, m_iBoard) <> 0 Then
            MessageBox.Show("Valid Composite or S-Video detected.", "Valid Video", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("No Composite or S-Video signals found.", "Valid Video", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub DetectSdiBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DetectSdiBtn.Click
        Dim chanIdx As Integer
        ' SelectedIndex is -1 when no channel is chosen, and MID2246_SOURCE_SDI is still added to it.
        chanIdx = Channel.SelectedIndex + MID2246_SOURCE_SDI
        ' For example, the second channel, index 1, is checked as MID2246_SOURCE_SDI + 1.
        If SN_IsValidSdi(chanIdx, m_iBoard) <> 0 Then
            MessageBox.Show("Valid SD or HD-SDI signal detected.", "Valid Video", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("No SDI signals found.", "Valid Video", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub Detect1394Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detect1394Btn.Click
        ' The DV check takes no channel, only the board, and treats any nonzero result as a
        ' signal.
        If SN_IsValidDv(m_iBoard) <> 0 Then
            MessageBox.Show("Valid DV (1394/Firewire) signal detected.", "Valid Video", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("No (1394/Firewire) signal found.", "Valid Video", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
#End Region

#Region "Mute audio or hide video display"

    Private Sub MuteAudio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MuteAudio.CheckedChanged
        ' m_bMute and m_bVidRender keep the last checkbox state on the form as well as sending it
        ' to the board.
        m_bMute = MuteAudio.Checked
        SN_SetMute(m_bMute, m_iBoard)
    End Sub

    Private Sub DisplayVideo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisplayVideo.CheckedChanged
        m_bVidRender = DisplayVideo.Checked
        SN_SetRenderVideo(m_bVidRender, m_iBoard)
    End Sub

#End Region

#Region "Set record mode"

    ''' <summary>
    ''' Runs on Enter, when the button gains focus. The record mode values used here are
    ''' MID2246_REC_MUX for audio and video, MID2246_REC_VES for video only and
    ''' MID2246_REC_AUDIOWAVE for audio only.
    ''' </summary>
    Private Sub VideoOnlyRadio_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VideoOnlyRadio.Enter
        SN_SetRecordMode(MID2246_REC_VES, m_iBoard)
    End Sub

    Private Sub AudioOnlyRadio_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AudioOnlyRadio.Enter
        ' Enter fires whenever focus arrives, so focusing a button again, even one already chosen,
        ' sends its mode again.
        SN_SetRecordMode(MID2246_REC_AUDIOWAVE, m_iBoard)
    End Sub

    Private Sub AudioVideoRadio_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AudioVideoRadio.Enter
        SN_SetRecordMode(MID2246_REC_MUX, m_iBoard)
    End Sub

#End Region

#Region "Set recorded file options and select files"

    ''' <summary>
    ''' One text box serves both names: whichever radio is checked when focus leaves decides which
    ''' field gets the text.
    ''' </summary>
    Private Sub FileName_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileName.Leave
        If VidNameRadio.Checked Then
            m_sFilenameVid = FileName.Text
        Else
            m_sFilenameSnap = FileName.Text
        End If
    End Sub

    Private Sub VidNameRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VidNameRadio.CheckedChanged
        ' Clicking a radio takes focus off the box first, so FileName_Leave saves the text under
        ' the old choice before this loads the stored name for the new one.
        If VidNameRadio.Checked Then
            FileName.Text = m_sFilenameVid
        End If
    End Sub

    Private Sub SnapshotRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SnapshotRadio.CheckedChanged
        If SnapshotRadio.Checked Then
            FileName.Text = m_sFilenameSnap
        End If
    End Sub

    Private Sub SelectFileBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectFileBtn.Click
        Dim fileopen As OpenFileDialog
        fileopen = New OpenFileDialog()

        fileopen.InitialDirectory = "c:\"
        ' FilterIndex is 1-based: 2 selects the video filter when the video name is being edited,
        ' 1 the image filter otherwise.
        fileopen.Filter = "Image files (*.bmp,*.jpg)|*.bmp;*.jpg|Video files (*.mpg;*.avi)|*.mpg;*.avi|All files (*.*)|*.*"

        If VidNameRadio.Checked Then
            fileopen.FilterIndex = 2
        Else
            fileopen.FilterIndex = 1
        End If
        fileopen.RestoreDirectory = True
        ' With CheckFileExists set, the dialog only returns names of files that exist.
        fileopen.CheckFileExists = True

        If fileopen.ShowDialog() = DialogResult.OK Then
            If VidNameRadio.Checked Then
                m_sFilenameVid = fileopen.FileName
                FileName.Text = m_sFilenameVid
            Else
                m_sFilenameSnap = fileopen.FileName
                FileName.Text = m_sFilenameSnap
            End If
        End If

    End Sub

    Private Sub DeleteFileBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteFileBtn.Click
        Dim delName As String
        If VidNameRadio.Checked Then
            ' The name comes from the stored field, not from the text box, so text typed but not
            ' yet left by focus is not used.
            delName = m_sFilenameVid
        Else
            delName = m_sFilenameSnap
        End If
        Try
            ' File.Delete does not throw for a missing file in an existing folder, so the message
            ' appears only for failures such as a file still in use or an invalid name.
            File.Delete(delName)
        Catch ex As Exception
            MessageBox.Show("File not released", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Show and stop showing images or video on screen"

    Private Sub ShowPicDuration_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowPicDuration.Leave

        ' Read when focus leaves the box; StartShowPicBtn_Click uses whatever value was stored
        ' last.
        m_iDisplayTime = ParseInt(sender, 4)    'Default to a 4 second image display time.

    End Sub

    Private Sub StartShowPicBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartShowPicBtn.Click
        m_vidWin2.Hide()
        m_vidWin.Show()
        ' The first video window is made visible and the second hidden before the snapshot named
        ' in m_sFilenameSnap is shown for m_iDisplayTime.
        SN_DisplaySnapshotW(m_sFilenameSnap, m_iDisplayTime, m_iBoard)
    End Sub

    Private Sub StopShowPicBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopShowPicBtn.Click
        SN_StopDisplaySnapshot(m_iBoard)
    End Sub
#End Region

#Region "Start playing videos, stop, pause, slow, fast play and jumping to different point in recording"
    Private Sub StartPlayVidBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartPlayVidBtn.Click
        m_vidWin2.Show()
        m_vidWin.Show()

        'This sets message WM_PLAYEVENT to be passed to your form whenever the file player stops
        'SN_PLAY_ENDED or repeats a file SN_PLAY_RESTART

        SN_SetNotifyDuringFilePlay(Me.Handle, WM_PLAYEVENT, m_iBoard)
        ' The file name comes from m_sFilenameVid, and the rate is set again right after playback
        ' starts, so a speed chosen earlier carries into the new play.
        SN_PlaybackVideoW(m_sFilenameVid, m_iBoard)
        SN_PlaybackSetRate(m_dPlaybackRate, m_iBoard)
        ' The timer keeps the position slider in step with playback until StopPlayVidBtn_Click
        ' stops it.
        PlayFileSliderUpdateTimer.Interval = 250    ' We want to check it every 250 mS
        PlayFileSliderUpdateTimer.Start()
    End Sub

    Private Sub StopPlayVidBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopPlayVidBtn.Click
        SN_StopPlayback(m_iBoard)
        PlayFileSliderUpdateTimer.Stop()
        m_vidWin.Hide()
        ' Stopping also resets the speed to 1.0, so the next play starts at normal rate.
        m_dPlaybackRate = 1.0
        SN_PlaybackSetRate(m_dPlaybackRate, m_iBoard)
        ' The custom format copies the leading x as it is, so 1.0 shows as x1.0, the same text the
        ' slow and fast handlers build with String.Format.
        PlaySpeedLbl.Text = m_dPlaybackRate.ToString("x0.0")
    End Sub

    Private Sub PausePlayVidBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PausePlayVidBtn.Click
        Dim playing_pos As Integer
        ' End if nothing being played
        playing_pos = SN_PlaybackGetSeekPosition(SN_POSNPERCENT, m_iBoard)
        ' A negative position returns before the slider or the pause state is touched.
        If playing_pos < 0 Then Return
        PlayFileSlider.Value = playing_pos
        PlayFileSlider.Update()
        ' m_bPaused is compared with 0 rather than with SN_PAUSE_ON, so the toggle depends on
        ' SN_PAUSE_OFF being 0.
        If m_bPaused <> 0 Then
            SN_PausePlayback(SN_PAUSE_OFF, m_iBoard)
            m_bPaused = SN_PAUSE_OFF

        Else
            SN_PausePlayback(SN_PAUSE_ON, m_iBoard)
            m_bPaused = SN_PAUSE_ON

        End If
    End Sub

    Private Sub SlowPlayVidBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SlowPlayVidBtn.Click
        ' Each click halves the rate with no lower limit: three clicks from 1.0 give 0.125, which
        ' the one-decimal format shows as x0.1.
        m_dPlaybackRate = 0.5 * m_dPlaybackRate
        SN_PlaybackSetRate(m_dPlaybackRate, m_iBoard)
        Dim s As String = String.Format("x{0:0.0}", m_dPlaybackRate)
        PlaySpeedLbl.Text = s
    End Sub

    Private Sub FfwdPlayVidBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FfwdPlayVidBtn.Click
        ' Doubling has no upper limit and also undoes one slow click, taking 0.5 back to 1.0.
        m_dPlaybackRate = 2.0 * m_dPlaybackRate
        SN_PlaybackSetRate(m_dPlaybackRate, m_iBoard)
        Dim s As String = String.Format("x{0:0.0}", m_dPlaybackRate)
        PlaySpeedLbl.Text = s
    End Sub

    Private Sub PlayFileSlider_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlayFileSlider.Scroll
        Dim slider_pos As Integer
        slider_pos = PlayFileSlider.Value
        ' The next command will remove the "file ended" message if playing has ended, so it can also be used
        ' with the "Play again from start" button if the file has ended.
        SN_PlaybackSetSeekPosition(slider_pos, SN_POSNPERCENT, m_iBoard)
    End Sub
    Private Sub PlayFileSliderUpdateTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlayFileSliderUpdateTimer.Tick
        Dim playing_pos As Integer
        ' Assigning Value from code does not raise Scroll, which fires only for mouse or keyboard
        ' moves, so this update does not seek; a negative position leaves the slider as it is.
        playing_pos = SN_PlaybackGetSeekPosition(SN_POSNPERCENT, m_iBoard)
        If playing_pos < 0 Then
        Else
            PlayFileSlider.Value = playing_pos
            PlayFileSlider.Update()
        End If
    End Sub

#End Region

#Region "GPIO interface functions"
    Private Sub GPIOOutVal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles GPIOOutVal.Leave
        ' Read when focus leaves the box; GPIOSetOutBtn_Click sends whatever value was stored
        ' last.
        m_GPOutData = ParseInt(sender, 0)
    End Sub
    Private Sub GPIOSetOutBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GPIOSetOutBtn.Click
        SN_SetGPOutput(m_GPOutData, m_iBoard)
    End Sub
#End Region
End Class
