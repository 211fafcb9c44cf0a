' Builds the form's two side trees and manages its editor tabs. LoadFunctions fills TVFunctions
' with four groups of function definitions from S, plus a Templates group read from TemplatesDir.
' LoadFilepathHelperDirectories fills TVFiles from the directories listed in S. Both trees are
' filled by the recursive LoadTreenodeDir, which puts a file's path in its node's Tag.
' Double-clicking a node inserts a function call, a template or a relative path at the cursor of
' CurrentEditor. NewTab creates a tab holding a text box, a line-number strip and an UndoManager
' in the tab's Tag, and RTB_TextChanged relies on that Tag and on LastSavedText to mark unsaved
' tabs with "*".
Imports System.IO
Imports System.Reflection
Imports System.Text

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    Public Sub LoadFunctions()
        ' BeginUpdate holds off redrawing until EndUpdate further down, and Clear makes each call
        ' rebuild the whole tree rather than append to it.
        TVFunctions.BeginUpdate()
        TVFunctions.Nodes.Clear()

        'Load all commands
        Dim MasterCategories As New Dictionary(Of String, TreeNode)

        'LEVEL FUNCTIONS
        Dim LevelFunctions = TVFunctions.Nodes.Add("Level Functions")
        ' "All Functions" is added before any category node, so it stays the first child of the
        ' group; category nodes are attached only after the loop.
        Dim AllLevelFunctions = LevelFunctions.Nodes.Add("All Functions")
        ' Functions are visited in name order, so every node below, in All Functions and in each
        ' category, lists its functions alphabetically.
        For Each Func In S.LevelFunctions.OrderBy(Function(x) x.Name)
            AllLevelFunctions.Nodes.Add(Func.Name).Tag = Func
            ' A function appears under All Functions and again under every category it lists.
            For Each Category In Func.Categories
                Dim CategoryNode As TreeNode
                ' Dictionary keys compare case-sensitively by default, so categories that differ
                ' only in case become separate nodes.
                If MasterCategories.ContainsKey(Category) Then
                    CategoryNode = MasterCategories(Category)
                Else
                    CategoryNode = New TreeNode(Category)
                    MasterCategories(Category) = CategoryNode
                End If
                CategoryNode.Nodes.Add(Func.Name).Tag = Func
            Next

        Next
        ' Categories are attached in key order, whatever order they were first met in; for
        ' example, "B" in [Z] and "A" in [Z, Y] give Y: A, then Z: A, B.
        For Each Category In MasterCategories.OrderBy(Function(x) x.Key)
            LevelFunctions.Nodes.Add(Category.Value)
        Next
        LevelFunctions.Expand()


        'MISSION FUNCTIONS
        MasterCategories = New Dictionary(Of String, TreeNode)
        ' Same steps as the level group, with a fresh dictionary so categories never merge across
        ' groups.
        Dim MissionFunctions = TVFunctions.Nodes.Add("Mission Functions")
        Dim AllMissionFunctions = MissionFunctions.Nodes.Add("All Functions")
        For Each Func In S.MissionFunctions.OrderBy(Function(x) x.Name)
            AllMissionFunctions.Nodes.Add(Func.Name).Tag = Func
            For Each Category In Func.Categories
                Dim CategoryNode As TreeNode
                If MasterCategories.ContainsKey(Category) Then
                    CategoryNode = MasterCategories(Category)
                Else
                    CategoryNode = New TreeNode(Category)
                    MasterCategories(Category) = CategoryNode
                End If
                CategoryNode.Nodes.Add(Func.Name).Tag = Func
            Next
        Next
        For Each Category In MasterCategories.OrderBy(Function(x) x.Key)
            MissionFunctions.Nodes.Add(Category.Value)
        Next
        MissionFunctions.Expand()

        'REWARDS FUNCTIONS
        MasterCategories = New Dictionary(Of String, TreeNode)
        ' Same steps for the rewards functions.
        Dim RewardsFunctions = TVFunctions.Nodes.Add("Rewards Functions")
        Dim AllRewardsFunctions = RewardsFunctions.Nodes.Add("All Functions")
        For Each Func In S.RewardsFunctions.OrderBy(Function(x) x.Name)
            AllRewardsFunctions.Nodes.Add(Func.Name).Tag = Func
            For Each Category In Func.Categories
                Dim CategoryNode As TreeNode
                If MasterCategories.ContainsKey(Category) Then
                    CategoryNode = MasterCategories(Category)
                Else
                    CategoryNode = New TreeNode(Category)
                    MasterCategories(Category) = CategoryNode
                End If
                CategoryNode.Nodes.Add(Func.Name).Tag = Func
            Next
        Next
        For Each Category In MasterCategories.OrderBy(Function(x) x.Key)
            RewardsFunctions.Nodes.Add(Category.Value)
        Next
        RewardsFunctions.Expand()

        'CON FUNCTIONS
        MasterCategories = New Dictionary(Of String, TreeNode)
        ' Same steps for the CON functions.
        Dim CONFunctions = TVFunctions.Nodes.Add("CON Functions")
        Dim AllCONFunctions = CONFunctions.Nodes.Add("All Functions")
        For Each Func In S.CONFunctions.OrderBy(Function(x) x.Name)
            AllCONFunctions.Nodes.Add(Func.Name).Tag = Func
            For Each Category In Func.Categories
                Dim CategoryNode As TreeNode
                If MasterCategories.ContainsKey(Category) Then
                    CategoryNode = MasterCategories(Category)
                Else
                    CategoryNode = New TreeNode(Category)
                    MasterCategories(Category) = CategoryNode
                End If
                CategoryNode.Nodes.Add(Func.Name).Tag = Func
            Next
        Next
        For Each Category In MasterCategories.OrderBy(Function(x) x.Key)
            CONFunctions.Nodes.Add(Category.Value)
        Next
        CONFunctions.Expand()

        ' Template errors only show a message; the function groups are already built and EndUpdate
        ' below still runs.
        Try
            'Load templates
            If Not Directory.Exists(TemplatesDir) Then Directory.CreateDirectory(TemplatesDir)
            ' The Templates node is built detached and added only if it has children, so an empty
            ' directory shows no group, while an empty subfolder still counts as a child.
            Dim Templates As New TreeNode("Templates")
            LoadTreenodeDir(TemplatesDir, Templates)
            If Templates.Nodes.Count > 0 Then
                TVFunctions.Nodes.Add(Templates)
                Templates.Expand()
            End If
        Catch ex As Exception
            MessageBox.Show("There was an error loading user templates:" & Environment.NewLine & ex.ToString, "Error loading templates", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        TVFunctions.EndUpdate()

        'Print statistics about functions with parameters
        Dim FinalFunctions = S.LevelFunctions.
            Union(S.MissionFunctions).
            Union(S.RewardsFunctions).
            Union(S.CONFunctions).
            ToList

        ' Union drops items its default equality treats as equal, so a function found in more than
        ' one list is counted once.
        Console.WriteLine("Loaded " & FinalFunctions.Count & " functions")

        'Functions with unknown parameters
        Dim TotalFuncsWithUnknownParams As Integer = 0
        Dim UnknownSb As New StringBuilder
        For Each Func In FinalFunctions
            ' Null or empty parameter lists are skipped, and a function counts once however many
            ' of its parameter names contain "Unknown" (a case-sensitive match).
            If Func.Parameters IsNot Nothing AndAlso Func.Parameters.Count > 0 Then
                If Func.Parameters.Any(Function(x) x.Name.Contains("Unknown")) Then
                    TotalFuncsWithUnknownParams += 1
                End If
            End If
        Next
        Console.WriteLine(vbTab & TotalFuncsWithUnknownParams & " functions have unknown parameters")

    End Sub

    Public Sub LoadFilepathHelperDirectories()
        TVFiles.BeginUpdate()
        TVFiles.Nodes.Clear()
        For Each file In S.FilepathHelperDirectories
            ' The trailing separator stays in the root node's text; TVFiles_NodeMouseDoubleClick
            ' strips that text from file paths, so inserted paths start at the subfolder with no
            ' leading separator.
            If Not file.EndsWith(Path.DirectorySeparatorChar) Then file &= Path.DirectorySeparatorChar
            ' Directories that do not exist are skipped without any message.
            If Directory.Exists(file) Then
                LoadTreenodeDir(file, TVFiles.Nodes.Add(file), True)
            End If
        Next
        TVFiles.EndUpdate()
    End Sub

    ''' <summary>
    ''' Adds, depth-first, a node for each subfolder and then one for each file, in the order the
    ''' file system returns them; folder nodes get no Tag, and file nodes get their path.
    ''' </summary>
    Private Sub LoadTreenodeDir(rootDir As String, rootNode As TreeNode, Optional IncludeImage As Boolean = False)

        For Each dir As String In Directory.GetDirectories(rootDir)
            ' Directory.GetDirectories returns paths without a trailing separator, so the last
            ' piece of the split is the folder's own name.
            Dim strs = dir.Split(Path.DirectorySeparatorChar)
            Dim newNode = rootNode.Nodes.Add(strs.Last)
            If IncludeImage Then
                ' With images on, folders use fixed index 0 and files without an extension use
                ' fixed index 1 of the tree's image list.
                newNode.ImageIndex = 0
                newNode.SelectedImageIndex = 0
            End If
            LoadTreenodeDir(dir, newNode, IncludeImage)
        Next

        For Each file In Directory.GetFiles(rootDir, "*.*", SearchOption.TopDirectoryOnly)
            Dim newNode = rootNode.Nodes.Add(Path.GetFileName(file))

            If IncludeImage Then
                ' Lowercasing lets ".EXE" and ".exe" share one cached icon.
                Dim Extension = Path.GetExtension(file).ToLower
                If String.IsNullOrWhiteSpace(Extension) Then
                    newNode.ImageIndex = 1
                    newNode.SelectedImageIndex = 1
                Else
                    Dim UseFileIcon As Boolean = False
                    ' Only these extensions get a per-file icon, cached under the file's path;
                    ' every other extension shares a single icon cached under the extension.
                    If Extension = ".exe" Or Extension = ".lnk" Or Extension = ".ico" Then
                        If IL_TVFiles.Images.ContainsKey(file) Then
                            UseFileIcon = True
                        Else
                            Dim fileIcon = Icon.ExtractAssociatedIcon(file)

                            ' If no icon comes back, UseFileIcon stays False and the file falls
                            ' back to the icon for its extension.
                            If fileIcon IsNot Nothing Then
                                IL_TVFiles.Images.Add(file, fileIcon)
                                UseFileIcon = True
                            End If
                        End If
                    End If

                    If UseFileIcon Then
                        newNode.ImageKey = file
                        newNode.SelectedImageKey = file
                    Else
                        If Not IL_TVFiles.Images.ContainsKey(Extension) Then
                            ' Each extension's icon is looked up only once and then reused from
                            ' IL_TVFiles for every later file with that extension.
                            Dim extensionIcon = IconReader.GetFileIcon(Extension, IconReader.IconSize.Small, False)
                            IL_TVFiles.Images.Add(Extension, extensionIcon)
                        End If
                        newNode.ImageKey = Extension
                        newNode.SelectedImageKey = Extension
                    End If
                End If
            End If

            ' Tag is set whether or not images are used; TVFunctions_NodeMouseDoubleClick treats a
            ' String Tag as a template path.
            newNode.Tag = file
        Next
    End Sub

    Private Sub NewTab(Optional filePath As String = "")
        ' Calls from other threads re-run NewTab on the UI thread through Invoke and return once
        ' it has finished.
        If Me.InvokeRequired Then
            Me.Invoke(New NewTabDelegate(AddressOf NewTab), filePath)
            Exit Sub
        End If

        'Handle already open file
        If Not String.IsNullOrWhiteSpace(filePath) Then
            For Each existingTab As TabPage In TCEditor.TabPages
                ' Controls(0) is the text box because NewTab adds it before the line-number strip;
                ' changing that order would break this cast.
                Dim rtb = CType(existingTab.Controls(0), MELLANIARichTextBox)
                ' Paths are matched without regard to case against the path that NewTab stored in
                ' the box's Tag once the file had loaded.
                If Not String.IsNullOrWhiteSpace(rtb.Tag) AndAlso filePath.Equals(rtb.Tag.ToString, StringComparison.OrdinalIgnoreCase) Then
                    'Switch to tab that already has this file open
                    TCEditor.SelectedTab = existingTab
                    rtb.Focus()
                    Exit Sub
                End If
            Next
        End If

        ' The number starts at one more than the count of "new" tabs, with "*" ignored, and the
        ' loop then skips any number already in use; for example, "new 1" and "new 3" give 3,
        ' which is taken, so the tab becomes "new 4".
        Dim NextNewTabNumber As Integer = 1
        For Each tp As TabPage In TCEditor.TabPages
            If tp.Text.Replace("*", "").StartsWith("new ") Then NextNewTabNumber += 1
        Next

        'Handle "new N" skipping when opening files after the end
        Do While TCEditor.TabPages.OfType(Of TabPage).Any(Function(x) x.Text.Replace("*", "").Equals("new " & NextNewTabNumber, StringComparison.OrdinalIgnoreCase))
            NextNewTabNumber += 1
        Loop


        'Then, create a tab in the tab control
        Dim Tab As New TabPage("new " & NextNewTabNumber)

        'Create a new textbox in the tab
        Dim newTextBox As New MELLANIARichTextBox With {
            .Dock = DockStyle.Fill,
            .WordWrap = WordWrapToolStripMenuItem.Checked,
            .Font = S.Font,
            .AutoWordSelection = False,
            .AcceptsTab = True,
            .HideSelection = False,
            .ContextMenuStrip = CMS_RTB
        }
        ' The strip is added after the text box, which keeps the text box at Controls(0).
        Dim newLineOffsetLabel As New RTBLineNumbers(newTextBox) With {
            .Dock = DockStyle.Left,
            .BackColor = newTextBox.BackColor,
            .MinWidth = 30
        }
        ' If the file cannot be read, the error is shown and the tab stays a blank "new N" with no
        ' path in Tag.
        If Not String.IsNullOrWhiteSpace(filePath) AndAlso File.Exists(filePath) Then
            Try
                ' Tag and the tab title are set only after the read succeeds.
                newTextBox.Text = File.ReadAllText(filePath)
                newTextBox.Tag = filePath
                Tab.Text = Path.GetFileName(filePath)
            Catch ex As Exception
                MessageBox.Show("There was an error opening your file:" & Environment.NewLine & ex.ToString, "Error opening", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        ' The handlers are attached after the file text is loaded, so loading does not run
        ' RTB_TextChanged.
        AddHandler newTextBox.TextChanged, AddressOf RTB_TextChanged
        AddHandler newTextBox.TextChangedComplete, AddressOf RTB_TextChangedComplete
        AddHandler newTextBox.SelectionChanged, AddressOf RTB_SelectionChanged

        Tab.Controls.Add(newTextBox)
        Tab.Controls.Add(newLineOffsetLabel)
        ' Selecting the new tab makes it the current editor.
        TCEditor.TabPages.Add(Tab)
        TCEditor.SelectedTab = Tab
        newTextBox.HighlightSyntax()

        'Create a record manager and store it in the tab while we're loading
        'This will last the lifetime of the tab. We don't have to worry about
        'storing the variable; just set it into the tab.Tag
        Tab.Tag = New UndoManager(newTextBox)
        'Focus the textbox
        newTextBox.Focus()

        'I don't know where this and any other scroll code does. But leave
        'it here for good measure
        newTextBox.AutoWordSelection = True
        newTextBox.AutoWordSelection = False

        ' Storing the loaded text as the saved baseline makes a new tab start without "*".
        newTextBox.LastSavedText = newTextBox.Text

        FixTitle()
    End Sub

    Private Sub RTB_TextChanged(sender As Object, e As EventArgs)
        ' While Formatting is set, changes are ignored entirely: no undo state is saved and "*" is
        ' not updated.
        If Formatting Then Exit Sub
        Dim RTB = CType(sender, MELLANIARichTextBox)
        Dim Tab = CType(RTB.Parent, TabPage)
        ' Tab.Tag is Object, so Save is called late-bound on the UndoManager that NewTab stored
        ' there, once for each change.
        Tab.Tag.Save()
        ' The star follows a comparison with the saved text, so editing back to exactly the saved
        ' text removes "*" again.
        If Not RTB.LastSavedText = RTB.Text Then
            If Not Tab.Text.StartsWith("*") Then Tab.Text = "*" & Tab.Text
        Else
            If Tab.Text.StartsWith("*") Then Tab.Text = Tab.Text.Substring(1)
        End If
        FixTitle()
    End Sub

    Private Sub RTB_TextChangedComplete(sender As MELLANIARichTextBox)

    End Sub

    ''' <summary>
    ''' Refreshes the status line and enables both sets of Cut, Copy and Delete items only while
    ''' text is selected; any exception is ignored, so the label may keep earlier text.
    ''' </summary>
    Private Sub StatusLabel()
        Try
            Dim rtb = CurrentEditor
            ' Position is SelectionStart, a zero-based character offset.
            LblStatus.Text = "Length : " & rtb.TextLength _
                & " | Lines : " & rtb.Lines.Length _
                & " | Position : " & rtb.SelectionStart

            If rtb.SelectionLength > 0 Then
                LblStatus.Text &= " | Selection Length : " & rtb.SelectionLength
                CutToolStripMenuItem.Enabled = True
                CopyToolStripMenuItem.Enabled = True
                DeleteToolStripMenuItem.Enabled = True

                CutToolStripMenuItem1.Enabled = True
                CopyToolStripMenuItem1.Enabled = True
                DeleteToolStripMenuItem1.Enabled = True
            Else
                CutToolStripMenuItem.Enabled = False
                CopyToolStripMenuItem.Enabled = False
                DeleteToolStripMenuItem.Enabled = False

                CutToolStripMenuItem1.Enabled = False
                CopyToolStripMenuItem1.Enabled = False
                DeleteToolStripMenuItem1.Enabled = False
            End If
        Catch

        End Try
    End Sub

    Private Sub RTB_SelectionChanged(sender As Object, e As EventArgs)
        StatusLabel()
    End Sub

    Private Sub TVFunctions_NodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TVFunctions.NodeMouseDoubleClick
        If TVFunctions.SelectedNode Is Nothing Then Exit Sub
        ' Acts only when the double-clicked node is the selected one.
        If e.Node Is Nothing OrElse Not e.Node.Equals(TVFunctions.SelectedNode) Then Exit Sub
        If e.Node.Tag Is Nothing Then Exit Sub

        Dim type = e.Node.Tag.GetType
        ' Function nodes carry an MELLANIAFunction and template nodes carry the file path as a String.
        ' Category and folder nodes have no Tag and were rejected above.
        If type Is GetType(MELLANIAFunction) Then
            Dim Func = CType(e.Node.Tag, MELLANIAFunction)

            Dim rtb = CurrentEditor
            rtb.SuspendLayout()

            ' Prefix holds the call text, with a "{params}" placeholder for the parameters.
            Dim sb As New StringBuilder(Func.Prefix)
            If Func.Parameters IsNot Nothing AndAlso Func.Parameters.Count > 0 Then

                'Get parameters and prompt user
                Using cmdParams As New FrmCommandParameters(Func)
                    ' Cancelling the dialog leaves the editor untouched apart from resuming
                    ' layout.
                    If Not cmdParams.ShowDialog = DialogResult.OK Then
                        rtb.ResumeLayout()
                        Exit Sub
                    End If

                    ' Values are joined with ", ", and any value that does not parse as a Double
                    ' under the current culture is wrapped in double quotes; for example, "5" and
                    ' "door" give 5, "door".
                    sb.Replace("{params}", String.Join(", ", cmdParams.Parameters.Select(Function(x) As String
                                                                                             Dim tmp As Double
                                                                                             If Not Double.TryParse(x, tmp) Then Return """" & x & """"
                                                                                             Return x
                                                                                         End Function)))
                End Using
            Else
                sb.Replace("{params}", "")
            End If

            ' When the setting is on, a fixed marker comment is added at the end of the call line.
            If S.AskIan Then
                sb.Append(" // <<<===--- ASK ROB ABOUT THIS COMMAND.")
            End If

            ' The cursor goes to the start of the line after the call. With a suffix it goes to
            ' the end of the body line instead, so the line break and the suffix come after it.
            Dim AfterCursor As String = ""
            If String.IsNullOrWhiteSpace(Func.Suffix) Then
                ' AppendLine adds Environment.NewLine, so the cursor lands on a fresh line after
                ' the call.
                sb.AppendLine()
            Else
                AfterCursor = Environment.NewLine & Func.Suffix
            End If

            'Mimic copying indentation from previous line
            Dim CurrentLineIndent = rtb.GetCurrentLineIndentLevel
            If CurrentLineIndent > 0 Then
                ' Only text after each LF is indented, since the first line continues the existing
                ' indent at the cursor; with an indent of 2, "a" CR LF "b" becomes "a" CR LF, two
                ' tabs, "b".
                sb.Replace(vbLf, vbLf & New String(vbTab, CurrentLineIndent))
                AfterCursor = AfterCursor.Replace(vbLf, vbLf & New String(vbTab, CurrentLineIndent))
            End If

            'Insert the text. The box gives the cursor's place after the part before it, as it
            'counts a CR LF as one character on Windows and as two on Mono.
            rtb.SelectedText = sb.ToString
            ' For example, with suffix "end", sb is "If(x)" and AfterCursor is a line break
            ' followed by "end"; the cursor is read just after "If(x)" and then restored there.
            Dim newSelectionStart = rtb.SelectionStart
            rtb.SelectedText = AfterCursor

            'Set the new selection start and reset the length
            rtb.SelectionStart = newSelectionStart
            rtb.SelectionLength = 0

            rtb.ResumeLayout()
            rtb.Focus()
        ElseIf type Is GetType(String) Then

            ' Any error, such as a missing template file, shows a message and stops the insertion.
            Try
                Dim rtb = CurrentEditor
                ' The appended newline moves the cursor to a new line, and the marker, if added,
                ' goes after that line break.
                Dim templateText = File.ReadAllText(TVFunctions.SelectedNode.Tag) & Environment.NewLine
                If S.AskIan Then
                    templateText &= " // <<<===--- ASK ROB ABOUT THIS COMMAND."
                End If

                'Mimic copying indentation from previous line
                Dim CurrentLineIndent = rtb.GetCurrentLineIndentLevel
                If CurrentLineIndent > 0 Then
                    ' Lines after the first are indented to match the current line, including the
                    ' one that follows the trailing newline.
                    templateText = templateText.Replace(vbLf, vbLf & New String(vbTab, CurrentLineIndent))
                End If

                rtb.SuspendLayout()
                'Insert the text
                rtb.SelectedText = templateText

                'The cursor already stands after the template; reset the length
                rtb.SelectionLength = 0

                rtb.ResumeLayout()
                rtb.Focus()
            Catch ex As Exception
                MessageBox.Show("There was an error inserting your template:" & Environment.NewLine & ex.ToString, "Insert Template Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub TVFiles_NodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TVFiles.NodeMouseDoubleClick
        If TVFiles.SelectedNode Is Nothing Then Exit Sub
        If e.Node Is Nothing OrElse Not e.Node.Equals(TVFiles.SelectedNode) Then Exit Sub
        ' Folder and root nodes have no Tag, so only file nodes get past this check, and each of
        ' them has a root above it.
        If TVFiles.SelectedNode.Tag Is Nothing Then Exit Sub

        'Calculate the command. Copy the parent until we have the root node parent
        'Then remove that part and everything before it from the filepath
        Dim parentNode = e.Node.Parent
        While parentNode.Parent IsNot Nothing
            parentNode = parentNode.Parent
        End While
        ' Every occurrence of the root text is removed, then "/" becomes "\"; for example, root
        ' "C:\Game\" and file "C:\Game\maps\a.map" give "maps\a.map".
        Dim filepath = e.Node.Tag.ToString.Replace(parentNode.Text, "").Replace("/", "\")

        Dim rtb = CurrentEditor
        ' The path replaces any selected text at the cursor.
        rtb.SelectedText = filepath
        rtb.SelectionLength = 0

        rtb.Focus()
    End Sub

    Private Sub NewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewToolStripMenuItem.Click, TSBNew.Click
        ' Called with no path, NewTab always opens a blank "new N" tab.
        NewTab()
    End Sub

    Private Sub NewWindowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewWindowToolStripMenuItem.Click
        ' Starts a separate instance of the running program from its entry assembly's file.
        Process.Start(Assembly.GetEntryAssembly.Location)
    End Sub
End Class
