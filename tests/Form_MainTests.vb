''' <summary>
''' Drives Form_Main as a user does, on files in a new temporary folder.
''' </summary>
Public Class Form_MainTests
    Implements IDisposable

    ''' <summary>
    ''' The path ends with a separator so that later code can append a bare file name with +.
    ''' Because xUnit builds a new instance for each test, each test gets its own random folder and
    ''' its own form.
    ''' </summary>
    Private ReadOnly dir As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName()) + IO.Path.DirectorySeparatorChar
    Private ReadOnly form As New Form_Main()

    Public Sub New()
        IO.Directory.CreateDirectory(dir)
        ' As under a debugger on Windows, a control touched from the worker's thread throws.
        Control.CheckForIllegalCrossThreadCalls = True
        ' The form is shown and pending messages are pumped before any test clicks a button, so
        ' its handles exist and its start-up handlers have already run.
        form.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The form is disposed before the folder is deleted, and the delete is recursive, so any
        ' leftover files do not block it.
        form.Dispose()
        IO.Directory.Delete(dir, True)
    End Sub

    ' Writes each file with its own name as content.
    Private Sub Write(ParamArray names As String())
        For Each name As String In names
            ' Each file's content stays its original name through every rename, which lets
            ' Folder() show which original file ended up under which name.
            IO.File.WriteAllText(dir + name, name)
        Next
    End Sub

    Private Shared Function Controls(Of T As Control)(parent As Control) As IEnumerable(Of T)
        ' This walks the control tree depth-first, yielding each parent before its children.
        ' TypeOf also accepts subclasses of T, so callers that need one exact type must filter
        ' again.
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) If(TypeOf c Is T, {CType(c, T)}, {}).Concat(Controls(Of T)(c)))
    End Function

    ' Chooses the named files of the folder with Select. Mono's dialog is a managed form: a timer
    ' ticks inside its modal loop, writes the names into its file name box and presses Open.
    Private Sub SelectFiles(ParamArray names As String())
        form.OpenFileDialog1.InitialDirectory = dir
        ' This is a WinForms timer, so Tick runs on the UI thread and keeps firing while the
        ' dialog's modal loop blocks PerformClick below.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "DialogForm")
                ' Early ticks fire before the dialog exists; the timer is stopped only once the
                ' dialog is found, so the names are written exactly once.
                If dialog Is Nothing Then Return
                timer.Stop()
                ' Only a plain ComboBox with an editable drop-down is taken, because subclasses
                ' also match Controls(Of ComboBox). Quoting each name and joining them with spaces
                ' enters several files at once, for example "c.txt" "a.txt".
                Controls(Of ComboBox)(dialog).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = String.Join(" ", names.Select(Function(n) """" + n + """"))
                Controls(Of Button)(dialog).First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
            End Sub
        timer.Start()
        form.Button_Select.PerformClick()
        ' This runs only after PerformClick returns, that is, after the dialog has closed.
        timer.Dispose()
    End Sub

    Private Sub List(ParamArray names As String())
        Write(names)
        SelectFiles(names)
    End Sub

    ' The folder's files as "name:content", sorted.
    Private Function Folder() As String()
        ' The ordinal sort makes the expected arrays independent of culture.
        Return IO.Directory.GetFiles(dir).Select(Function(f) IO.Path.GetFileName(f) + ":" + IO.File.ReadAllText(f)).OrderBy(Function(s) s, StringComparer.Ordinal).ToArray()
    End Function

    Private Function Listed() As String()
        Return form.ListBox_FilesToRename.Items.Cast(Of String)().ToArray()
    End Function

    ' Pumps messages until the worker has finished (an open error box disables the form, and so
    ' Stop), answering each error box with the button that answer names (No by default); returns
    ' how many boxes were answered.
    Private Function WaitForWorker(Optional answer As Func(Of String) = Nothing) As Integer
        Dim answered As Integer = 0
        Dim deadline As Date = Date.Now.AddSeconds(60)
        ' A disabled form means an error box is open, so the loop keeps pumping even after Stop
        ' has gone grey. Once the 60-second deadline passes, the assertion fails the test instead
        ' of hanging.
        Do While form.Button_Stop.Enabled OrElse Not form.Enabled
            Assert.True(Date.Now < deadline, "the worker did not finish")
            Application.DoEvents()
            Dim box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
            If box IsNot Nothing Then
                Dim text As String = If(answer Is Nothing, "No", answer())
                Dim button As Button = box.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = text)
                ' The box may belong to the worker's thread, so the click is marshalled to the
                ' thread that owns it.
                box.Invoke(Sub() button.PerformClick())
                answered += 1
            End If
            ' The short sleep keeps the loop from spinning a core at full speed while the worker
            ' runs.
            Threading.Thread.Sleep(5)
        Loop
        Return answered
    End Function

    Private Sub Run(pattern As String)
        form.TextBox_Rename.Text = pattern
        form.Button_Start.PerformClick()
        ' Run expects a clean pass, so any error box fails the test.
        Assert.Equal(0, WaitForWorker())
    End Sub

    ' Renames a, b and c by "f<c1>.txt" while f2.txt is taken. Mono's error box, opened on the
    ' worker's thread, disables the main window from there, so the cross-thread check is off.
    Private Sub StartWithSecondNameTaken()
        ' The flag is shared, but the constructor sets it back to True for the next test's
        ' instance.
        Control.CheckForIllegalCrossThreadCalls = False
        List("a.txt", "b.txt", "c.txt")
        ' f2.txt is written after the selection, so it is not in the list but still occupies the
        ' second target name.
        IO.File.WriteAllText(dir + "f2.txt", "f2.txt")
        form.TextBox_Rename.Text = "f<c1>.txt"
        ' Nothing waits here; each caller waits with its own answer to the error box.
        form.Button_Start.PerformClick()
    End Sub

    <Fact>
    Public Sub SelectListsBareNames()
        Write("c.txt", "b.txt", "a.txt")
        SelectFiles("c.txt", "a.txt")

        ' The files were chosen as c, a, yet the list expects the sorted bare names a.txt, c.txt
        ' and a count of 2.
        Assert.Equal({"a.txt", "c.txt"}, Listed())
        Assert.Equal("2", form.Label_NumberOfFilesToRenameValue.Text)
        Assert.True(form.Button_Remove.Enabled)
    End Sub

    <Fact>
    Public Sub RenameByPattern()
        List("b.txt", "a.txt", "c.txt")
        Run("img_<c3,1,2>_<i0,1>.txt")

        ' The expected counter runs 001, 003, 005, which is start 1 and step 2 at three digits.
        ' Each content shows the original file, in sorted order.
        Assert.Equal({"img_001_a.txt:a.txt", "img_003_b.txt:b.txt", "img_005_c.txt:c.txt"}, Folder())
        Assert.Equal({"img_001_a.txt", "img_003_b.txt", "img_005_c.txt"}, Listed())
        Assert.Equal("Finished. Ready.", form.ToolStripStatusLabel1.Text)
    End Sub

    <Fact>
    Public Sub RemoveDropsSelectedNames()
        List("a.txt", "b.txt", "c.txt")
        form.ListBox_FilesToRename.SetSelected(0, True)
        form.ListBox_FilesToRename.SetSelected(2, True)
        form.Button_Remove.PerformClick()

        Assert.Equal({"b.txt"}, Listed())
        Assert.Equal("1", form.Label_NumberOfFilesToRenameValue.Text)
    End Sub

    <Fact>
    Public Sub ReplaceTextInNames()
        List("a1a.txt", "b.txt")
        form.RadioButton_Replace.Checked = True
        form.TextBox_Replace.Text = "a"
        form.TextBox_With.Text = "y"
        form.Button_Start.PerformClick()
        Assert.Equal(0, WaitForWorker())
        ' Both a's in a1a.txt are replaced, giving y1y.txt; b.txt contains no a and keeps its
        ' name.
        Assert.Equal({"b.txt:b.txt", "y1y.txt:a1a.txt"}, Folder())

        ' An empty "with" deletes the found text.
        form.TextBox_Replace.Text = "y"
        form.TextBox_With.Text = ""
        form.Button_Start.PerformClick()
        Assert.Equal(0, WaitForWorker())
        ' The list now holds the new names, so a second Start renames the results of the first.
        Assert.Equal({"1.txt", "b.txt"}, Listed())
        Assert.Equal({"1.txt:a1a.txt", "b.txt:b.txt"}, Folder())
    End Sub

    <Fact>
    Public Sub UndoRestoresAndRepeats()
        List("a.txt", "b.txt")
        Run("<c1>.txt")

        form.Button_Undo.PerformClick()
        Assert.Equal(0, WaitForWorker())
        Assert.Equal({"a.txt", "b.txt"}, Listed())
        Assert.Equal({"a.txt:a.txt", "b.txt:b.txt"}, Folder())

        ' A second Undo repeats the rename, so Undo works as a toggle.
        form.Button_Undo.PerformClick()
        Assert.Equal(0, WaitForWorker())
        Assert.Equal({"1.txt:a.txt", "2.txt:b.txt"}, Folder())
    End Sub

    <Fact>
    Public Sub StopKeepsReachedFiles()
        Dim names As String() = Enumerable.Range(0, 300).Select(Function(n) n.ToString("000") + ".txt").ToArray()
        List(names)
        form.TextBox_Rename.Text = "new<c3>.txt"
        form.Button_Start.PerformClick()
        ' Stop is clicked at once, while few of the 300 files have been reached.
        form.Button_Stop.PerformClick()
        Assert.Equal(0, WaitForWorker())

        Assert.Equal("Aborted. Ready.", form.ToolStripStatusLabel1.Text)
        Assert.InRange(Listed().Length, 0, 299)
        Assert.All(Listed(), Sub(name) Assert.True(IO.File.Exists(dir + name)))
        ' Every original content is still present exactly once, so stopping neither lost nor
        ' overwrote a file.
        Assert.Equal(names, IO.Directory.GetFiles(dir).Select(Function(f) IO.File.ReadAllText(f)).OrderBy(Function(c) c))
    End Sub

    <Fact>
    Public Sub StartNeedsFilesAndValidText()
        form.TextBox_Rename.Text = "a<c1>"
        ' A valid pattern alone is not enough; Start stays disabled until files are listed.
        Assert.False(form.Button_Start.Enabled)
        List("a.txt")
        Assert.True(form.Button_Start.Enabled)
        ' The empty pattern and each character that Windows forbids in file names all disable
        ' Start.
        For Each pattern As String In {"", "a\", "a/", "a:", "a*", "a?", "a""", "a|"}
            form.TextBox_Rename.Text = pattern
            Assert.False(form.Button_Start.Enabled, pattern)
        Next

        form.RadioButton_Replace.Checked = True
        For Each find As String In {"", "a<", "a>", "a|"}
            form.TextBox_Replace.Text = find
            Assert.False(form.Button_Start.Enabled, find)
            ' An invalid or empty find text disables both Start and the replacement box.
            Assert.False(form.Panel_With.Enabled, find)
        Next
        form.TextBox_Replace.Text = "a"
        Assert.True(form.Panel_With.Enabled)
        Assert.True(form.Button_Start.Enabled)
        form.TextBox_With.Text = "b>"
        Assert.False(form.Button_Start.Enabled)
    End Sub

    <Fact>
    Public Sub CounterAndSliceTags()
        List("ab1", "ab2", "ab3")
        Run("<c2><x>_<i2>")
        ' Each counter tag is two digits wide, starting at 01.
        Assert.Equal({"01_1:ab1", "02_2:ab2", "03_3:ab3"}, Folder())

        Run("<c2,5>")
        ' A second argument of 5 makes the counter start at 05.
        Assert.Equal({"05:ab1", "06:ab2", "07:ab3"}, Folder())
    End Sub

    <Fact>
    Public Sub FailedFileKeepsItsNameAndLeavesAGap()
        StartWithSecondNameTaken()
        ' The one error box is answered No, so b.txt keeps its name and c.txt still takes f3. Each
        ' file's number therefore follows its place in the list.
        Assert.Equal(1, WaitForWorker())
        Assert.Equal({"b.txt", "f1.txt", "f3.txt"}, Listed())
        Assert.Equal({"b.txt:b.txt", "f1.txt:a.txt", "f2.txt:f2.txt", "f3.txt:c.txt"}, Folder())

        ' Undo skips the failed file, so no error box opens.
        form.Button_Undo.PerformClick()
        Assert.Equal(0, WaitForWorker())
        Assert.Equal({"a.txt:a.txt", "b.txt:b.txt", "c.txt:c.txt", "f2.txt:f2.txt"}, Folder())
    End Sub

    <Fact>
    Public Sub RetryGivesTheFileTheSameNumber()
        StartWithSecondNameTaken()
        ' The answer deletes the blocking file before choosing Yes, so the retry succeeds.
        Assert.Equal(1, WaitForWorker(Function()
                                          IO.File.Delete(dir + "f2.txt")
                                          Return "Yes"
                                      End Function))
        ' On the retry b.txt gets f2, the number it was given the first time.
        Assert.Equal({"f1.txt:a.txt", "f2.txt:b.txt", "f3.txt:c.txt"}, Folder())
    End Sub
End Class
