' Routes the editing menu and toolbar commands to whichever editor CurrentEditor returns, and
' drives a tree view of root folders whose paths are kept in S.FilepathHelperDirectories. A
' right-click on the tree first selects the node under the cursor and enables the context menu
' items that suit it. The tree menu handlers therefore read TVFiles.SelectedNode rather than their
' arguments. Root nodes hold a full folder path ending in a separator as their text, and each
' child holds a single name, so a node's full path is rebuilt by walking up its parents.
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies only when something is selected, so an empty selection leaves the clipboard as it
    ''' was.
    ''' </summary>
    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click, CopyToolStripMenuItem1.Click, TSBCopy.Click
        With CurrentEditor
            If (.SelectionLength > 0) Then
                Clipboard.SetText(.SelectedText)
            End If
        End With
    End Sub

    Private Sub PasteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteToolStripMenuItem.Click, PasteToolStripMenuItem1.Click, TSBPaste.Click
        With CurrentEditor
            Dim dataObject = Clipboard.GetDataObject
            ' Pastes only when the clipboard holds Unicode or plain text, and ignores other
            ' formats. Assigning SelectedText replaces the selection, or inserts at the caret when
            ' nothing is selected.
            If ({DataFormats.UnicodeText, DataFormats.Text}.Any(
                    Function(cv As String)
                        Return dataObject.GetDataPresent(cv)
                    End Function)) Then
                .SelectedText = Clipboard.GetText()
            End If
        End With
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click, DeleteToolStripMenuItem1.Click
        With CurrentEditor
            ' With no selection, the selection is widened to one character, so Delete removes the
            ' character after the caret.
            If (.SelectionLength = 0) Then
                .SelectionLength = 1
            End If
            .SelectedText = ""
        End With
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectAllToolStripMenuItem.Click, SelectAllToolStripMenuItem1.Click
        With CurrentEditor
            .SelectionStart = 0
            ' Starting at 0 with TextLength as the length selects the whole text.
            .SelectionLength = .TextLength
        End With
        ' Mono raises no SelectionChanged for a selection made in code, so the menus follow it here.
        StatusLabel()
    End Sub

    Private Sub FileToolStripMenuItem_DropDownOpening(sender As Object, e As EventArgs) Handles FileToolStripMenuItem.DropDownOpening
        ' Tag holds the editor's file path, and with no path there is no folder to show, so the
        ' item's state is recomputed each time the menu opens.
        OpenCurrentFileDirectoryToolStripMenuItem.Enabled = Not String.IsNullOrWhiteSpace(CurrentEditor.Tag)
    End Sub

    Private Sub OpenCurrentFileDirectoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenCurrentFileDirectoryToolStripMenuItem.Click
        With CurrentEditor
            If Not String.IsNullOrWhiteSpace(.Tag) Then
                Process.Start("explorer.exe", "/select, " & .Tag) 'Open explorer and select file.
            End If
        End With
    End Sub

    Private Sub ManageFunctionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ManageFunctionsToolStripMenuItem.Click
        With My.Forms.FrmFunctions
            ' An open window is brought to the front rather than shown again. Otherwise it is
            ' placed at a fixed offset from this form and shown with this form as its owner.
            If .Visible Then
                .Focus()
            Else
                .Location = Me.Location + New System.Drawing.Size(53, 169)
                .Show(Me)
            End If
        End With
    End Sub

    Private Sub AddRootPathToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddRootPathToolStripMenuItem.Click
        Using fbd As New FolderBrowserDialog With {
            .Description = "Select root folder to add",
            .ShowNewFolderButton = False
        }
            If (fbd.ShowDialog = DialogResult.OK) Then
                Dim newPath = fbd.SelectedPath
                ' A trailing separator makes the prefix test below compare whole folder names.
                ' Without it, C:\Database would start with C:\Data, but C:\DATABASE\ does not
                ' start with C:\DATA\.
                If Not newPath.EndsWith(System.IO.Path.DirectorySeparatorChar) Then
                    newPath += System.IO.Path.DirectorySeparatorChar
                End If
                ' A folder is silently refused when it equals, contains or lies inside an existing
                ' root, compared case-insensitively. With C:\Data\ stored, both C:\Data\Sub\ and
                ' C:\ are rejected.
                If Not S.FilepathHelperDirectories.Any(Function(x) newPath.ToUpper.StartsWith(x.ToUpper) OrElse x.ToUpper.StartsWith(newPath.ToUpper)) Then
                    S.FilepathHelperDirectories.Add(newPath)
                    Dim newNode = TVFiles.Nodes.Add(newPath)
                    ' The new root is filled, expanded and selected at once, so it is visible when
                    ' the dialog closes.
                    LoadTreenodeDir(newPath, newNode, True)
                    newNode.Expand()
                    TVFiles.SelectedNode = newNode
                End If
            End If
        End Using
    End Sub

    Private Sub RemoveRootPathToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveRootPathToolStripMenuItem.Click
        With TVFiles
            If Not .SelectedNode Is Nothing Then
                With .SelectedNode
                    ' Only root nodes can be removed, and the list entry is matched by the node
                    ' text, which is the stored path.
                    If .Parent Is Nothing Then
                        If MessageBox.Show($"Are you sure you want to remove the root directory: {.Text}?", "Are you sure?",
                                           MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                            S.FilepathHelperDirectories.Remove(.Text)
                            TVFiles.Nodes.Remove(TVFiles.SelectedNode)
                        End If
                    End If
                End With
            End If
        End With
    End Sub

    Private Sub ExpandAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExpandAllToolStripMenuItem.Click
        With TVFiles
            If Not .SelectedNode Is Nothing Then
                .SelectedNode.ExpandAll()
            End If
        End With
    End Sub

    Private Sub InsertToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InsertToolStripMenuItem.Click
        With TVFiles
            If Not .SelectedNode Is Nothing Then
                'Build path
                Dim path As New List(Of String)
                Dim node As TreeNode = .SelectedNode
                ' Each parent's text is inserted at the front, so the list runs from root down to
                ' the selected node.
                path.Insert(0, node.Text)
                While node.Parent IsNot Nothing
                    node = node.Parent
                    path.Insert(0, node.Text)
                End While
                ' The root folder is dropped, so the inserted text is relative to it. Root
                ' C:\Proj\ with src and a.vb below gives src\a.vb.
                path.RemoveAt(0)
                With CurrentEditor
                    .SelectedText = String.Join("\", path)
                    ' Collapsing the selection leaves the caret after the inserted text.
                    .SelectionLength = 0
                    .Focus()
                End With
            End If
        End With
    End Sub

    Private Sub OpenToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem1.Click
        With TVFiles
            If Not .SelectedNode Is Nothing Then
                ' A node with a Tag is started directly, so the shell opens it with its associated
                ' program. Without a Tag, the path rebuilt from node texts is opened in Explorer.
                If Not .SelectedNode.Tag Is Nothing Then
                    Process.Start(.SelectedNode.Tag)
                Else
                    'Build path
                    Dim path As New List(Of String)
                    Dim node As TreeNode = .SelectedNode
                    path.Insert(0, node.Text)
                    While node.Parent IsNot Nothing
                        node = node.Parent
                        path.Insert(0, node.Text)
                    End While
                    ' Path.Combine joins the root text, which already ends in a separator, with
                    ' each name below it.
                    Process.Start("explorer.exe", "/open, " & IO.Path.Combine(path.ToArray))
                End If
            End If
        End With
    End Sub

    Private Sub ShowInExplorerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShowInExplorerToolStripMenuItem.Click
        With TVFiles
            If Not .SelectedNode Is Nothing Then
                'Build path
                Dim path As New List(Of String)
                Dim node As TreeNode = .SelectedNode
                path.Insert(0, node.Text)
                While node.Parent IsNot Nothing
                    node = node.Parent
                    path.Insert(0, node.Text)
                End While
                ' Explorer's /select switch opens the parent folder with the node's file or folder
                ' highlighted.
                Process.Start("explorer.exe", "/select, " & IO.Path.Combine(path.ToArray))
            End If
        End With
    End Sub

    Private Sub RefreshToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RefreshToolStripMenuItem.Click
        With TVFiles
            ' With nothing selected, every root is reloaded; otherwise only the selected node's
            ' children are rebuilt.
            If .SelectedNode Is Nothing Then
                LoadFilepathHelperDirectories()
            Else
                .BeginUpdate()
                ' Old children are cleared first so reloading adds no duplicates. The node text
                ' serves as the directory, which is a full path only for roots, and roots are the
                ' only nodes on which the tree menu enables Refresh.
                .SelectedNode.Nodes.Clear()
                LoadTreenodeDir(.SelectedNode.Text, .SelectedNode, True)
                .EndUpdate()
            End If
        End With
    End Sub

    Private Sub TVFiles_MouseUp(sender As Object, e As MouseEventArgs) Handles TVFiles.MouseUp
        If e.Button = MouseButtons.Right Then
            With TVFiles
                ' A right-click does not select a TreeView node by itself, so the node under the
                ' cursor is made the selection for the menu handlers.
                Dim node = .GetNodeAt(e.Location)
                If Not node Is Nothing Then
                    .SelectedNode = node
                    With RemoveRootPathToolStripMenuItem
                        .Enabled = node.Parent Is Nothing
                    End With
                    ExpandAllToolStripMenuItem.Enabled = (node.Nodes.Count > 0)
                    ' Insert needs a path relative to a root, so it is enabled only below a root,
                    ' while Remove and Refresh are enabled only on roots.
                    InsertToolStripMenuItem.Enabled = Not RemoveRootPathToolStripMenuItem.Enabled
                    OpenToolStripMenuItem1.Enabled = True
                    ShowInExplorerToolStripMenuItem.Enabled = True
                    RefreshToolStripMenuItem.Enabled = RemoveRootPathToolStripMenuItem.Enabled
                Else
                    .SelectedNode = Nothing
                    RemoveRootPathToolStripMenuItem.Enabled = False
                    ExpandAllToolStripMenuItem.Enabled = False
                    InsertToolStripMenuItem.Enabled = False
                    OpenToolStripMenuItem1.Enabled = False
                    ShowInExplorerToolStripMenuItem.Enabled = False
                    ' Clicking empty space clears the selection, so Refresh then reloads all
                    ' roots, if there are any.
                    RefreshToolStripMenuItem.Enabled = (.Nodes.Count > 0)
                End If
            End With
            ' The menu is shown at the click point only after its items are set.
            CMS_TVFiles.Show(TVFiles, e.Location)
        End If
    End Sub

    Private Sub ImportFunctionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportFunctionsToolStripMenuItem.Click
        Using ofd As New OpenFileDialog With {
            .Filter = "XML Files (*.xml)|*.xml",
            .Multiselect = False,
            .Title = "Choose XML Functions file to import"
        }
            If ofd.ShowDialog = DialogResult.OK Then
                ' A failure while reading the file or inside the import dialog is reported with
                ' the full exception text instead of escaping the handler.
                Try
                    Dim importedFunctions = FunctionImport.Load(ofd.FileName)
                    Using importExport As New FrmFunctionImportExport(importedFunctions)
                        importExport.ShowDialog()
                    End Using
                Catch ex As Exception
                    MessageBox.Show($"There was an error importing the functions:{Environment.NewLine}{ex.ToString}",
                                "Error importing functions",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
                End Try
            End If
        End Using
    End Sub

    Private Sub ExportFunctionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportFunctionsToolStripMenuItem.Click
        ' Unlike import, the dialog is created without a function list.
        Using importExport As New FrmFunctionImportExport
            importExport.ShowDialog()
        End Using
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components is disposed only on an explicit Dispose, not from a finalizer.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Running in Finally ensures the base form is disposed even if disposing components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
