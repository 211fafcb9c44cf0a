' Handles the main window's editor commands: opening, saving and closing tabs, undo and redo,
' script validation, find, go-to, export to Lua and comment toggling. Each tab page's first
' control is the MELLANIARichTextBox being edited, and that editor's Tag holds its file path. A
' leading "*" on the page caption marks unsaved text, which SaveTab, CloseTab, FixTitle and Save
' All read or clear. Most commands act on CurrentEditor, and closing the last tab opens an empty
' one, so a tab is always there for them. Validation and export run the text through
' MELLANIALexer, and find settings are shared through S, FindText and FindUp.
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "Editor"
    ''' <summary>
    ''' Each chosen file gets its own tab through NewTab. The dialog starts in the folder of the
    ''' selected editor's file when that file has a path.
    ''' </summary>
    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem.Click, TSBOpen.Click
        Using OFD As New OpenFileDialog
            OFD.Filter = "Supported Files (*.mellania;*.con)|*.mellania;*.con|MELLANIA Files (*.mellania)|*.mellania|CON Files (*.con)|*.con|All Files (*.*)|*.*"
            OFD.Multiselect = True
            OFD.Title = "Choose file(s) to open"

            With Me.CurrentEditor
                If Not String.IsNullOrWhiteSpace(.Tag) Then OFD.InitialDirectory = IO.Path.GetDirectoryName(.Tag)
            End With

            If OFD.ShowDialog = Windows.Forms.DialogResult.OK Then
                For Each file In OFD.FileNames
                    NewTab(file)
                Next
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Undo is called late bound on the selected page's own Tag, which is separate from the
    ''' editor's Tag that holds the file path.
    ''' </summary>
    Private Sub UndoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UndoToolStripMenuItem.Click, TSBUndo.Click
        Me.TCEditor.SelectedTab.Tag.Undo()
    End Sub
    Private Sub RedoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RedoToolStripMenuItem.Click, TSBRedo.Click
        Me.TCEditor.SelectedTab.Tag.Redo()
    End Sub

    ''' <summary>
    ''' Ctrl+Z and Ctrl+Y go through the menu items' PerformClick, so they run the same handlers as
    ''' the menu and toolbar buttons. SuppressKeyPress keeps the key from also reaching the focused
    ''' editor.
    ''' </summary>
    Private Sub FrmMain_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.Z
                    Me.UndoToolStripMenuItem.PerformClick()
                    e.Handled = True
                    e.SuppressKeyPress = True
                Case Keys.Y
                    Me.RedoToolStripMenuItem.PerformClick()
                    e.Handled = True
                    e.SuppressKeyPress = True
                Case Keys.W
                    ' Ctrl+W closes the selected tab with the same unsaved-file prompt as any
                    ' other close.
                    Me.CloseTab(Me.TCEditor.SelectedTab)
                    e.Handled = True
                    e.SuppressKeyPress = True
            End Select
        End If
    End Sub

    Private Sub SaveTab(tp As TabPage, Optional ForcePrompt As Boolean = False)
        ' The first control of every tab page must be an MELLANIARichTextBox, or DirectCast throws. Its
        ' Tag holds the file path, and a blank Tag means the file was never saved.
        Dim Editor = DirectCast(tp.Controls(0), MELLANIARichTextBox)
        ' Save As always shows the dialog, while a plain save shows it only for a file that has no
        ' path yet.
        If ForcePrompt OrElse String.IsNullOrWhiteSpace(Editor.Tag) Then
            Using SFD As New SaveFileDialog
                SFD.Filter = "MELLANIA Files (*.mellania)|*.mellania|CON Files (*.con)|*.con|All Files (*.*)|*.*"
                SFD.OverwritePrompt = True
                SFD.Title = "Choose location to save file"

                With Editor
                    If Not String.IsNullOrWhiteSpace(.Tag) Then SFD.InitialDirectory = IO.Path.GetDirectoryName(.Tag)
                End With

                If SFD.ShowDialog = Windows.Forms.DialogResult.OK Then
                    IO.File.WriteAllText(SFD.FileName, Editor.Text)
                    Editor.Tag = SFD.FileName
                    ' The new caption is the bare file name with no "*", since the text has just
                    ' been written.
                    tp.Text = IO.Path.GetFileName(SFD.FileName)
                    ' The title follows the selected tab, which need not be the one saved.
                    FixTitle()
                    ' LastSavedText holds the text now on disk and is set only after a write
                    ' returns.
                    Editor.LastSavedText = Editor.Text
                End If
            End Using
        Else
            Try
                IO.File.WriteAllText(Editor.Tag, Editor.Text)
                ' A leading "*" on the tab caption and the window title marks unsaved changes. It
                ' is removed only after a successful write, and the title follows the selected tab.
                If tp.Text.StartsWith("*") Then tp.Text = tp.Text.Substring(1)
                FixTitle()
                Editor.LastSavedText = Editor.Text
            Catch ex As Exception
                MessageBox.Show("There was an error saving your file:" & Environment.NewLine & ex.ToString, "Error saving", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click, TSBSave.Click
        Me.SaveTab(Me.TCEditor.SelectedTab)
    End Sub
    Private Sub SaveAsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveAsToolStripMenuItem.Click, TSBSaveAs.Click
        Me.SaveTab(Me.TCEditor.SelectedTab, True)
    End Sub
    ''' <summary>
    ''' Only pages whose caption starts with "*" are saved. An untitled page with changes still
    ''' opens a save dialog, and cancelling it skips just that page.
    ''' </summary>
    Private Sub SaveAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveAllToolStripMenuItem.Click, TSBSaveAll.Click
        For Each tp As TabPage In Me.TCEditor.TabPages
            If tp.Text.StartsWith("*") Then Me.SaveTab(tp)
        Next
    End Sub
    Private Sub FixTitle()
        ' With no tabs the title is the bare program name, and the status label is left alone.
        If Me.TCEditor.TabCount = 0 Then Me.Text = "SHAR Script Helper" : Exit Sub

        Dim c = Me.CurrentEditor
        Dim tpt = c.Parent.Text
        ' For example, tab "*a.mellania" with Tag "mods\a.mellania" gives "*mods\a.mellania - SHAR Script
        ' Helper". An untitled tab uses its caption without the "*".
        Me.Text = If(tpt.StartsWith("*"), "*", "") & If(String.IsNullOrWhiteSpace(c.Tag), tpt.Replace("*", ""), c.Tag) & " - SHAR Script Helper"

        StatusLabel()
    End Sub
    Private Sub TCEditor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TCEditor.SelectedIndexChanged
        ' With no page left there is no editor to title or focus.
        If Me.TCEditor.TabCount = 0 Then Exit Sub

        Me.FixTitle()
        Me.CurrentEditor.Focus()
    End Sub
    ''' <summary>
    ''' Word wrap applies to every open tab, not only the selected one, and Formatting stays True
    ''' for the whole loop.
    ''' </summary>
    Private Sub WordWrapToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles WordWrapToolStripMenuItem.CheckedChanged
        Me.Formatting = True
        For Each tp As TabPage In Me.TCEditor.TabPages
            DirectCast(tp.Controls(0), MELLANIARichTextBox).WordWrap = Me.WordWrapToolStripMenuItem.Checked
        Next
        Me.Formatting = False
    End Sub
    ''' <summary>
    ''' The chosen font is stored in S.Font and pushed to every open editor. Cancelling the dialog
    ''' changes nothing.
    ''' </summary>
    Private Sub FontToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FontToolStripMenuItem.Click
        Using FD As New FontDialog
            FD.Font = S.Font
            If FD.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.Formatting = True
                S.Font = FD.Font
                For Each tp As TabPage In Me.TCEditor.TabPages
                    With DirectCast(tp.Controls(0), MELLANIARichTextBox)
                        .Font = S.Font
                    End With
                Next
                Me.Formatting = False
            End If
        End Using
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

#End Region

#Region "Drag-Drop Files"
    Private Sub FrmMain_DragEnter(sender As Object, e As DragEventArgs) Handles Me.DragEnter
        ' FileDrop carries the paths of all the dropped files. Any other dragged data is refused.
        e.Effect = If(e.Data.GetDataPresent(DataFormats.FileDrop), DragDropEffects.Copy, DragDropEffects.None)
    End Sub
    Private Sub FrmMain_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop
        ' FileDrop data is a String array with one full path per dropped item, and each path is
        ' opened in its own tab.
        Dim Paths As String() = e.Data.GetData(DataFormats.FileDrop)
        For Each file In Paths
            NewTab(file)
        Next
    End Sub
#End Region

#Region "Function Validation"
    ''' <summary>
    ''' Validate's exceptions are not caught here, so syntax errors reach ValidateTab or
    ''' ValidateFolder. Once parsing succeeds, only warnings remain: a name found in none of the
    ''' four function lists, or an argument longer than 63 characters. Warnings never throw; they
    ''' are gathered into one message box.
    ''' </summary>
    Private Sub ValidateScript(Name As String, Text As String, Optional ShowSuccess As Boolean = True)
        Dim Lexer As New MELLANIALexer(Text)
        Dim ast = Lexer.Validate

        ' Names are compared exactly, case included, against the union of level, mission, rewards
        ' and CON functions.
        Dim FunctionList = S.LevelFunctions.Union(S.MissionFunctions).Union(S.RewardsFunctions).Union(S.CONFunctions).ToList
        Dim Warnings As New System.Text.StringBuilder
        For Each fn In ast
            If Not FunctionList.Any(Function(x As MELLANIAFunction) x.Name = fn.Name) Then Warnings.AppendLine("  - Function """ & fn.Name & """ at offset " & fn.Position & " has an unknown function name.")
            ' Max throws on an empty sequence, so a call with no arguments skips the length check.
            ' For example, arguments of 10 and 70 characters give greatest = 70 and one warning
            ' that reports (70).
            If fn.Arguments.Length = 0 Then Continue For
            Dim greatest = fn.Arguments.Max(Function(x As String) x.Length)
            If greatest > 63 Then Warnings.AppendLine("  - Function """ & fn.Name & """ at offset " & fn.Position & " has an argument with more than 63 characters (" & greatest & ").")
        Next

        If Warnings.Length = 0 Then
            ' ShowSuccess is False for folder scans and for export, so only warnings or errors
            ' interrupt them.
            If ShowSuccess Then MessageBox.Show("""" & Name & """ validated successfully.", "Script Validation", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("""" & Name & """ has a valid syntax, but may be invalid due to the following warnings: " & Environment.NewLine & Warnings.ToString, "Script Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
    ''' <summary>
    ''' A missing folder is ignored without a message. Every .mellania and .con file in all
    ''' subfolders is read and validated, and warnings pop up per file while the scan goes on. The
    ''' first file that throws stops the scan, and then the closing success message is not shown.
    ''' </summary>
    Private Sub ValidateFolder(RootDir As String)
        If Not IO.Directory.Exists(RootDir) Then Exit Sub

        For Each file In IO.Directory.GetFiles(RootDir, "*.*", IO.SearchOption.AllDirectories)
            ' EndsWith here is case-sensitive, so a file named "A.MELLANIA" is not validated.
            If {".mellania", ".con"}.Any(Function(x As String) file.EndsWith(x)) Then
                Try
                    Me.ValidateScript(file, IO.File.ReadAllText(file), ShowSuccess:=False)
                Catch ex As Exception
                    MessageBox.Show("""" & file & """ is invalid:" & Environment.NewLine & ex.Message, "Directory Script Validation", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
            End If
        Next

        MessageBox.Show("All scripts in """ & RootDir & """ validated successfully.", "Directory Script Validation", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    ''' <summary>
    ''' Returns True when the text parses, even if warnings were shown, and False after reporting an
    ''' exception. The name shown is the tab caption, with any "*" included.
    ''' </summary>
    Private Function ValidateTab(Optional ShowSuccess As Boolean = True) As Boolean
        With CurrentEditor
            Try
                Me.ValidateScript(.Parent.Text, .Text, ShowSuccess)
                Return True
            Catch ex As Exception
                MessageBox.Show("""" & .Parent.Text & """ is invalid:" & Environment.NewLine & ex.Message, "Script Validation", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' When the exception carries a Position in its Data, the caret is put at that
                ' offset so the error spot shows in the editor.
                If ex.Data.Contains("Position") Then .SelectionStart = ex.Data("Position") : .SelectionLength = 0 : .Focus()
            End Try
        End With

        Return False
    End Function
    Private Sub ValidateScriptToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ValidateScriptToolStripMenuItem.Click, TSBValidate.Click
        Me.ValidateTab()
    End Sub
    ''' <summary>
    ''' The folder picker starts in the current file's folder when the file has a path.
    ''' </summary>
    Private Sub ValidateScriptsInDirectoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ValidateScriptsInDirectoryToolStripMenuItem.Click
        Using FBD As New FolderBrowserDialog
            FBD.Description = "Select folder to validate"
            FBD.ShowNewFolderButton = False
            With CurrentEditor
                If Not String.IsNullOrWhiteSpace(.Tag) Then FBD.SelectedPath = IO.Path.GetDirectoryName(.Tag)
            End With

            If FBD.ShowDialog = Windows.Forms.DialogResult.OK Then Me.ValidateFolder(FBD.SelectedPath)
        End Using
    End Sub
#End Region

#Region "Go To"
    Private Sub GoToToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GoToToolStripMenuItem.Click
        ' FrmGoTo is reused. If it is already open it is only refocused with its number selected,
        ' and the value the user left there is kept.
        With FrmGoTo
            If .Visible Then .Focus() : .NUDValue.Focus() : .NUDValue.Select(0, .NUDValue.Value.ToString.Length) : Exit Sub
            .Location = Me.Location + New Drawing.Size(53, 169)
            If Me.GoToLine Then
                .RBLine.Checked = True
                .NUDValue.Value = Me.CurrentEditor.Text.Substring(0, CurrentEditor.SelectionStart).Split(New Char() {vbLf}).Length
            Else
                .RBOffset.Checked = True
                .NUDValue.Value = CurrentEditor.SelectionStart
            End If
            .Show(Me)
            .NUDValue.Focus()
            ' Selecting the digits lets typing replace the prefilled value at once.
            .NUDValue.Select(0, .NUDValue.Value.ToString.Length)
        End With
    End Sub
#End Region

#Region "Close tab"
    ''' <summary>
    ''' Answering No closes the page without saving, and Cancel keeps it open.
    ''' </summary>
    Private Sub CloseTab(tp As TabPage)
        If tp.Text.StartsWith("*") Then
            Dim r = MessageBox.Show("""" & tp.Text.Substring(1) & """ isn't saved. Save file?", "Unsaved file", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If r = Windows.Forms.DialogResult.Cancel Then Exit Sub
            If r = Windows.Forms.DialogResult.Yes Then
                Me.SaveTab(tp)
                ' A failed or cancelled save leaves the "*", and the tab stays open.
                If tp.Text.StartsWith("*") Then Exit Sub
            End If
        End If

        Me.TCEditor.SuspendLayout()
        ' Mono moves the focus out of a removed page through the tab control's selected index,
        ' which is out of range once the last page goes, so the focus leaves the page first.
        Me.TCEditor.Select()
        Me.TCEditor.TabPages.Remove(tp)
        ' Replacing the last page keeps a selected page and a CurrentEditor in place for the other
        ' handlers.
        If Me.TCEditor.TabCount = 0 Then NewTab("")
        Me.TCEditor.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Finds the page whose header rectangle holds the click. Clicks away from the headers do
    ''' nothing.
    ''' </summary>
    Private Sub TCEditor_MouseClick(sender As Object, e As MouseEventArgs) Handles TCEditor.MouseClick
        Dim ClickedTabPage As TabPage = Nothing
        For tix As Integer = 0 To Me.TCEditor.TabCount - 1
            If Me.TCEditor.GetTabRect(tix).Contains(e.Location) Then ClickedTabPage = Me.TCEditor.TabPages(tix) : Exit For
        Next
        If ClickedTabPage Is Nothing Then Exit Sub

        Select Case e.Button
            Case MouseButtons.Middle
                Me.CloseTab(ClickedTabPage)
            Case MouseButtons.Right
                Me.TCEditor.SelectedTab = ClickedTabPage
                ' The clicked page is stored in the menu's Tag, which the context menu handlers
                ' reach through sender.Owner.Tag.
                Me.CMS_TCEditor.Tag = ClickedTabPage

                ' Opening the file's folder needs a path, so the item is disabled for an unsaved
                ' page.
                Me.OpenFilesDirectoryToolStripMenuItem.Enabled = Not String.IsNullOrWhiteSpace(ClickedTabPage.Controls(0).Tag)

                Me.CMS_TCEditor.Show(Me.TCEditor, e.Location)
        End Select
    End Sub
#End Region

#Region "Reset Functions"
    Private Sub ResetFunctionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResetFunctionsToolStripMenuItem.Click
        ' The default button is No, so pressing Enter keeps the current list. On Yes the settings
        ' are reset and the function list is reloaded.
        If MessageBox.Show("Are you sure you want to reset the function list to default?" & Environment.NewLine & "This action is irreversible.", "Reset Functions", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            S.ResetFunctions()
            Me.LoadFunctions()
        End If
    End Sub
#End Region

#Region "Find"
    Private Sub ReplaceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReplaceToolStripMenuItem.Click
        MessageBox.Show("Replace functionality not yet available.", "Not supported", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    Public Sub Find()
        ' FrmFind is reused. When it is already open it is only refocused; otherwise it is placed
        ' over this window and filled from the last search settings before it is shown.
        With FrmFind
            If .Visible Then .Focus() : .TxtFind.Focus() : .TxtFind.SelectAll() : Exit Sub
            .Location = Me.Location + New Drawing.Size(53, 169)
            .TxtFind.Text = Me.FindText
            .CBMatchCase.Checked = S.FindMatchCase
            .CBWrapAround.Checked = S.FindWrapAround
            .RBUp.Checked = Me.FindUp
            .Show(Me)
        End With
    End Sub
    Public Sub FindNext()
        ' An empty search text opens the Find window instead of searching.
        If Me.FindText.Length = 0 Then Me.Find() : Exit Sub
        If Not Me.FindNext(Me.FindUp) Then MessageBox.Show("Cannot find """ & Me.FindText & """ in """ & Me.TCEditor.SelectedTab.Text & """.", "Find Next", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    ''' <summary>
    ''' Searches from the selection and returns whether a match was selected. Searching down starts
    ''' after the selection's end, so the current match is skipped, and searching up looks only at
    ''' the text before the selection start. Case follows S.FindMatchCase.
    ''' </summary>
    Private Function FindNext(FindUp As Boolean) As Boolean
        With CurrentEditor
            Dim Mode = If(S.FindMatchCase, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            Dim pos As Integer
            If FindUp Then
                ' For example, text "abcabc" with the caret at 4, searching up for "bc": the
                ' prefix "abca" has its last "bc" at 1, so characters 1 to 3 are selected.
                pos = .Text.Substring(0, .SelectionStart).LastIndexOf(Me.FindText, Mode)
                If pos >= 0 Then
                    .SelectionStart = pos
                    .SelectionLength = Me.FindText.Length
                    Return True
                ElseIf S.FindWrapAround Then
                    ' Wrapping upward takes the last match from the selection start to the end.
                    ' Because pos is relative to that suffix, it is added to SelectionStart.
                    pos = .Text.Substring(.SelectionStart).LastIndexOf(Me.FindText, Mode)
                    If pos >= 0 Then
                        .SelectionStart += pos
                        .SelectionLength = Me.FindText.Length
                        Return True
                    End If
                End If
            Else
                ' For example, in "abcabc" with "bc" selected at 1, the suffix from 3 is "abc"
                ' with "bc" at 1, so the new start is 1 + 2 + 1 = 4.
                pos = .Text.Substring(.SelectionStart + .SelectionLength).IndexOf(Me.FindText, Mode)
                If pos >= 0 Then
                    .SelectionStart += .SelectionLength + pos
                    .SelectionLength = Me.FindText.Length
                    Return True
                ElseIf S.FindWrapAround Then
                    ' Wrapping downward takes the first match before the selection start, whose
                    ' index is already absolute.
                    pos = .Text.Substring(0, .SelectionStart).IndexOf(Me.FindText, Mode)
                    If pos >= 0 Then
                        .SelectionStart = pos
                        .SelectionLength = Me.FindText.Length
                        Return True
                    End If
                End If
            End If
        End With
        Return False
    End Function
    Private Sub FindToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FindToolStripMenuItem.Click
        Me.Find()
    End Sub
    Private Sub FindNextToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FindNextToolStripMenuItem.Click
        Me.FindNext()
    End Sub
#End Region

#Region "Settings Directory"
    Private Sub OpenSettingsDirectoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenSettingsDirectoryToolStripMenuItem.Click
        ' Explorer opens the folder that holds the settings file.
        Process.Start("explorer.exe", "/open, " & IO.Path.GetDirectoryName(Settings.SettingsFile))
    End Sub
#End Region

#Region "Tab ContextMenuStrip Handlers"
    Private Sub CloseTabToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseTabToolStripMenuItem.Click
        Me.CloseTab(sender.Owner.Tag)
    End Sub
    Private Sub SaveToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem1.Click
        Me.SaveTab(sender.Owner.Tag)
    End Sub
    Private Sub SaveAsToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles SaveAsToolStripMenuItem1.Click
        Me.SaveTab(sender.Owner.Tag, True)
    End Sub
    Private Sub OpenFilesDirectoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenFilesDirectoryToolStripMenuItem.Click
        With DirectCast(sender.Owner.Tag.Controls(0), MELLANIARichTextBox)
            If String.IsNullOrWhiteSpace(.Tag) Then Exit Sub
            ' The /select switch opens the containing folder with the file highlighted, and the
            ' path is quoted so spaces survive.
            Process.Start("explorer.exe", "/select, """ & .Tag & """")
        End With
    End Sub
#End Region

#Region "Export as Game.lua"
    Private Sub ExportAsGameLuaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportAsGameLuaToolStripMenuItem.Click
        Try
            ' Validation runs first without the success box. A parse error stops the export, while
            ' warnings are shown but do not stop it.
            If Not Me.ValidateTab(ShowSuccess:=False) Then Exit Sub

            With CurrentEditor
                Using SFD As New SaveFileDialog
                    SFD.Filter = "Lua Files (*.lua)|*.lua|All Files (*.*)|*.*"
                    SFD.OverwritePrompt = True
                    SFD.Title = "Choose save location"
                    ' A saved file suggests its own folder and its base name with .lua, so
                    ' a.mellania gives a.lua.
                    If Not String.IsNullOrWhiteSpace(.Tag) Then SFD.InitialDirectory = IO.Path.GetDirectoryName(.Tag) : SFD.FileName = IO.Path.GetFileNameWithoutExtension(.Tag) & ".lua"

                    If SFD.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ' A fresh lexer is built on the editor text, and its BuildGameLua output
                        ' is written as the whole file.
                        Dim Lexer As New MELLANIALexer(.Text)
                        IO.File.WriteAllText(SFD.FileName, Lexer.BuildGameLua)
                        MessageBox.Show("Exported """ & .Parent.Text & """ as Game.Lua file successfully", "Export Successful", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End Using
            End With
        Catch ex As Exception
            ' Any exception from the dialog, lexing or writing is reported here with its full
            ' ToString.
            MessageBox.Show("There was an error exporting """ & Me.TCEditor.SelectedTab.Text & """ as Game.Lua file:" & Environment.NewLine & ex.ToString, "Export Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Toolbar"
    Private Sub TSBClose_Click(sender As Object, e As EventArgs) Handles TSBClose.Click, CloseToolStripMenuItem.Click
        Me.CloseTab(Me.TCEditor.SelectedTab)
    End Sub
    Private Sub TSBCloseAll_Click(sender As Object, e As EventArgs) Handles TSBCloseAll.Click, CloseAllToolStripMenuItem.Click
        ' Pages are closed from the last index down, so removing one does not shift the pages not
        ' yet visited. A Cancel or a failed save leaves that page and the loop goes on. Closing
        ' the final page opens a new empty one.
        For tix As Integer = Me.TCEditor.TabCount - 1 To 0 Step -1
            Me.CloseTab(Me.TCEditor.TabPages(tix))
        Next
    End Sub
    Private Sub TSBComment_Click(sender As Object, e As EventArgs) Handles TSBComment.Click
        With Me.CurrentEditor
            If .SelectedText.Length = 0 Then
                .SelectedText = "//"
            Else
                .SelectedText = "/*" & .SelectedText & "*/"
            End If
        End With
    End Sub
    ''' <summary>
    ''' Tries several forms in order: a selected block comment, a selected single line that starts
    ''' with "//", and a caret just before or between the two slashes of "//". Otherwise it scans
    ''' whole lines or searches back from the caret.
    ''' </summary>
    Private Sub TSBUncomment_Click(sender As Object, e As EventArgs) Handles TSBUncomment.Click
        With Me.CurrentEditor
            If .SelectedText.StartsWith("/*") AndAlso .SelectedText.TrimEnd.EndsWith("*/") Then
                .SelectionLength = .SelectedText.IndexOf("*/") + 2
                .SelectedText = .SelectedText.Substring(2, .SelectedText.Length - 4)
            ' A selection of one line that starts with "//"; several lines go to the loop below.
            ElseIf .SelectedText.StartsWith("//") AndAlso Not .SelectedText.Contains(vbLf) Then
                .SelectedText = .SelectedText.Substring(2)
            ' Caret directly before "//": the two slashes are removed. The length check keeps
            ' Substring in range near the end of the text.
            ElseIf .SelectionLength = 0 AndAlso .TextLength - .SelectionStart >= 2 AndAlso .Text.Substring(.SelectionStart, 2) = "//" Then
                .SelectionLength = 2
                .SelectedText = ""
            ' Caret between the two slashes: the selection is moved back one so it covers both.
            ElseIf .SelectionLength = 0 AndAlso .SelectionStart >= 1 AndAlso .TextLength - .SelectionStart >= 1 AndAlso .Text.Substring(.SelectionStart - 1, 2) = "//" Then
                .SelectionStart -= 1
                .SelectionLength = 2
                .SelectedText = ""
            Else
                ' The start of the line that holds the selection start is one past the previous
                ' line feed, or 0 on the first line, where LastIndexOf gives -1.
                Dim LineStartPos As Integer = Math.Max(0, .Text.Substring(0, .SelectionStart).LastIndexOf(vbLf) + 1)

                Dim NewLinesCount As Integer = .SelectedText.Split(New Char() {vbLf}).Length
                If NewLinesCount > 1 Then
                    ' Each selected line loses its leading "//" in turn, starting from the first
                    ' line. The loop stops at the first line that does not begin with "//" at its
                    ' very start, so an indented line stops it, or at the last line of the text.
                    ' The next line start is found just past the next line feed.
                    For tix As Integer = 1 To NewLinesCount
                        If Not .Text.Substring(LineStartPos).StartsWith("//") Then Exit For
                        .SelectionStart = LineStartPos
                        .SelectionLength = 2
                        .SelectedText = ""
                        LineStartPos = .Text.IndexOf(vbLf, LineStartPos + 1)
                        If LineStartPos = -1 Then Exit For
                        LineStartPos += 1
                    Next
                Else
                    For tix As Integer = .SelectionStart - 1 To Math.Max(1, LineStartPos) Step -1
                        Select Case .Text(tix)
                            Case "*"
                                If .Text(tix - 1) = "/" Then
                                    Dim CPos As Integer = .Text.Substring(.SelectionStart).IndexOf("*/")
                                    If CPos > -1 Then
                                        CPos += .SelectionStart
                                        .SelectionStart = tix - 1
                                        .SelectionLength = CPos - .SelectionStart + 2
                                        .SelectedText = .Text.Substring(.SelectionStart + 2, .SelectionLength - 4)
                                        Exit For
                                    End If
                                End If
                            Case "/"
                                If .Text(tix - 1) = "/" Then
                                    .SelectionStart = tix - 1
                                    .SelectionLength = 2
                                    .SelectedText = ""
                                    Exit For
                                End If
                        End Select
                    Next
                End If
            End If
        End With
    End Sub
    Private Sub CutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CutToolStripMenuItem.Click, TSBCut.Click, CutToolStripMenuItem1.Click
        With Me.CurrentEditor
            ' Clipboard.SetText throws on an empty string, so nothing happens without a selection.
            If .SelectionLength <= 0 Then Exit Sub
            Clipboard.SetText(.SelectedText)
            .SelectedText = ""
        End With
    End Sub
#End Region

End Class
