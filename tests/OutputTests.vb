' Freezing, audio input, levels, video position and clipping, DVI output and GPIO.
Public Class OutputTests
    <Fact>
    Public Sub FreezeHoldsTheFrame()
        Using h As New Harness()
            h.Form.SnapshotRadio.Checked = True
            h.Form.CheckFreeze.Checked = True
            h.Form.Source.SelectedIndex = 1
            ' With freeze on, the frame from source 0 stays on screen after the switch to source
            ' 1, so the sampled pixel at 700,400 keeps a nonzero red value.
            Assert.NotEqual(0, PixelAt(h.Snapshot("frozen"), 700, 400).R)
            h.Form.CheckFreeze.Checked = False
            ' Unfreezing shows the live picture from source 1, which is expected to be black at
            ' the same point.
            Assert.Equal(0, PixelAt(h.Snapshot("live"), 700, 400).R)
        End Using
    End Sub

    <Fact>
    Public Sub AudioInputIsSentOnClick()
        Using h As New Harness()
            ' Each radio click sends an audio input choice, and none of the three may raise a
            ' message box within the 100 ms pumped below.
            For Each radio In {h.Form.RadioMicIn, h.Form.RadioMicWithBoost, h.Form.RadioLineIn}
                radio.PerformClick()
            Next
            h.Pump(100)
            Assert.Empty(h.Boxes)
        End Using
    End Sub

    <Fact>
    Public Sub LevelLabelsFollowTheSliders()
        Using h As New Harness()
            Dim f = h.Form
            Dim pairs = {(f.SliderBright, f.BrightNumLbl), (f.SliderContrast, f.ContrastNumLbl), (f.SliderSat, f.SatNumLbl), (f.SliderHue, f.HueNumLbl)}
            For Each p In pairs
                p.Item1.Value = 200
                ' Setting Value alone does not raise the TrackBar Scroll event, so it is raised by
                ' hand for the handler that copies the value into the label.
                Harness.Raise(p.Item1, "Scroll", New ScrollEventArgs(ScrollEventType.ThumbPosition, 200))
                Assert.Equal("200", p.Item2.Text)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub PositionAndClippingReadTheBoxes()
        Using h As New Harness()
            Dim f = h.Form
            ' A non-numeric position is read as 0, and setting the position writes that 0 back
            ' into the box.
            Harness.Enter(f.VidPosX, "wide")
            Harness.Enter(f.VidClipL, "8")
            f.SetVidPosBtn.PerformClick()
            Assert.Equal("0", f.VidPosX.Text)
            f.ClipMPEGBtn.PerformClick()
            f.ClipDVIBtn.PerformClick()
            ' The DVI clip button stores the left clip of 8, and the MPEG clip button clicked
            ' before it must not disturb that value.
            Assert.Equal(8, h.Field("m_DviClipL"))
            ' Each swap hides the visible window and shows the other one, so two swaps return to
            ' the starting state.
            f.SwapWindBtn.PerformClick()
            Assert.True(f.m_vidWin2.Visible And Not f.m_vidWin.Visible)
            f.SwapWindBtn.PerformClick()
            Assert.True(f.m_vidWin.Visible And Not f.m_vidWin2.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub DviChoicesResetTheClipping()
        Using h As New Harness()
            Dim f = h.Form
            Harness.Enter(f.VidClipT, "6")
            f.ClipDVIBtn.PerformClick()
            ' Picking another DVI output resets the stored top clip from 6 to 0.
            f.SelDVIOut.SelectedIndex = 2
            Assert.Equal(0, h.Field("m_DviClipT"))
            ' The clip is applied again so that the test-pattern check below starts from 6 and not
            ' from the 0 left by the output change.
            f.ClipDVIBtn.PerformClick()
            f.CheckOutDVITest.Checked = True
            Assert.Equal(0, h.Field("m_DviClipT"))
        End Using
    End Sub

    <Fact>
    Public Sub GpioOutputsAreSetAndReadBack()
        Using h As New Harness()
            Harness.Enter(h.Form.GPIOOutVal, "5")
            h.Form.GPIOSetOutBtn.PerformClick()
            h.Form.GPIOGetOutBtn.PerformClick()
            h.Form.GPIOGetInputBtn.PerformClick()
            ' The value 5 is set and then read back from the outputs, and the input read also
            ' gives 5; both are shown as two hex digits with an h, here "05h".
            Assert.Equal({"05h", "05h"}, {h.Form.GPIOOutLbl.Text, h.Form.GPIOInputLbl.Text})
        End Using
    End Sub
End Class
