' MPEG settings, streaming, recording and the run settings.
Public Class StreamTests
    ''' <summary>
    ''' Reads the MPEG settings currently held for board 0.
    ''' </summary>
    Private Shared Function Config() As Demo.MPEG_CONFIG
        Dim cfg As Demo.MPEG_CONFIG
        Demo.SN_GetMpegConfig(cfg, 0)
        Return cfg
    End Function

    <Fact>
    Public Sub MpegSettingsReachTheBoard()
        Using h As New Harness()
            ' A bit rate typed into the box reaches the board as soon as it is entered.
            Harness.Enter(h.Form.BitRate, "3000000")
            Assert.Equal(3000000, Config().bitrate)
            ' Each MPEG radio sets the version number, 1 or 2.
            h.Form.RadioMPEG1.Checked = True
            Assert.Equal(1, Config().mpeg)
            h.Form.RadioMPEG2.Checked = True
            Assert.Equal(2, Config().mpeg)
        End Using
    End Sub

    ''' <summary>
    ''' The cases give one value too low, one too high and one that is not a number, and each must
    ''' be replaced by 2000000 both on the board and in the box.
    ''' </summary>
    <Theory>
    <InlineData("100000")>
    <InlineData("10000000")>
    <InlineData("fast")>
    Public Sub BitRateOutsideTheRangeFallsBack(typed As String)
        Using h As New Harness()
            ' 3000000 is entered first so the fallback to 2000000 cannot be mistaken for a value
            ' left over from earlier.
            Harness.Enter(h.Form.BitRate, "3000000")
            Harness.Enter(h.Form.BitRate, typed)
            Assert.Equal(2000000, Config().bitrate)
            Assert.Equal("2000000", h.Form.BitRate.Text)
        End Using
    End Sub

    <Fact>
    Public Sub StreamStartsAndStops()
        Using h As New Harness()
            Dim f = h.Form
            f.StartStreamBtn.PerformClick()
            ' Starting the stream shows both video windows and enables recording, and And
            ' evaluates all three so every one must hold.
            Assert.True(f.m_vidWin.Visible And f.m_vidWin2.Visible And f.StartRecBtn.Enabled)
            ' The encoding settings and the record length are locked while the stream runs.
            Assert.False(f.MpegGB.Enabled Or f.RecLenMax.Enabled)
            f.StopStreamBtn.PerformClick()
            ' Stopping reverses each of these states and must not raise a message box.
            Assert.False(f.m_vidWin.Visible Or f.m_vidWin2.Visible Or f.StartRecBtn.Enabled)
            Assert.True(f.MpegGB.Enabled And f.RecLenMax.Enabled)
            Assert.Empty(h.Boxes)
        End Using
    End Sub

    <Fact>
    Public Sub StreamRefusedWithoutLockOrWhenRunning()
        Using h As New Harness()
            ' Source 1 has no locked video, so the stream is refused and no window opens.
            h.Form.Source.SelectedIndex = 1
            h.Form.StartStreamBtn.PerformClick()
            Assert.Equal("Error: No video locked.", h.NextBox())
            Assert.False(h.Form.m_vidWin.Visible)
            h.Form.Source.SelectedIndex = 0
            h.Form.StartStreamBtn.PerformClick()
            ' A second start while the first stream is running is refused.
            h.Form.StartStreamBtn.PerformClick()
            Assert.Equal("Error: Failed to start stream", h.NextBox())
        End Using
    End Sub

    ' Sets up a 1 MB recording to the named file at 8 Mbit/s, about one second a megabyte.
    Private Shared Sub Record(h As Harness, name As String, breakOnLength As Boolean)
        ' 8388608 bit/s is 8 × 1048576 bits, or 1048576 bytes a second, so a 1 MB clip fills in
        ' about one second.
        Harness.Enter(h.Form.BitRate, "8388608")
        Harness.Enter(h.Form.FileName, name)
        Harness.Enter(h.Form.RecLenMax, "1")
        ' Exactly one of the two break radios is set, choosing between a new clip and a full stop
        ' when the size is reached.
        h.Form.BreakRecOnLengthRadio.Checked = breakOnLength
        h.Form.BreakRecOnManualRadio.Checked = Not breakOnLength
        h.Form.StartStreamBtn.PerformClick()
        h.Form.StartRecBtn.PerformClick()
    End Sub

    <Fact>
    Public Sub RecordingBreaksIntoClipsThenStopsByHand()
        Using h As New Harness()
            Record(h, "clip.mpg", True)
            ' The first clip ends at the size limit, and recording carries on into a new file
            ' ending in _1.
            Assert.Equal("Finished Recording: Finished Recording clip.mpg" &
                         ". Recording stopped because clip size exceeded, starting new clip", h.NextBox())
            ' The clip is cut at exactly 1048576 bytes, the 1 MB limit.
            Assert.Equal(1048576, New FileInfo("clip.mpg").Length)
            Assert.True(File.Exists("clip.mpg_1"))
            h.Form.PauseRecBtn.PerformClick()
            h.Pump(300)
            ' While paused, the length of the second clip must stay the same through another 300
            ' ms.
            Dim paused = New FileInfo("clip.mpg_1").Length
            h.Pump(300)
            Assert.Equal(paused, New FileInfo("clip.mpg_1").Length)
            h.Form.ResumeRecBtn.PerformClick()
            h.Form.StopRecBtn.PerformClick()
            ' The manual stop closes the second clip and reports that it was stopped by hand.
            Assert.EndsWith("clip.mpg_1. Recording stopped because manually stopped", h.NextBox())
        End Using
    End Sub

    <Fact>
    Public Sub RecordingStopsAtTheSizeWithoutBreak()
        Using h As New Harness()
            ' The accented name checks that a non-ASCII file name is kept as typed.
            Record(h, "oncè.mpg", False)
            Assert.EndsWith("because clip size exceeded, recording stopped", h.NextBox())
            h.Pump(300)
            ' No break was chosen, so no second clip appears even after another 300 ms.
            Assert.False(File.Exists("oncè.mpg_1"))
            Assert.Equal(1048576, New FileInfo("oncè.mpg").Length)
            ' The stored video name is still the one that was typed.
            Assert.Equal("oncè.mpg", h.Field("m_sFilenameVid"))
        End Using
    End Sub

    <Fact>
    Public Sub RecordingFailsWithoutACreatableFile()
        Using h As New Harness()
            ' The folder does not exist, so the file cannot be created and recording does not
            ' start.
            Record(h, "no-such-folder/clip.mpg", False)
            Assert.Equal("Error: Failed to start recording", h.NextBox())
        End Using
    End Sub

    <Fact>
    Public Sub RecordModeDecidesWhetherVideoIsRecorded()
        Using h As New Harness()
            Dim modes As New List(Of Integer)
            For Each radio In {h.Form.AudioOnlyRadio, h.Form.VideoOnlyRadio, h.Form.AudioOnlyRadio, h.Form.AudioVideoRadio}
                ' The record mode is sent from each radio's Enter event, so the test raises that
                ' event directly.
                Harness.Raise(radio, "Enter")
                Dim video As Integer
                Demo.SN_GetRecordVideoStream(video, 0)
                modes.Add(video)
            Next
            ' Audio only turns video recording off and the other two modes turn it on; audio only
            ' is repeated to show that it switches back after video only.
            Assert.Equal({0, 1, 0, 1}, modes)
        End Using
    End Sub

    <Fact>
    Public Sub MuteAndDisplayReachTheBoard()
        Using h As New Harness()
            Dim mute, render As Integer
            h.Form.MuteAudio.Checked = True
            h.Form.DisplayVideo.Checked = False
            Demo.SN_GetMute(mute, 0)
            Demo.SN_GetRenderVideo(render, 0)
            ' Both checkboxes reach the board at once, giving mute 1 and render 0.
            Assert.Equal({1, 0}, {mute, render})
        End Using
    End Sub
End Class
