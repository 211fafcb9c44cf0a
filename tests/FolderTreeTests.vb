''' <summary>
''' Jobs 24 and 25: the folder tree, and what it and the File menu ask Explorer to show.
''' </summary>
Public Class FolderTreeTests
    ''' <summary>
    ''' Adds Folder through the Add Root Path menu item, with Ui.ChooseFolder answering the folder
    ''' picker, then returns the top-level TVFiles node for it, or Nothing when the folder was
    ''' refused.
    ''' </summary>
    Private Shared Function AddRoot(Main As FrmMain, Folder As String) As TreeNode
        Ui.Run(Sub() Main.AddRootPathToolStripMenuItem.PerformClick(), Ui.ChooseFolder(Folder))
        Dim Root As TreeNode = Nothing
        ' A root's node text is the folder path plus a trailing separator, so the lookup compares
        ' against Folder & DirectorySeparatorChar; only top-level nodes are searched, and
        ' FirstOrDefault gives Nothing when none matches.
        Ui.Run(Sub() Root = Main.TVFiles.Nodes.Cast(Of TreeNode).FirstOrDefault(Function(x) x.Text = Folder & IO.Path.DirectorySeparatorChar))
        Return Root
    End Function

    ''' <summary>
    ''' Waits for the Explorer stand-in to log what it was asked, and returns the last line.
    ''' </summary>
    Private Shared Function ExplorerAsked(Count As Integer) As String
        ' Count is counted from the start of the log, so callers pass the number of lines there
        ' before the test plus the request they expect, e.g. Asked + 1 for the first.
        Dim Log = Environment.GetEnvironmentVariable("EXPLORER_LOG")
        ' Polls up to 50 times with 100 ms pauses, about five seconds, so a line written after the
        ' click has already returned is still caught.
        For Tries = 1 To 50
            If IO.File.Exists(Log) AndAlso IO.File.ReadAllLines(Log).Length >= Count Then Return IO.File.ReadAllLines(Log)(Count - 1)
            Threading.Thread.Sleep(100)
        Next
        ' An empty string on timeout lets the caller's Assert.Equal show the expected request next
        ' to an empty one.
        Return ""
    End Function

    ''' <summary>
    ''' A root lists folders before files with icons; Insert and double-click put in the path relative
    ''' to the root; a folder inside a root is refused; Remove Root Path takes the root away.
    ''' </summary>
    <Fact>
    Public Sub RootPathsListFilesAndInsertRelativePaths()
        Dim Main = Ui.Main()
        Dim Folder = Ui.TempFolder()
        ' Builds Folder\art\car.p3d and Folder\a.mellania, so the root holds one folder and one
        ' file.
        IO.Directory.CreateDirectory(IO.Path.Combine(Folder, "art"))
        IO.File.WriteAllText(IO.Path.Combine(Folder, "art", "car.p3d"), "")
        IO.File.WriteAllText(IO.Path.Combine(Folder, "a.mellania"), "")
        Dim Root = AddRoot(Main, Folder)
        ' art lies inside the root just added, so Add Root Path refuses it and AddRoot finds no
        ' node for it.
        Assert.Null(AddRoot(Main, IO.Path.Combine(Folder, "art")))
        Ui.Run(Sub()
                   ' "a.mellania" sorts before "art" by name, so art coming first shows that
                   ' folders are listed before files.
                   Assert.Equal({"art", "a.mellania"}, Root.Nodes.Cast(Of TreeNode).Select(Function(x) x.Text))
                   Assert.Equal(0, Root.Nodes(0).ImageIndex)
                   Assert.Equal(".mellania", Root.Nodes(1).ImageKey)
                   Dim Car = Root.Nodes(0).Nodes(0)
                   Main.TVFiles.SelectedNode = Car
                   Main.InsertToolStripMenuItem.PerformClick()
                   ' The path is relative to the root and uses a backslash: Folder\art\car.p3d
                   ' becomes art\car.p3d.
                   Assert.Equal("art\car.p3d", Main.CurrentEditor.Text)
                   Ui.Raise(Main.TVFiles, "OnNodeMouseDoubleClick", New TreeNodeMouseClickEventArgs(Car, MouseButtons.Left, 2, 0, 0))
                   ' The double-click inserts the same path again right after the first, so the
                   ' text is the path twice.
                   Assert.Equal("art\car.p3dart\car.p3d", Main.CurrentEditor.Text)
                   ' The root is also kept in FrmMain.S, with the same trailing separator as the
                   ' node text.
                   Assert.Contains(Folder & IO.Path.DirectorySeparatorChar, FrmMain.S.FilepathHelperDirectories)
                   Main.TVFiles.SelectedNode = Root
                   ' Remove Root Path asks for confirmation, which Ui.Click("Yes") answers.
                   Main.RemoveRootPathToolStripMenuItem.PerformClick()
                   Assert.DoesNotContain(Root, Main.TVFiles.Nodes.Cast(Of TreeNode))
                   Assert.DoesNotContain(Folder & IO.Path.DirectorySeparatorChar, FrmMain.S.FilepathHelperDirectories)
               End Sub, Ui.Click("Yes"))
    End Sub

    <Fact>
    Public Sub ExplorerIsAskedToOpenOrSelectThePath()
        Dim Main = Ui.Main()
        Dim Folder = Ui.TempFolder()
        Dim File = IO.Path.Combine(Folder, "a.mellania")
        IO.File.WriteAllText(File, "")
        Dim Root = AddRoot(Main, Folder)
        ' The log may already hold lines from earlier tests, or not exist yet, so its line count
        ' is taken first and each request below is awaited as Asked plus its number.
        Dim Asked = If(IO.File.Exists(Environment.GetEnvironmentVariable("EXPLORER_LOG")), IO.File.ReadAllLines(Environment.GetEnvironmentVariable("EXPLORER_LOG")).Length, 0)
        Ui.Run(Sub() Main.OpenSettingsDirectoryToolStripMenuItem.PerformClick())
        ' The settings directory is opened, not selected.
        Assert.Equal("explorer /open " & IO.Path.GetDirectoryName(Settings.SettingsFile) & " (exists)", ExplorerAsked(Asked + 1))
        Ui.Run(Sub()
                   ' Root.Nodes(0) is a.mellania, the root's only entry, so Show in Explorer
                   ' selects that file.
                   Main.TVFiles.SelectedNode = Root.Nodes(0)
                   Main.ShowInExplorerToolStripMenuItem.PerformClick()
               End Sub)
        Assert.Equal("explorer /select " & File & " (exists)", ExplorerAsked(Asked + 2))
        Ui.Run(Sub()
                   Main.TVFiles.SelectedNode = Root
                   ' On a root node the item opens the folder itself, with the trailing separator
                   ' taken from the node text.
                   Main.OpenToolStripMenuItem1.PerformClick()
                   ' The root is removed directly, not through the confirming menu item, so both
                   ' the tree and the shared FrmMain.S list are left without it.
                   Main.TVFiles.Nodes.Remove(Root)
                   FrmMain.S.FilepathHelperDirectories.Remove(Root.Text)
               End Sub)
        Assert.Equal("explorer /open " & Folder & IO.Path.DirectorySeparatorChar & " (exists)", ExplorerAsked(Asked + 3))
        ' Opens File in an editor tab through the file picker, so the next two items have a
        ' current file to act on.
        Ui.Run(Sub() Main.OpenToolStripMenuItem.PerformClick(), Ui.ChooseFile(File))
        Ui.Run(Sub()
                   Main.OpenCurrentFileDirectoryToolStripMenuItem.PerformClick()
                   ' The tab context menu acts on the tab in its Tag, so setting it to the
                   ' selected tab points Open File's Directory at the opened file.
                   Main.CMS_TCEditor.Tag = Main.TCEditor.SelectedTab
                   Main.OpenFilesDirectoryToolStripMenuItem.PerformClick()
               End Sub)
        ' Both items select the file rather than open its folder, giving the fourth and fifth
        ' requests.
        Assert.Equal("explorer /select " & File & " (exists)", ExplorerAsked(Asked + 4))
        Assert.Equal("explorer /select " & File & " (exists)", ExplorerAsked(Asked + 5))
    End Sub
End Class
