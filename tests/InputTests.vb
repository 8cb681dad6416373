' Input choice, video system, colour bars, lock, detection and enumeration.
Public Class InputTests
    <Fact>
    Public Sub SourceChangesTheBoardInput()
        ' Harness uses its default of one board, so board 0 is the one checked. SN_GetVidStatus
        ' reads 0 while the chosen input has no signal and 1 once it has one.
        Using h As New Harness()
            h.Form.Source.SelectedIndex = 1   ' Composite 1, unplugged
            Assert.Equal(0, Demo.SN_GetVidStatus(0))
            h.Form.Source.SelectedIndex = 5   ' SDI, live
            Assert.Equal(1, Demo.SN_GetVidStatus(0))
        End Using
    End Sub

    <Fact>
    Public Sub DvWithoutADvDeviceKeepsTheOldInput()
        Using h As New Harness()
            h.Form.Source.SelectedIndex = 1
            h.Form.Source.SelectedIndex = 4
            ' Index 4 is the DV input, and the board has no DV device. The form shows the error
            ' box, then restores the previous choice: both the combo text and m_input stay on
            ' Composite 1.
            Assert.StartsWith("Error: ERROR: Failed to select DV device.", h.NextBox())
            Assert.Equal("Composite 1", h.Form.Source.Text)
            Assert.Equal(1, h.Field("m_input"))
        End Using
    End Sub

    <Fact>
    Public Sub VideoSystemSetsTheFrameSize()
        Using h As New Harness()
            h.Form.SnapshotRadio.Checked = True
            h.Form.RadioPAL.PerformClick()
            ' Snapshot waits until the BMP is larger than its 54-byte header and the snap thread
            ' has ended, so the header height can be read safely.
            Dim shot = h.Snapshot("pal")
            Assert.Equal(576, BmpSize(shot).Height)
            h.Form.RadioNTSC.PerformClick()
            Assert.Equal(480, BmpSize(h.Snapshot("ntsc")).Height)
        End Using
    End Sub

    <Fact>
    Public Sub ColourBarsReplaceTheInput()
        Using h As New Harness()
            h.Form.Source.SelectedIndex = 1
            ' Colour bars make board 0 report a signal even though Composite 1 is unplugged.
            ' Turning them off returns the status to 0.
            h.Form.CheckColorbar.Checked = True
            Assert.Equal(1, Demo.SN_GetVidStatus(0))
            h.Form.SnapshotRadio.Checked = True
            ' At (150, 100) the snapshot holds an opaque pixel with red 255, green 255 and blue 0.
            Assert.Equal(Drawing.Color.FromArgb(255, 255, 255, 0), PixelAt(h.Snapshot("bars"), 150, 100))
            h.Form.CheckColorbar.Checked = False
            Assert.Equal(0, Demo.SN_GetVidStatus(0))
        End Using
    End Sub

    <Fact>
    Public Sub VideoLockIsReported()
        Using h As New Harness()
            h.Form.GetVidLockBtn.PerformClick()
            ' These boxes have an empty caption, so the "caption: text" form begins with ": ".
            Assert.Equal(": Video Locked", h.NextBox())
            h.Form.Source.SelectedIndex = 1
            h.Form.GetVidLockBtn.PerformClick()
            Assert.Equal(": No Video Input", h.NextBox())
        End Using
    End Sub

    <Fact>
    Public Sub AspectRatioToggles()
        Using h As New Harness()
            Dim sent As New List(Of Integer)
            For i = 1 To 3
                h.Form.AspectRatioBtn.PerformClick()
                Dim mode As Integer
                Demo.SN_GetAspectRatio(mode, 0)
                sent.Add(mode)
            Next
            ' The mode alternates on each click. The first click already reads back 0.
            Assert.Equal({0, 1, 0}, sent)
        End Using
    End Sub

    <Fact>
    Public Sub DetectionReportsEachKindOfInput()
        Using h As New Harness()
            Dim f = h.Form
            f.DetectVidBtn.PerformClick()
            Assert.Equal("Valid Video: Valid Composite or S-Video detected.", h.NextBox())
            f.DetectSdiBtn.PerformClick()
            Assert.Equal("Valid Video: Valid SD or HD-SDI signal detected.", h.NextBox())
            ' On the second channel entry, every detection button reports that no signal was
            ' found.
            f.Channel.SelectedIndex = 1
            f.DetectVidBtn.PerformClick()
            Assert.Equal("Valid Video: No Composite or S-Video signals found.", h.NextBox())
            f.DetectSdiBtn.PerformClick()
            Assert.Equal("Valid Video: No SDI signals found.", h.NextBox())
            f.Detect1394Btn.PerformClick()
            Assert.Equal("Valid Video: No (1394/Firewire) signal found.", h.NextBox())
        End Using
    End Sub

    <Fact>
    Public Sub EnumerationListsEveryInput()
        Using h As New Harness()
            h.Form.EnumInputsBtn.PerformClick()
            Dim items = h.Form.InputList.Items.Cast(Of String)().ToList()
            ' The list holds ten inputs. Each entry is the input name, a tab, then its lock state
            ' and video system, or "Disc".
            Assert.Equal(10, items.Count)
            Assert.Equal("Comp0 " & vbTab & ": Locked, NTSC", items(0))
            Assert.Equal("Comp1 " & vbTab & ": Disc", items(1))
            Assert.Equal("SDI " & vbTab & ": Locked, PAL", items(5))
        End Using
    End Sub
End Class
