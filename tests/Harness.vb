Imports System.Reflection

' Shows a real Demo against the board stand-in, pumps its messages, and answers the modal boxes
' and dialogs it opens, keeping what each message box said.
Public Class Harness
    Implements IDisposable

    Public ReadOnly Form As Demo
    Public ReadOnly Boxes As New List(Of String)
    ' What a file dialog is answered with (Nothing cancels it), and a colour dialog.
    Public FileAnswer As String
    Public ColorAnswer As Drawing.Color = Drawing.Color.Red
    ' Deletes the answered file as its dialog closes, before the form hands it on.
    Public DeleteAnswerOnClose As Boolean
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "app-demo-tests")
    Private ReadOnly Closer As New Timer With {.Interval = 50}

    Public Sub New(Optional boards As Integer = 1, Optional unplugAfter As String = "")
        Environment.SetEnvironmentVariable("MID2246_BOARDS", boards.ToString())
        Environment.SetEnvironmentVariable("MID2246_UNPLUG_AFTER", unplugAfter)
        If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
        Directory.CreateDirectory(Folder)
        Environment.CurrentDirectory = Folder
        ' A form that disposed itself (unplugged board) shuts the driver down again when finalized.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        AddHandler Closer.Tick, AddressOf Answer
        Closer.Start()
        Form = New Demo()
        Form.Show()
        Pump(200)
    End Sub

    Public Sub Pump(ms As Integer)
        WaitFor(Function() False, ms)
    End Sub

    Public Function WaitFor(done As Func(Of Boolean), Optional ms As Integer = 5000) As Boolean
        Dim until = Date.Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            If done() Then Return True
            Threading.Thread.Sleep(10)
        Loop While Date.Now < until
        Return False
    End Function

    ' Waits for the next message box not yet read and answers what it said, as "caption: text".
    Public Function NextBox(Optional ms As Integer = 5000) As String
        Assert.True(WaitFor(Function() Boxes.Count > Read, ms), "no message box")
        Read += 1
        Return Boxes(Read - 1)
    End Function
    Private Read As Integer

    ' Raises a control's event the way Windows Forms does, through its protected On… method.
    Public Shared Sub Raise(c As Control, name As String, Optional e As EventArgs = Nothing)
        c.GetType().GetMethod("On" & name, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing,
            {If(e, EventArgs.Empty).GetType()}, Nothing).Invoke(c, {If(e, EventArgs.Empty)})
    End Sub

    ' Types a value into a box and leaves it.
    Public Shared Sub Enter(box As TextBox, text As String)
        box.Text = text
        Raise(box, "Leave")
    End Sub

    ' Puts the overlay demo's bitmaps, shipped beside the program, into the working folder.
    Public Sub CopyArt()
        For Each bmp In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory, "*.bmp")
            File.Copy(bmp, Path.Combine(Folder, Path.GetFileName(bmp)))
        Next
    End Sub

    ' Takes a snapshot under the given name (the snapshot name box must be chosen) and answers the
    ' BMP file that the numbering gives it.
    Public Function Snapshot(name As String) As String
        Enter(Form.FileName, name)
        Form.TakeSnapBtn.PerformClick()
        Dim file = Path.Combine(Folder, CStr(Field("m_sFilenameSnap")) & ".bmp")
        Assert.True(WaitFor(Function() IO.File.Exists(file) AndAlso New FileInfo(file).Length > 54 AndAlso Not SnapThreadAlive()))
        Return file
    End Function

    Public Function SnapThreadAlive() As Boolean
        Dim t = CType(Field("m_ThreadSnap"), Threading.Thread)
        Return t IsNot Nothing AndAlso t.IsAlive
    End Function

    Public Function Field(name As String) As Object
        Return GetType(Demo).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Form)
    End Function

    Private Sub Answer(sender As Object, e As EventArgs)
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            If TypeOf f Is Demo OrElse Not f.Visible OrElse Not f.Modal Then Continue For
            Dim text = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
            If text IsNot Nothing Then
                Boxes.Add(f.Text & ": " & CStr(text.GetValue(f)))
            ElseIf AnswerDialog(f) Then
                Continue For
            End If
            ' A box may belong to another thread's modal loop: it is closed on its own thread.
            f.BeginInvoke(New MethodInvoker(AddressOf f.Close))
        Next
    End Sub

    ' Fills in and confirms a file or colour dialog; False leaves it to be cancelled.
    Private Function AnswerDialog(f As Control) As Boolean
        Dim all = Descendants(f)
        Dim colour = all.Select(Function(c) c.GetType().GetField("colorDialog", BindingFlags.Instance Or BindingFlags.NonPublic)).FirstOrDefault(Function(x) x IsNot Nothing)
        If colour IsNot Nothing Then
            Dim dlg = colour.GetValue(all.First(Function(c) c.GetType() Is colour.DeclaringType))
            Dim pick = Function(name As String) GetType(ColorDialog).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dlg)
            CType(pick("selectedColorPanel"), Panel).BackColor = ColorAnswer
            CType(pick("okButton"), Button).PerformClick()
            Return True
        End If
        If FileAnswer Is Nothing Then Return False
        ' Mono's file dialog deadlocks when closed while it still makes the folder's thumbnails.
        FileDialogTicks += 1
        If FileDialogTicks Mod 10 <> 0 Then Return True
        If DeleteAnswerOnClose Then AddHandler CType(f, Form).FormClosed, Sub() File.Delete(FileAnswer)
        all.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = FileAnswer
        all.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
        Return True
    End Function

    Private FileDialogTicks As Integer

    Private Shared Function Descendants(c As Control) As List(Of Control)
        Dim all As New List(Of Control)
        For Each child As Control In c.Controls
            all.Add(child)
            all.AddRange(Descendants(child))
        Next
        Return all
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Closer.Stop()
        If Not Form.IsDisposed Then Form.Dispose()
        Environment.CurrentDirectory = Path.GetTempPath()
    End Sub
End Class

Public Module Images
    ' Width and height from a BMP file's header.
    Public Function BmpSize(file As String) As Drawing.Size
        Dim head = IO.File.ReadAllBytes(file)
        Return New Drawing.Size(BitConverter.ToInt32(head, 18), BitConverter.ToInt32(head, 22))
    End Function

    Public Function PixelAt(file As String, x As Integer, y As Integer) As Drawing.Color
        Using image As New Drawing.Bitmap(file)
            Return image.GetPixel(x, y)
        End Using
    End Function
End Module
