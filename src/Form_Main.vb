' Batch-renames a set of files from one folder, either by building each name from a pattern of
' literal text and tags or by replacing a substring, and can reverse the last run. Choosing files
' fills the list with bare names and records their shared folder, and every input change calls
' configureControls to enable controls from the current state. Start or Undo sets the working flag
' and runs the background worker, which moves one file at a time, reads controls and sets status
' text through Invoke, and fills three parallel arrays of old path, new path and success.
' RunWorkerCompleted relists the resulting names and clears the flag, and Undo later walks those
' arrays to move each file back.
Imports System.ComponentModel

Public Class Form_Main

#Region "PseudoConstants"
    ''' <summary>
    ''' Characters that make the rename pattern invalid; the angle brackets are left out because
    ''' they mark the tags in that pattern.
    ''' </summary>
    Private Shared disallowedCharacters As Char() = {"\"c, "/"c, ":"c, "*"c, "?"c, """"c, "|"c}
    ''' <summary>
    ''' Replace and With text may not hold the angle brackets either, since those texts are used
    ''' literally in file names.
    ''' </summary>
    Private Shared disallowedReplaceCharacters As Char() = {"\"c, "/"c, ":"c, "*"c, "?"c, """"c, "|"c, "<"c, ">"c}
#End Region

#Region "Member Variables"
    ''' <summary>
    ''' True from a Start or Undo click until RunWorkerCompleted, and while set the inputs are
    ''' disabled.
    ''' </summary>
    Private working As Boolean = False
    ''' <summary>
    ''' Chooses the undo branch in DoWork, which sets it back to False when it ends.
    ''' </summary>
    Private undo As Boolean = False
    ''' <summary>
    ''' Includes the trailing directory separator, so a listed name is appended directly to form a
    ''' full path.
    ''' </summary>
    Private folder As String
    ''' <summary>
    ''' Nothing until the first run, which keeps Undo disabled; the three arrays share the list's
    ''' indices, and an entry that was not moved has its new path equal to its old one and a False
    ''' flag.
    ''' </summary>
    Private oldFileNames As String()
    Private newFileNames As String()
    Private renamingWasSuccessful As Boolean()
#End Region

#Region "Event Handlers for GUI Components"

    Private Sub Button_Select_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Select.Click
        If (OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            ' Remove all entries of a previous run
            ListBox_FilesToRename.Items.Clear()

            ' Remove folder from full file names and add remaining file name to ListBox_FilesToRename in a sorted manner
            folder = OpenFileDialog1.FileNames(0)
            ' The folder keeps its trailing directory separator. All selected files are taken to share
            ' this folder, so only the bare names are listed.
            folder = folder.Substring(0, folder.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
            Dim folderLength As Integer = folder.Length
            For Each fileName As String In OpenFileDialog1.FileNames()
                ListBox_FilesToRename.Items.Add(fileName.Substring(folderLength))
            Next

            ' Update summary and configure controls
            Label_NumberOfFilesToRenameValue.Text = ListBox_FilesToRename.Items.Count
            configureControls()
        End If
    End Sub

    Private Sub Button_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Remove.Click
        Dim selectedIndices As ListBox.SelectedIndexCollection = ListBox_FilesToRename.SelectedIndices
        ' Goes from the last selected index down, so each removal leaves the indices still to be
        ' removed unchanged; with items 1 and 3 selected, 3 goes first and 1 still points to the
        ' same item.
        For i As Integer = selectedIndices.Count - 1 To 0 Step -1
            ListBox_FilesToRename.Items.RemoveAt(selectedIndices(i))
        Next i

        ' Update summary and configure controls
        Label_NumberOfFilesToRenameValue.Text = ListBox_FilesToRename.Items.Count
        configureControls()
    End Sub

    Private Sub RadioButton_Rename_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_Rename.CheckedChanged
        ' Setting the other button raises its handler, which writes back the value this button
        ' already has, so the two handlers settle after one round and configureControls runs
        ' whichever button was clicked.
        RadioButton_Replace.Checked = Not RadioButton_Rename.Checked
        configureControls()
    End Sub

    Private Sub TextBox_Rename_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_Rename.TextChanged
        configureControls()
    End Sub

    Private Sub RadioButton_Replace_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_Replace.CheckedChanged
        RadioButton_Rename.Checked = Not RadioButton_Replace.Checked
    End Sub
    Private Sub TextBox_Replace_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_Replace.TextChanged
        configureControls()
    End Sub

    Private Sub TextBox_With_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_With.TextChanged
        configureControls()
    End Sub

    ''' <summary>
    ''' The flag is set and the controls disabled before the worker starts, so no input can change
    ''' while it reads them.
    ''' </summary>
    Private Sub Button_Start_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Start.Click
        working = True
        configureControls()

        BackgroundWorker1.RunWorkerAsync()
    End Sub

    Private Sub Button_Stop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Stop.Click
        ' Only raises CancellationPending; the worker loops test it before each file, so the file
        ' in progress is finished first.
        BackgroundWorker1.CancelAsync()
    End Sub

    Private Sub Button_Undo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Undo.Click
        ' The same worker serves both jobs, and the undo flag picks the branch.
        working = True
        undo = True
        configureControls()

        BackgroundWorker1.RunWorkerAsync()
    End Sub

    Private Sub LinkLabel_TL_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel_TL.LinkClicked
        Process.Start("http://www.author-site.example")
    End Sub
#End Region

#Region "Configure GUI Components depending on Member Variables"
    Private Sub configureControls()
        Dim filesToRename As Boolean = (ListBox_FilesToRename.Items.Count > 0)

        Dim validFileName As Boolean
        ' An empty pattern or one holding a disallowed character disables Start in rename mode.
        If (TextBox_Rename.Text = "" OrElse TextBox_Rename.Text.IndexOfAny(disallowedCharacters) <> -1) Then
            validFileName = False
        Else
            validFileName = True
        End If

        Dim validFrom As Boolean
        If (TextBox_Replace.Text = "" OrElse TextBox_Replace.Text.IndexOfAny(disallowedReplaceCharacters) <> -1) Then
            validFrom = False
        Else
            validFrom = True
        End If

        ' The With text may be empty, which removes the matched text from the names.
        Dim validTo As Boolean = (TextBox_With.Text.IndexOfAny(disallowedReplaceCharacters) = -1)

        GroupBox_FilesToRename.Enabled = Not working
        Button_Remove.Enabled = filesToRename

        GroupBox_FileNameSettings.Enabled = (Not working AndAlso filesToRename)
        TextBox_Rename.Enabled = RadioButton_Rename.Checked
        TextBox_Replace.Enabled = RadioButton_Replace.Checked
        ' The With field stays disabled until the text to find is valid.
        Panel_With.Enabled = (RadioButton_Replace.Checked AndAlso validFrom)

        Button_Start.Enabled = Not working AndAlso filesToRename AndAlso
            ((RadioButton_Rename.Checked AndAlso validFileName) OrElse (RadioButton_Replace.Checked AndAlso validFrom AndAlso validTo))
        Button_Stop.Enabled = working

        ' Enabled after any finished run, including one where every file failed.
        Button_Undo.Enabled = Not working AndAlso oldFileNames IsNot Nothing
    End Sub
#End Region

#Region "BackgroundWorker"
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        If (undo) Then
            ' The worker thread may not touch controls, so status text and control values go
            ' through Invoke here and below.
            Me.Invoke(Sub() ToolStripStatusLabel1.Text = "Undoing.")

            Dim numOfFiles As Integer = oldFileNames.Length
            ' Fresh arrays record the undo moves themselves, so after this run the arrays describe
            ' moving back again and a second Undo repeats the original renames.
            Dim newOldFileNames(numOfFiles - 1) As String
            Dim newNewFileNames(numOfFiles - 1) As String
            Dim newRenamingWasSuccessful(numOfFiles - 1) As Boolean

            Dim i As Integer = 0
            While ((i < numOfFiles) AndAlso (Not BackgroundWorker1.CancellationPending))
                ' Each move goes from the recorded new path to the recorded old path.
                Dim oldName As String = newFileNames(i)
                Dim newName As String = oldFileNames(i)

                Dim retry As Boolean = False

                Try
                    ' Entries that were not moved before are recorded again as unmoved and the
                    ' file is left alone.
                    If renamingWasSuccessful(i) Then
                        IO.File.Move(oldName, newName)
                        newOldFileNames(i) = oldName
                        newNewFileNames(i) = newName
                        newRenamingWasSuccessful(i) = True
                    Else
                        newOldFileNames(i) = oldName
                        newNewFileNames(i) = oldName
                        newRenamingWasSuccessful(i) = False
                    End If
                Catch ex As Exception
                    ' A failed move is recorded with unchanged paths and a False flag, so a later
                    ' Undo skips it.
                    newOldFileNames(i) = oldName
                    newNewFileNames(i) = oldName
                    newRenamingWasSuccessful(i) = False

                    ' Answering Yes leaves i unchanged, so the loop tries the same file again.
                    retry = MessageBox.Show("An error occurred when trying to rename:" + vbNewLine + oldName + vbNewLine _
                                            + "The new file name was:" + vbNewLine + newName + vbNewLine _
                                            + "Windows threw this exception:" + vbNewLine + ex.Message + vbNewLine _
                                            + "Retry?", Me.Text + " - Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1) = DialogResult.Yes
                End Try

                If (Not retry) Then
                    i += 1
                End If

                ' The / operator divides as Double and the result is rounded to Integer, so with 3
                ' files the steps are 33, 67 and 100.
                BackgroundWorker1.ReportProgress(i * 100 / numOfFiles)
            End While

            ' Entries the loop did not reach before a cancel keep their previous state, so those
            ' files stay listed and a further Undo still moves them back.
            Array.Copy(oldFileNames, i, newOldFileNames, i, numOfFiles - i)
            Array.Copy(newFileNames, i, newNewFileNames, i, numOfFiles - i)
            Array.Copy(renamingWasSuccessful, i, newRenamingWasSuccessful, i, numOfFiles - i)

            ' The original arrays are replaced only after the loop, so they stay intact while it
            ' reads them.
            oldFileNames = newOldFileNames
            newFileNames = newNewFileNames
            renamingWasSuccessful = newRenamingWasSuccessful

            undo = False
        Else
            Me.Invoke(Sub() ToolStripStatusLabel1.Text = "Renaming.")

            Dim numOfFiles As Integer = Me.Invoke(Function() ListBox_FilesToRename.Items.Count)
            ' New arrays per run, so only the latest run can be undone; entries for files the loop
            ' does not reach stay Nothing.
            oldFileNames = New String(numOfFiles - 1) {}
            newFileNames = New String(numOfFiles - 1) {}
            renamingWasSuccessful = New Boolean(numOfFiles - 1) {}

            If (Me.Invoke(Function() RadioButton_Rename.Checked)) Then
                ' The counter carries across files; backup holds its value after the last finished
                ' file so a retried file gets the same number again.
                Dim currentNumber As Integer = 0
                Dim backup As Integer = currentNumber
                Dim i As Integer = 0
                While ((i < numOfFiles) AndAlso (Not BackgroundWorker1.CancellationPending))
                    Dim oldName As String = Me.Invoke(Function() ListBox_FilesToRename.Items(i))
                    Dim oldFileName As String = folder + oldName
                    Dim newName As String = ""

                    Dim retry As Boolean = False

                    Try
                        ' The pattern is reread for each file and consumed tag by tag, with
                        ' literal text before each tag copied as it is.
                        Dim remainingPattern As String = Me.Invoke(Function() TextBox_Rename.Text)

                        Dim openBrace As Integer = remainingPattern.IndexOf("<")
                        Dim endIndex As Integer
                        Dim length As Integer

                        Do Until (openBrace < 0)

                            ' Takes the first closing bracket of the remaining text; for
                            ' "Photo_<c3,10,5>.jpg" that gives openBrace 6, endIndex 15, the
                            ' literal "Photo_" and the tag "<c3,10,5>".
                            Dim closeBrace As Integer = remainingPattern.IndexOf(">")
                            endIndex = closeBrace + 1
                            newName += remainingPattern.Substring(0, openBrace)
                            length = endIndex - openBrace

                            Dim innerTag As String = remainingPattern.Substring(openBrace, length)

                            ' The letter after the opening bracket picks the tag kind, and a tag
                            ' with any other letter adds nothing to the name.
                            Select Case innerTag.Chars(1)
                                Case "c"c ' Number original file
                                    Dim commaIndex1 As Integer = innerTag.IndexOf(",")

                                    If (commaIndex1 >= 0) Then
                                        Dim afterComma1 As Integer = commaIndex1 + 1
                                        Dim commaIndex2 As Integer = innerTag.LastIndexOf(",")

                                        ' LastIndexOf finds the same comma when there is only one,
                                        ' so "<c3,10>" goes to the two-part branch.
                                        If (commaIndex2 >= 0 AndAlso commaIndex1 <> commaIndex2) Then
                                            Dim afterComma2 As Integer = commaIndex2 + 1
                                            ' For "<c3,10,5>" the commas sit at 3 and 6, giving
                                            ' digits "3", start "10" and increment "5".
                                            Dim digitsText As String = innerTag.Substring(2, commaIndex1 - 2)
                                            Dim startText As String = innerTag.Substring(afterComma1, commaIndex2 - afterComma1)
                                            Dim incrementText As String = innerTag.Substring(afterComma2, innerTag.Length - 1 - afterComma2)

                                            ' The strings are converted implicitly, so text that
                                            ' is not a number throws and lands in the Catch below.
                                            Dim digits As Integer = digitsText
                                            Dim start As Integer = startText
                                            Dim increment As Integer = incrementText

                                            ' The first file seeds the counter with start, and
                                            ' each later file adds the increment: 010, 015, 020
                                            ' for the example tag.
                                            If (i = 0) Then
                                                currentNumber = start
                                            Else
                                                currentNumber += increment
                                            End If

                                            Dim current As String = currentNumber
                                            ' PadLeft only adds zeros, so a number wider than the
                                            ' digit count, such as 1000 with 3 digits, is kept
                                            ' whole.
                                            current = current.PadLeft(digits, "0"c)
                                            newName += current
                                        Else
                                            Dim digitsText As String = innerTag.Substring(2, commaIndex1 - 2)
                                            ' For "<c3,10>" the start is the text between the
                                            ' comma and the closing bracket, and later files count
                                            ' up by one.
                                            Dim startText As String = innerTag.Substring(afterComma1, innerTag.Length - 1 - afterComma1)

                                            Dim digits As Integer = digitsText
                                            Dim start As Integer = startText

                                            If (i = 0) Then
                                                currentNumber = start
                                            Else
                                                currentNumber += 1
                                            End If

                                            Dim current As String = currentNumber
                                            current = current.PadLeft(digits, "0"c)
                                            newName += current
                                        End If
                                    Else
                                        ' For "<c3>" the digit count is everything between the
                                        ' letter and the bracket; the counter starts at 0 and is
                                        ' raised first, so the first file gets 001.
                                        Dim digitsText As String = innerTag.Substring(2, innerTag.Length - 3)

                                        Dim digits As Integer = digitsText

                                        currentNumber += 1

                                        Dim current As String = currentNumber
                                        current = current.PadLeft(digits, "0"c)
                                        newName += current
                                    End If

                                Case "i"c 'Take substring of original file name
                                    Dim commaIndex As Integer = innerTag.IndexOf(",")

                                    If (commaIndex >= 0) Then
                                        Dim afterComma As Integer = commaIndex + 1
                                        Dim startIndexText As String = innerTag.Substring(2, commaIndex - 2)
                                        ' For "<i4,4>" on "IMG_1234.jpg" this gives start 4 and
                                        ' length 4, adding "1234"; an out-of-range start or length
                                        ' throws and is reported below.
                                        Dim lengthText As String = innerTag.Substring(afterComma, innerTag.Length - 1 - afterComma)

                                        Dim startIndex As Integer = startIndexText
                                        Dim substringLength As Integer = lengthText

                                        newName += oldName.Substring(startIndex, substringLength)
                                    Else
                                        Dim startIndexText As String = innerTag.Substring(2, innerTag.Length - 3)

                                        Dim startIndex As Integer = startIndexText

                                        ' Without a comma the rest of the old name from the start
                                        ' index is taken, so "<i4>" adds "1234.jpg".
                                        newName += oldName.Substring(startIndex)
                                    End If
                            End Select

                            ' Parsing continues after the closing bracket, and whatever follows
                            ' the last tag is appended as literal text.
                            remainingPattern = remainingPattern.Substring(endIndex)
                            openBrace = remainingPattern.IndexOf("<")
                        Loop

                        newName += remainingPattern

                        Dim fileName As String = folder + newName

                        IO.File.Move(oldFileName, fileName)
                        oldFileNames(i) = oldFileName
                        newFileNames(i) = fileName
                        renamingWasSuccessful(i) = True
                    Catch ex As Exception
                        ' The file is recorded as unmoved under its old path, so it stays in the
                        ' list and Undo skips it.
                        oldFileNames(i) = oldFileName
                        newFileNames(i) = oldFileName
                        renamingWasSuccessful(i) = False

                        ' The message shows newName as built so far, which can stop part-way when
                        ' a tag fails to parse.
                        retry = MessageBox.Show("An error occurred when trying to rename:" + vbNewLine + oldFileName + vbNewLine _
                                                + "The (maybe not yet completely parsed) new file name was:" + vbNewLine + folder + newName _
                                                + vbNewLine + "Windows threw this exception:" + vbNewLine + ex.Message _
                                                + vbNewLine + "Retry?", Me.Text + " - Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1) = DialogResult.Yes
                    End Try

                    If (Not retry) Then
                        backup = currentNumber
                        i += 1
                    Else
                        ' A retry restores the counter to its value before this file, so the
                        ' retried name uses the same number.
                        currentNumber = backup
                    End If

                    BackgroundWorker1.ReportProgress(i * 100 / numOfFiles)
                End While
            Else
                Dim i As Integer = 0

                While ((i < numOfFiles) AndAlso (Not BackgroundWorker1.CancellationPending))
                    Dim oldName As String = Me.Invoke(Function() ListBox_FilesToRename.Items(i))
                    Dim oldFileName As String = folder + oldName
                    ' Every occurrence of the Replace text in the bare name is swapped, and the
                    ' folder is added back afterward.
                    Dim fileName As String = folder + oldName.Replace(Me.Invoke(Function() TextBox_Replace.Text), Me.Invoke(Function() TextBox_With.Text))

                    Dim retry As Boolean = False

                    Try
                        IO.File.Move(oldFileName, fileName)
                        oldFileNames(i) = oldFileName
                        newFileNames(i) = fileName
                        renamingWasSuccessful(i) = True
                    Catch ex As Exception
                        oldFileNames(i) = oldFileName
                        newFileNames(i) = oldFileName
                        renamingWasSuccessful(i) = False

                        retry = MessageBox.Show("An error occurred when trying to rename:" + vbNewLine + oldFileName + vbNewLine _
                                                + "The new file name was:" + vbNewLine + fileName + vbNewLine _
                                                + "Windows threw this exception:" + vbNewLine + ex.Message + vbNewLine _
                                                + "Retry?", Me.Text + " - Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1) = DialogResult.Yes
                    End Try

                    If (Not retry) Then
                        i += 1
                    End If

                    BackgroundWorker1.ReportProgress(i * 100 / numOfFiles)
                End While
            End If
        End If

        ' Passing the cancel state on lets RunWorkerCompleted tell an aborted run from a finished
        ' one.
        e.Cancel = BackgroundWorker1.CancellationPending
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ' Raised on the UI thread, so the progress bar can be set directly.
        ToolStripProgressBar1.Value = e.ProgressPercentage
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' Reset labels and buttons
        ListBox_FilesToRename.Items.Clear()
        ' The list is rebuilt from the recorded new paths, so renamed files show their new names
        ' and failed ones their old names.
        For Each fileName As String In newFileNames
            ' Entries a cancelled rename never reached are Nothing and drop out of the list.
            If fileName IsNot Nothing Then
                ListBox_FilesToRename.Items.Add(fileName.Substring(fileName.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1))
            End If
        Next

        If (e.Cancelled) Then
            ToolStripStatusLabel1.Text = "Aborted. Ready."
        Else
            ToolStripStatusLabel1.Text = "Finished. Ready."
        End If

        ToolStripProgressBar1.Value = 0

        ' Cleared before configureControls so the inputs and Undo are enabled again for the next
        ' run.
        working = False
        configureControls()
    End Sub
#End Region

End Class
