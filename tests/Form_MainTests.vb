''' <summary>
''' Drives Form_Main as a user does, on files in a new temporary folder.
''' </summary>
Public Class Form_MainTests
    Implements IDisposable

    Private ReadOnly dir As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName()) + IO.Path.DirectorySeparatorChar
    Private ReadOnly form As New Form_Main()

    Public Sub New()
        IO.Directory.CreateDirectory(dir)
        form.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        IO.Directory.Delete(dir, True)
    End Sub

    ' Writes each file with its own name as content and lists it as Select leaves the list.
    Private Sub List(ParamArray names As String())
        For Each name As String In names
            IO.File.WriteAllText(dir + name, name)
            form.ListBox_FilesToRename.Items.Add(name)
        Next
        GetType(Form_Main).GetField("folder", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(form, dir)
    End Sub

    ' The folder's files as "name:content", sorted.
    Private Function Folder() As String()
        Return IO.Directory.GetFiles(dir).Select(Function(f) IO.Path.GetFileName(f) + ":" + IO.File.ReadAllText(f)).OrderBy(Function(s) s, StringComparer.Ordinal).ToArray()
    End Function

    Private Function Listed() As String()
        Return form.ListBox_FilesToRename.Items.Cast(Of String)().ToArray()
    End Function

    ' Pumps messages until the worker has finished, answering each error box with No; returns how
    ' many boxes were answered.
    Private Function WaitForWorker() As Integer
        Dim answered As Integer = 0
        Dim deadline As Date = Date.Now.AddSeconds(60)
        Do While form.Button_Stop.Enabled
            Assert.True(Date.Now < deadline, "the worker did not finish")
            Application.DoEvents()
            Dim box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
            If box IsNot Nothing Then
                Dim no As Button = box.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "No")
                box.Invoke(Sub() no.PerformClick())
                answered += 1
            End If
            Threading.Thread.Sleep(5)
        Loop
        Return answered
    End Function

    Private Shared Function Controls(Of T As Control)(parent As Control) As IEnumerable(Of T)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) If(TypeOf c Is T, {CType(c, T)}, {}).Concat(Controls(Of T)(c)))
    End Function

    <Fact>
    Public Sub SelectListsBareNames()
        For Each name As String In {"c.txt", "b.txt", "a.txt"}
            IO.File.WriteAllText(dir + name, name)
        Next
        form.OpenFileDialog1.InitialDirectory = dir
        ' Mono's dialog is a managed form; a timer ticks inside its modal loop and chooses the files.
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick,
            Sub()
                Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "DialogForm")
                Dim files As ListView = If(dialog Is Nothing, Nothing, Controls(Of ListView)(dialog).FirstOrDefault())
                If files Is Nothing OrElse files.Items.Count < 3 Then Return
                timer.Stop()
                For Each item As ListViewItem In files.Items
                    item.Selected = (item.Text <> "b.txt")
                Next
                Controls(Of Button)(dialog).First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
            End Sub
        timer.Start()
        form.Button_Select.PerformClick()

        Assert.Equal({"a.txt", "c.txt"}, Listed())
        Assert.Equal("2", form.Label_NumberOfFilesToRenameValue.Text)
        Assert.True(form.Button_Remove.Enabled)
    End Sub

    <Fact>
    Public Sub RenameByPattern()
        List("b.txt", "a.txt", "c.txt")
        form.TextBox_Rename.Text = "img_<c3,1,2>_<i0,1>.txt"
        form.Button_Start.PerformClick()

        Assert.Equal(0, WaitForWorker())
        Assert.Equal({"img_001_a.txt:a.txt", "img_003_b.txt:b.txt", "img_005_c.txt:c.txt"}, Folder())
        Assert.Equal({"img_001_a.txt", "img_003_b.txt", "img_005_c.txt"}, Listed())
        Assert.Equal("Finished. Ready.", form.ToolStripStatusLabel1.Text)
    End Sub
End Class
