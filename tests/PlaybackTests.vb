' Playing a recorded file.
Public Class PlaybackTests
    ' A file of 500000 bytes plays for two seconds at the start bit rate of 2000000.
    Private Shared Function StartPlaying(h As Harness) As Demo
        ' New Byte(499999) has an upper bound of 499999, so the file holds 500000 zero bytes;
        ' 4000000 bits at 2000000 bit/s play for two seconds.
        File.WriteAllBytes(Path.Combine(h.Folder, "movie.mpg"), New Byte(499999) {})
        Harness.Enter(h.Form.FileName, "movie.mpg")
        h.Form.StartPlayVidBtn.PerformClick()
        Return h.Form
    End Function

    <Fact>
    Public Sub PlaybackControlsFollowTheFile()
        Using h As New Harness()
            Dim f = StartPlaying(h)
            ' The slider only moves once playback reports progress, so this wait shows that the
            ' file is playing.
            Assert.True(h.WaitFor(Function() f.PlayFileSlider.Value > 0))
            f.SlowPlayVidBtn.PerformClick()
            Assert.Equal("x0.5", f.PlaySpeedLbl.Text)
            f.FfwdPlayVidBtn.PerformClick()
            ' Each fast-forward click doubles the speed, taking x0.5 to x1.0 and then to x2.0.
            f.FfwdPlayVidBtn.PerformClick()
            Assert.Equal("x2.0", f.PlaySpeedLbl.Text)
            f.PausePlayVidBtn.PerformClick()
            ' The position read with the argument 100 must not advance while playback is paused.
            Dim paused = Demo.SN_PlaybackGetSeekPosition(100, 0)
            h.Pump(300)
            Assert.Equal(paused, Demo.SN_PlaybackGetSeekPosition(100, 0))
            f.PlayFileSlider.Value = 50
            ' Setting Value does not raise Scroll, so it is raised by hand to seek to 50.
            Harness.Raise(f.PlayFileSlider, "Scroll")
            Assert.Equal(50, Demo.SN_PlaybackGetSeekPosition(100, 0))
            f.PausePlayVidBtn.PerformClick()
            f.StopPlayVidBtn.PerformClick()
            ' Once stopped, the position reads -1, the speed label returns to x1.0 and the video
            ' window is hidden.
            Assert.Equal(-1, Demo.SN_PlaybackGetSeekPosition(100, 0))
            Assert.Equal("x1.0", f.PlaySpeedLbl.Text)
            Assert.False(f.m_vidWin.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub PlaybackStopsAtTheEnd()
        Using h As New Harness()
            Dim f = StartPlaying(h)
            ' The wait of 4000 is twice the two seconds that the file lasts.
            Assert.Equal("Info: Finished Playing File", h.NextBox(4000))
            Assert.Equal(-1, Demo.SN_PlaybackGetSeekPosition(100, 0))
            Assert.False(f.m_vidWin.Visible)
        End Using
    End Sub
End Class
