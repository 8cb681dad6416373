' Captions: text, images, colours, the list, the fixed labels and the moving demo.
Public Class OverlayTests
    ''' <summary>
    ''' Holds one overlay slot as the driver reports it: its kind, region, group, position and text
    ''' or file name.
    ''' </summary>
    Private Class Slot
        Public Kind, Region, Group, X, Y As Integer
        Public Value As String
    End Class

    Private Shared Function Overlay(index As Integer) As Slot
        Dim s As New Slot
        Dim value As IntPtr
        ' The outputs come back through ByRef arguments, and value is a pointer to a native ANSI
        ' string; the last argument selects board 0, as in the board tests.
        Demo.SN_GetOverlayIdx(index, s.Kind, s.Region, s.Group, s.X, s.Y, value, 0)
        s.Value = Runtime.InteropServices.Marshal.PtrToStringAnsi(value)
        Return s
    End Function

    <Fact>
    Public Sub TextAndImageCaptionsAreListedAndCleared()
        Using h As New Harness()
            Dim f = h.Form
            f.OvlTextLine1.Text = "Hello"
            f.OvlTextLine2.Text = "World"
            f.OvlLine2Chk.Checked = True
            ' OvlLine2Chk adds the second line, so the caption text is "Hello", a line feed and
            ' "World".
            f.OvlTextBtn.PerformClick()
            h.CopyArt()
            ' FileAnswer is what the file dialog returns, here the logo bitmap that CopyArt placed
            ' in the folder.
            h.FileAnswer = Path.Combine(h.Folder, "logo.bmp")
            f.OvlImageBtn.PerformClick()
            f.OvlListBtn.PerformClick()
            Dim list = h.NextBox()
            ' In both entries the printed group equals the length of the value: "Hello", a line
            ' feed and "World" give 5 + 1 + 5 = 11 characters.
            Assert.StartsWith("List of overlays: Overlay 0 - Text   at 0100,0100  Region 3 Group 11 Value ""Hello" & vbLf & "World""", list)
            Assert.Contains("Overlay 1 - Image  at 0100,0100  Region 3 Group " & h.FileAnswer.Length & " Value """ & h.FileAnswer & """", list)
            ' Slot 2 was never filled, so it is listed as empty.
            Assert.Contains("Overlay 2 - Empty", list)
            f.OvlClearBtn.PerformClick()
            ' Clearing must return both used slots to kind 0, and summing the two kinds checks
            ' both at once.
            Assert.Equal(0, Overlay(0).Kind + Overlay(1).Kind)
        End Using
    End Sub

    <Fact>
    Public Sub ColourDialogsSetTheCaptionColours()
        Using h As New Harness()
            h.ColorAnswer = Drawing.Color.FromArgb(255, 16, 32)
            h.Form.OvlTxtColorBtn.PerformClick()
            ' The colour from the dialog is kept as a VB RGB value, R + G*256 + B*65536.
            Assert.Equal(RGB(255, 16, 32), h.Field("m_txtColor"))
            ' Picking a back colour below must turn transparency off again.
            h.Form.OvlTransparentTxtBackChk.Checked = True
            h.ColorAnswer = Drawing.Color.FromArgb(200, 150, 3)
            h.Form.OvlTxtBackColorBtn.PerformClick()
            Assert.Equal(RGB(200, 150, 3), h.Field("m_backColor"))
            Assert.False(h.Form.OvlTransparentTxtBackChk.Checked)
            Dim caption As New Demo.overlay_text_t()
            caption.SetBackcolor(h.Field("m_backColor"))
            ' The back colour sits at offset &H208 of the caption bytes, lowest byte first, so
            ' RGB(200, 150, 3) appears as 200, 150, 3 and a zero high byte.
            Assert.Equal(New Byte() {200, 150, 3, 0}, caption.GetOvlBytes().Skip(&H208).Take(4))
        End Using
    End Sub

    <Fact>
    Public Sub FixedLabelsGoToTheirRegions()
        Using h As New Harness()
            h.Form.OvlTest1Btn.PerformClick()
            ' The first button fills slots 0 to 3, and the helper above reads each of them back.
            Dim slots = Enumerable.Range(0, 4).Select(Function(i) Overlay(i)).ToList()
            Assert.Equal({"ALL", "MONITOR", "STILL", "MPEG"}, slots.Select(Function(s) s.Value))
            ' Each label lands in its own region in the listed order, and no two labels share a
            ' position.
            Assert.Equal({7, 1, 4, 2}, slots.Select(Function(s) s.Region))
            Assert.Equal(4, slots.Select(Function(s) s.X & "," & s.Y).Distinct().Count())
        End Using
    End Sub

    <Fact>
    Public Sub FailedImageCaptionsAreReported()
        Using h As New Harness()
            h.CopyArt()
            h.FileAnswer = Path.Combine(h.Folder, "X.bmp")
            ' The chosen file is deleted when the dialog closes, so loading the image fails and
            ' produces the first error.
            h.DeleteAnswerOnClose = True
            h.Form.OvlImageBtn.PerformClick()
            Assert.Equal("Error: Out of caption memory or other error", h.NextBox())
            h.Form.OvlTest1Btn.PerformClick()
            ' After the four fixed labels, four more text captions fill slots 4 to 7.
            For i = 1 To 4
                h.Form.OvlTextBtn.PerformClick()
            Next
            h.DeleteAnswerOnClose = False
            h.FileAnswer = Path.Combine(h.Folder, "logo.bmp")
            ' With all eight slots holding text, a valid image is still refused with the same
            ' error, and every slot stays kind 1.
            h.Form.OvlImageBtn.PerformClick()
            Assert.Equal("Error: Out of caption memory or other error", h.NextBox())
            Assert.Equal(Enumerable.Repeat(1, 8), Enumerable.Range(0, 8).Select(Function(i) Overlay(i).Kind))
        End Using
    End Sub

    <Fact>
    Public Sub OverlayDemoMovesTheCaptionsUntilToggledOff()
        Using h As New Harness()
            h.CopyArt()
            h.Form.OvlTest2Btn.PerformClick()
            ' The demo moves the captions on its own thread, so the test waits until caption 0 has
            ' passed x = 30.
            Assert.True(h.WaitFor(Function() Overlay(0).X > 30))
            ' The demo fills slots 0 to 7 with two kinds of caption in this fixed pattern.
            Assert.Equal({2, 2, 1, 1, 2, 2, 1, 2}, Enumerable.Range(0, 8).Select(Function(i) Overlay(i).Kind))
            ' A second click toggles the demo off, so the position read next must stay the same
            ' through the 200 ms that follow.
            h.Form.OvlTest2Btn.PerformClick()
            Dim stopped = Overlay(0).X
            h.Pump(200)
            Assert.Equal(stopped, Overlay(0).X)
        End Using
    End Sub

    <Fact>
    Public Sub OverlayDemoNeedsItsBitmaps()
        Using h As New Harness()
            ' CopyArt is not called here, so the demo's bitmaps are not in the folder.
            h.Form.OvlTest2Btn.PerformClick()
            Assert.Equal("CrossHairSml.bmp: Can't find file", h.NextBox())
            Dim demoThread = CType(h.Field("m_pDemo2Thread"), Threading.Thread)
            ' The demo thread must end on its own after the missing-file message.
            Assert.True(h.WaitFor(Function() Not demoThread.IsAlive))
        End Using
    End Sub
End Class
