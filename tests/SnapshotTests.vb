' Snapshots and their names and merge methods, freezing, file names and showing a picture.
Public Class SnapshotTests
    <Fact>
    Public Sub SnapshotWritesJpegAndBmpAndNumbersOn()
        Using h As New Harness()
            h.Form.SnapshotRadio.Checked = True
            ' Trailing digits in the given name are incremented before saving, so shot0007 is
            ' written as shot0008.
            Dim first = h.Snapshot("shot0007")
            Assert.Equal("shot0008.bmp", Path.GetFileName(first))
            Assert.Equal(New Drawing.Size(720, 480), BmpSize(first))
            ' The same snapshot is also saved as a JPEG under a relative name in the working
            ' folder.
            Assert.True(File.Exists("shot0008.jpg"))
            ' The name box then holds the new base name, ready to be numbered for the next shot.
            Assert.Equal("shot0008", h.Form.FileName.Text)
            h.Form.TakeSnapBtn.PerformClick()
            ' The button takes the snapshot on a thread, so the test waits both for shot0009.bmp
            ' and for that thread to end.
            Assert.True(h.WaitFor(Function() File.Exists("shot0009.bmp") AndAlso Not h.SnapThreadAlive()))
            Directory.CreateDirectory("take2")
            ' Numbering still works when a folder is part of the name, and only the file part
            ' changes.
            Assert.EndsWith("take2/shot0008.bmp", h.Snapshot("take2/shot0007"))
        End Using
    End Sub

    <Fact>
    Public Sub SnapshotNamesAutomaticOrWithoutDigits()
        Using h As New Harness()
            h.Form.SnapshotRadio.Checked = True
            ' An empty name falls back to a default base with four zero digits, and that full name
            ' is then written into the box.
            Assert.EndsWith("snåpshot0000.bmp", h.Snapshot(""))
            Assert.Equal("c:\snåpshot0000", h.Form.FileName.Text)
            ' A name with no trailing digits is used as it stands, with no number added.
            Assert.Equal("shot.bmp", Path.GetFileName(h.Snapshot("shot")))
        End Using
    End Sub

    <Theory>
    <InlineData(0, 720, 240)>
    <InlineData(4, 708, 470)>
    Public Sub MergeMethodShapesTheSnapshot(method As Integer, width As Integer, height As Integer)
        Using h As New Harness()
            ' Each case pairs a merge method index with the bitmap size it should give; index 0
            ' keeps 240 of the 480 lines of a full snapshot.
            h.Form.MergeFields.SelectedIndex = method
            h.Form.SnapshotRadio.Checked = True
            Assert.Equal(New Drawing.Size(width, height), BmpSize(h.Snapshot("merged")))
        End Using
    End Sub

    <Fact>
    Public Sub FileNamesForVideoAndSnapshotStayApart()
        Using h As New Harness()
            Dim f = h.Form
            Harness.Enter(f.FileName, "movie.mpg")
            f.SnapshotRadio.Checked = True
            ' Switching to snapshot names shows the snapshot name, which is still empty, and sets
            ' the video name aside.
            Assert.Equal("", f.FileName.Text)
            Harness.Enter(f.FileName, "still")
            f.VidNameRadio.Checked = True
            ' Switching back restores the video name that was typed before.
            Assert.Equal("movie.mpg", f.FileName.Text)
            Dim picked = Path.Combine(h.Folder, "picked.mpg")
            File.WriteAllText(picked, "")
            h.FileAnswer = picked
            f.SelectFileBtn.PerformClick()
            Assert.Equal(picked, f.FileName.Text)
            ' Delete removes the file named in the box, here the one picked in the dialog.
            f.DeleteFileBtn.PerformClick()
            Assert.False(File.Exists(picked))
            ' The snapshot name set aside earlier is unaffected by the pick and the delete on the
            ' video side.
            Assert.Equal("still", h.Field("m_sFilenameSnap"))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteFailureIsReported()
        Using h As New Harness()
            ' A folder with this name cannot be deleted as a file, so the delete fails and the
            ' failure is reported.
            Directory.CreateDirectory("folder.mpg")
            Harness.Enter(h.Form.FileName, "folder.mpg")
            h.Form.DeleteFileBtn.PerformClick()
            Assert.Equal("Error: File not released", h.NextBox())
        End Using
    End Sub

    <Fact>
    Public Sub PictureIsShownForItsTimeOrUntilStopped()
        Using h As New Harness()
            h.Form.SnapshotRadio.Checked = True
            h.Snapshot("picture")
            Harness.Enter(h.Form.ShowPicDuration, "1")
            h.Form.StartShowPicBtn.PerformClick()
            Assert.True(h.Form.m_vidWin.Visible)
            ' A direct stop returns 0 while a picture is on screen.
            Assert.Equal(0, Demo.SN_StopDisplaySnapshot(0))
            h.Form.StartShowPicBtn.PerformClick()
            h.Form.StopShowPicBtn.PerformClick()
            ' The stop button has already removed the picture, so another stop returns nonzero.
            Assert.NotEqual(0, Demo.SN_StopDisplaySnapshot(0))
            h.Form.StartShowPicBtn.PerformClick()
            ' Waiting 1300 ms outlasts the one-second duration, so the picture has already ended.
            h.Pump(1300)
            Assert.NotEqual(0, Demo.SN_StopDisplaySnapshot(0))
        End Using
    End Sub
End Class
