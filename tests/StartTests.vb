<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Start, board choice, About, unplugging, closing and the repainting video window.
Public Class StartTests
    <Fact>
    Public Sub StartFillsTheListsAndSendsTheDefaults()
        ' With boards:=2 the list holds one entry for each board.
        Using h As New Harness(boards:=2)
            Dim f = h.Form
            Assert.Equal({"Board 0", "Board 1"}, f.BoardList.Items.Cast(Of String)())
            Assert.Equal("Composite 0", f.Source.Text)
            Assert.Equal(10, f.Source.Items.Count)
            Assert.Equal("Merge", f.MergeFields.Text)
            Assert.Equal("1920x1080", f.SelDVIOut.Text)
            Assert.True(f.DisplayVideo.Checked)
            Dim cfg As Demo.MPEG_CONFIG
            ' The call is expected to return 0, and the configuration then shows the defaults sent
            ' at start: mpeg 4 and 2000000 bit/s.
            Assert.Equal(0, Demo.SN_GetMpegConfig(cfg, 0))
            Assert.Equal(4, cfg.mpeg)
            Assert.Equal(2000000, cfg.bitrate)
            ' Start must finish without raising any message box.
            Assert.Empty(h.Boxes)
        End Using
    End Sub

    <Fact>
    Public Sub StartWithNoBoardSaysSo()
        Using h As New Harness(boards:=0)
            Assert.Contains("No 2246 devices plugged in!", h.NextBox())
            Assert.Empty(h.Form.BoardList.Items)
        End Using
    End Sub

    <Fact>
    Public Sub LaterCallsGoToTheChosenBoard()
        Using h As New Harness(boards:=2)
            ' Choosing board 1 sends later calls to index 1, so the 9 reaches board 1 and board 0
            ' keeps 0.
            h.Form.BoardList.SelectedIndex = 1
            Harness.Enter(h.Form.GPIOOutVal, "9")
            h.Form.GPIOSetOutBtn.PerformClick()
            Dim board0, board1 As Integer
            Demo.SN_GetGPOutput(board0, 0)
            Demo.SN_GetGPOutput(board1, 1)
            Assert.Equal({0, 9}, {board0, board1})
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersionsWithoutMarkers()
        Using h As New Harness()
            h.Form.OnAboutBtn.PerformClick()
            Dim box = h.NextBox()
            Assert.StartsWith("Version Info: Demo Release: Ver.1.0.3 ", box)
            Assert.Contains("stand-in", box)
            Assert.EndsWith("Board Rev K+", box)
            ' No dollar sign may be left anywhere in the version text.
            Assert.DoesNotContain("$", box)
        End Using
    End Sub

    <Fact>
    Public Sub UnpluggedBoardEndsTheProgram()
        ' The board is reported removed after the given delay, and the form must then show the
        ' error and dispose itself.
        Using h As New Harness(unplugAfter:="0.3")
            Assert.Equal("Error: Device removed! Application will terminate!", h.NextBox())
            Assert.True(h.WaitFor(Function() h.Form.IsDisposed))
        End Using
    End Sub

    <Fact>
    Public Sub ClosingStopsTheOverlayDemoAndTheDriver()
        Using h As New Harness()
            h.CopyArt()
            h.Form.OvlTest2Btn.PerformClick()
            ' The demo thread is read from the form's private field so the test can watch it.
            Dim demoThread = CType(h.Field("m_pDemo2Thread"), Threading.Thread)
            Assert.True(h.WaitFor(Function() demoThread.IsAlive))
            h.Form.Close()
            ' Close disposes the form and must already have stopped the demo thread when it
            ' returns.
            Assert.True(h.Form.IsDisposed)
            Assert.False(demoThread.IsAlive)
            Dim mode As Integer
            ' After closing, the driver call returns -9 instead of 0.
            Assert.Equal(-9, Demo.SN_GetAspectRatio(mode, 0))
        End Using
    End Sub

    <Fact>
    Public Sub VideoWindowRepaintsThroughTheDriver()
        ' The video window is created on its own, outside the form.
        Using h As New Harness(), w As New CVidWindow()
            Dim painted = False
            AddHandler w.Paint, Sub() painted = True
            w.Show()
            ' Invalidate only queues a repaint, so the paint runs while WaitFor waits for the
            ' handler to set the flag.
            w.Invalidate()
            Assert.True(h.WaitFor(Function() painted))
        End Using
    End Sub
End Class
