Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportAsGameLuaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenSettingsDirectoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenCurrentFileDirectoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FindToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FindNextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReplaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GoToToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FontToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WordWrapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ValidateScriptToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ValidateScriptsInDirectoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ResetFunctionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManageFunctionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportFunctionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportFunctionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TCLeft = New System.Windows.Forms.TabControl()
        Me.TPFunctions = New System.Windows.Forms.TabPage()
        Me.GBFunctions = New System.Windows.Forms.GroupBox()
        Me.TPFiles = New System.Windows.Forms.TabPage()
        Me.IL_TVFiles = New System.Windows.Forms.ImageList(Me.components)
        Me.TCEditor = New System.Windows.Forms.TabControl()
        Me.CMS_TVFiles = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddRootPathToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveRootPathToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExpandAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.InsertToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowInExplorerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.RefreshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.LblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.CMS_TCEditor = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CloseTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenFilesDirectoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TSBNew = New System.Windows.Forms.ToolStripButton()
        Me.TSBOpen = New System.Windows.Forms.ToolStripButton()
        Me.TSBSave = New System.Windows.Forms.ToolStripButton()
        Me.TSBSaveAs = New System.Windows.Forms.ToolStripButton()
        Me.TSBSaveAll = New System.Windows.Forms.ToolStripButton()
        Me.TSBClose = New System.Windows.Forms.ToolStripButton()
        Me.TSBCloseAll = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBCut = New System.Windows.Forms.ToolStripButton()
        Me.TSBCopy = New System.Windows.Forms.ToolStripButton()
        Me.TSBPaste = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBUndo = New System.Windows.Forms.ToolStripButton()
        Me.TSBRedo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBComment = New System.Windows.Forms.ToolStripButton()
        Me.TSBUncomment = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBValidate = New System.Windows.Forms.ToolStripButton()
        Me.CMS_RTB = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CutToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectAllToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TVFunctions = New SHARScriptHelper.ExplorerThemedTreeView()
        Me.TVFiles = New SHARScriptHelper.ExplorerThemedTreeView()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TCLeft.SuspendLayout()
        Me.TPFunctions.SuspendLayout()
        Me.TPFiles.SuspendLayout()
        Me.CMS_TVFiles.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.CMS_TCEditor.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.CMS_RTB.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.White
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.SearchToolStripMenuItem, Me.FormatToolStripMenuItem, Me.ToolsToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.MenuStrip1.Size = New System.Drawing.Size(800, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.NewWindowToolStripMenuItem, Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.ExportAsGameLuaToolStripMenuItem, Me.SaveAllToolStripMenuItem, Me.CloseToolStripMenuItem, Me.CloseAllToolStripMenuItem, Me.ToolStripSeparator2, Me.OpenSettingsDirectoryToolStripMenuItem, Me.OpenCurrentFileDirectoryToolStripMenuItem, Me.ToolStripSeparator4, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Image = My.Resources.Resources.NewFile_16x
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.NewToolStripMenuItem.Text = "&New"
        '
        'NewWindowToolStripMenuItem
        '
        Me.NewWindowToolStripMenuItem.Image = My.Resources.Resources.NewWindow_16x
        Me.NewWindowToolStripMenuItem.Name = "NewWindowToolStripMenuItem"
        Me.NewWindowToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewWindowToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.NewWindowToolStripMenuItem.Text = "New Window"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Image = My.Resources.Resources.OpenFolder_16x
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.OpenToolStripMenuItem.Text = "&Open..."
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Image = My.Resources.Resources.Save_16x
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Image = My.Resources.Resources.SaveAs_16x
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
            Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.SaveAsToolStripMenuItem.Text = "Save As..."
        '
        'ExportAsGameLuaToolStripMenuItem
        '
        Me.ExportAsGameLuaToolStripMenuItem.Image = My.Resources.Resources.ExportScript_16x
        Me.ExportAsGameLuaToolStripMenuItem.Name = "ExportAsGameLuaToolStripMenuItem"
        Me.ExportAsGameLuaToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.ExportAsGameLuaToolStripMenuItem.Text = "Export As Game.Lua"
        '
        'SaveAllToolStripMenuItem
        '
        Me.SaveAllToolStripMenuItem.Image = My.Resources.Resources.SaveAll_16x
        Me.SaveAllToolStripMenuItem.Name = "SaveAllToolStripMenuItem"
        Me.SaveAllToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveAllToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.SaveAllToolStripMenuItem.Text = "Save All"
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Image = My.Resources.Resources.Close_16x
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.CloseToolStripMenuItem.Text = "Close"
        '
        'CloseAllToolStripMenuItem
        '
        Me.CloseAllToolStripMenuItem.Image = My.Resources.Resources.CloseAll_16x
        Me.CloseAllToolStripMenuItem.Name = "CloseAllToolStripMenuItem"
        Me.CloseAllToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.CloseAllToolStripMenuItem.Text = "Close All"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(223, 6)
        '
        'OpenSettingsDirectoryToolStripMenuItem
        '
        Me.OpenSettingsDirectoryToolStripMenuItem.Image = My.Resources.Resources.FolderOpened_16x
        Me.OpenSettingsDirectoryToolStripMenuItem.Name = "OpenSettingsDirectoryToolStripMenuItem"
        Me.OpenSettingsDirectoryToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.OpenSettingsDirectoryToolStripMenuItem.Text = "Open Settings Directory"
        '
        'OpenCurrentFileDirectoryToolStripMenuItem
        '
        Me.OpenCurrentFileDirectoryToolStripMenuItem.Image = My.Resources.Resources.FolderOpened_16x
        Me.OpenCurrentFileDirectoryToolStripMenuItem.Name = "OpenCurrentFileDirectoryToolStripMenuItem"
        Me.OpenCurrentFileDirectoryToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.OpenCurrentFileDirectoryToolStripMenuItem.Text = "Open Current File's Directory"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(223, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Image = My.Resources.Resources.Exit_16x
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoToolStripMenuItem, Me.RedoToolStripMenuItem, Me.ToolStripSeparator5, Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.SelectAllToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.EditToolStripMenuItem.Text = "&Edit"
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Image = My.Resources.Resources.Undo_16x
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.UndoToolStripMenuItem.Text = "Undo"
        '
        'RedoToolStripMenuItem
        '
        Me.RedoToolStripMenuItem.Image = My.Resources.Resources.Redo_16x
        Me.RedoToolStripMenuItem.Name = "RedoToolStripMenuItem"
        Me.RedoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.RedoToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.RedoToolStripMenuItem.Text = "Redo"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(161, 6)
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Enabled = False
        Me.CutToolStripMenuItem.Image = My.Resources.Resources.Cut_16x
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.CutToolStripMenuItem.Text = "Cut"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Enabled = False
        Me.CopyToolStripMenuItem.Image = My.Resources.Resources.Copy_16x
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Image = My.Resources.Resources.Paste_16x
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.PasteToolStripMenuItem.Text = "Paste"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Enabled = False
        Me.DeleteToolStripMenuItem.Image = My.Resources.Resources.DeleteTag_16x
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Image = My.Resources.Resources.SelectAll_16x
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.SelectAllToolStripMenuItem.Text = "Select All"
        '
        'SearchToolStripMenuItem
        '
        Me.SearchToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FindToolStripMenuItem, Me.FindNextToolStripMenuItem, Me.ReplaceToolStripMenuItem, Me.GoToToolStripMenuItem})
        Me.SearchToolStripMenuItem.Name = "SearchToolStripMenuItem"
        Me.SearchToolStripMenuItem.Size = New System.Drawing.Size(54, 20)
        Me.SearchToolStripMenuItem.Text = "&Search"
        '
        'FindToolStripMenuItem
        '
        Me.FindToolStripMenuItem.Image = My.Resources.Resources.FindInFile_16x
        Me.FindToolStripMenuItem.Name = "FindToolStripMenuItem"
        Me.FindToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.FindToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.FindToolStripMenuItem.Text = "Find..."
        '
        'FindNextToolStripMenuItem
        '
        Me.FindNextToolStripMenuItem.Image = My.Resources.Resources.FindNext_16x
        Me.FindNextToolStripMenuItem.Name = "FindNextToolStripMenuItem"
        Me.FindNextToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.FindNextToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.FindNextToolStripMenuItem.Text = "Find Next"
        '
        'ReplaceToolStripMenuItem
        '
        Me.ReplaceToolStripMenuItem.Image = My.Resources.Resources.ReplaceAll_16x
        Me.ReplaceToolStripMenuItem.Name = "ReplaceToolStripMenuItem"
        Me.ReplaceToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.ReplaceToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.ReplaceToolStripMenuItem.Text = "Replace"
        Me.ReplaceToolStripMenuItem.Visible = False
        '
        'GoToToolStripMenuItem
        '
        Me.GoToToolStripMenuItem.Image = My.Resources.Resources.GoToNextUncovered_16x
        Me.GoToToolStripMenuItem.Name = "GoToToolStripMenuItem"
        Me.GoToToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.GoToToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.GoToToolStripMenuItem.Text = "Go To..."
        '
        'FormatToolStripMenuItem
        '
        Me.FormatToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FontToolStripMenuItem, Me.WordWrapToolStripMenuItem})
        Me.FormatToolStripMenuItem.Name = "FormatToolStripMenuItem"
        Me.FormatToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.FormatToolStripMenuItem.Text = "&Format"
        '
        'FontToolStripMenuItem
        '
        Me.FontToolStripMenuItem.Image = My.Resources.Resources.Font_16x
        Me.FontToolStripMenuItem.Name = "FontToolStripMenuItem"
        Me.FontToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.FontToolStripMenuItem.Text = "Font"
        '
        'WordWrapToolStripMenuItem
        '
        Me.WordWrapToolStripMenuItem.CheckOnClick = True
        Me.WordWrapToolStripMenuItem.Image = My.Resources.Resources.WordWrap_16x
        Me.WordWrapToolStripMenuItem.Name = "WordWrapToolStripMenuItem"
        Me.WordWrapToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.WordWrapToolStripMenuItem.Text = "Word Wrap"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ValidateScriptToolStripMenuItem, Me.ValidateScriptsInDirectoryToolStripMenuItem, Me.ToolStripSeparator1, Me.ResetFunctionsToolStripMenuItem, Me.ManageFunctionsToolStripMenuItem, Me.ImportFunctionsToolStripMenuItem, Me.ExportFunctionsToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.ToolsToolStripMenuItem.Text = "&Tools"
        '
        'ValidateScriptToolStripMenuItem
        '
        Me.ValidateScriptToolStripMenuItem.Image = My.Resources.Resources.ValidatedScript_16x
        Me.ValidateScriptToolStripMenuItem.Name = "ValidateScriptToolStripMenuItem"
        Me.ValidateScriptToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.ValidateScriptToolStripMenuItem.Text = "Validate Script"
        '
        'ValidateScriptsInDirectoryToolStripMenuItem
        '
        Me.ValidateScriptsInDirectoryToolStripMenuItem.Image = My.Resources.Resources.ValidatedScript_16x
        Me.ValidateScriptsInDirectoryToolStripMenuItem.Name = "ValidateScriptsInDirectoryToolStripMenuItem"
        Me.ValidateScriptsInDirectoryToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.ValidateScriptsInDirectoryToolStripMenuItem.Text = "Validate Scripts in Directory"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(214, 6)
        '
        'ResetFunctionsToolStripMenuItem
        '
        Me.ResetFunctionsToolStripMenuItem.Image = My.Resources.Resources.Toolbox_16x
        Me.ResetFunctionsToolStripMenuItem.Name = "ResetFunctionsToolStripMenuItem"
        Me.ResetFunctionsToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.ResetFunctionsToolStripMenuItem.Text = "Reset Functions Toolbox"
        '
        'ManageFunctionsToolStripMenuItem
        '
        Me.ManageFunctionsToolStripMenuItem.Image = My.Resources.Resources.EditColumn_16x
        Me.ManageFunctionsToolStripMenuItem.Name = "ManageFunctionsToolStripMenuItem"
        Me.ManageFunctionsToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.ManageFunctionsToolStripMenuItem.Text = "Manage Functions"
        '
        'ImportFunctionsToolStripMenuItem
        '
        Me.ImportFunctionsToolStripMenuItem.Image = My.Resources.Resources.Import_16x
        Me.ImportFunctionsToolStripMenuItem.Name = "ImportFunctionsToolStripMenuItem"
        Me.ImportFunctionsToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.ImportFunctionsToolStripMenuItem.Text = "Import Functions"
        '
        'ExportFunctionsToolStripMenuItem
        '
        Me.ExportFunctionsToolStripMenuItem.Image = My.Resources.Resources.Export_16x
        Me.ExportFunctionsToolStripMenuItem.Name = "ExportFunctionsToolStripMenuItem"
        Me.ExportFunctionsToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.ExportFunctionsToolStripMenuItem.Text = "Export Functions"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 49)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TCLeft)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TCEditor)
        Me.SplitContainer1.Size = New System.Drawing.Size(800, 379)
        Me.SplitContainer1.SplitterDistance = 242
        Me.SplitContainer1.TabIndex = 1
        '
        'TCLeft
        '
        Me.TCLeft.Controls.Add(Me.TPFunctions)
        Me.TCLeft.Controls.Add(Me.TPFiles)
        Me.TCLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TCLeft.Location = New System.Drawing.Point(0, 0)
        Me.TCLeft.Name = "TCLeft"
        Me.TCLeft.SelectedIndex = 0
        Me.TCLeft.Size = New System.Drawing.Size(242, 379)
        Me.TCLeft.TabIndex = 1
        '
        'TPFunctions
        '
        Me.TPFunctions.Controls.Add(Me.TVFunctions)
        Me.TPFunctions.Controls.Add(Me.GBFunctions)
        Me.TPFunctions.Location = New System.Drawing.Point(4, 22)
        Me.TPFunctions.Margin = New System.Windows.Forms.Padding(0)
        Me.TPFunctions.Name = "TPFunctions"
        Me.TPFunctions.Size = New System.Drawing.Size(234, 353)
        Me.TPFunctions.TabIndex = 0
        Me.TPFunctions.Text = "Functions Toolbox"
        Me.TPFunctions.UseVisualStyleBackColor = True
        '
        'GBFunctions
        '
        Me.GBFunctions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GBFunctions.Location = New System.Drawing.Point(0, 0)
        Me.GBFunctions.Name = "GBFunctions"
        Me.GBFunctions.Padding = New System.Windows.Forms.Padding(1)
        Me.GBFunctions.Size = New System.Drawing.Size(234, 353)
        Me.GBFunctions.TabIndex = 0
        Me.GBFunctions.TabStop = False
        Me.GBFunctions.Text = "Functions Toolbox"
        '
        'TPFiles
        '
        Me.TPFiles.Controls.Add(Me.TVFiles)
        Me.TPFiles.Location = New System.Drawing.Point(4, 22)
        Me.TPFiles.Margin = New System.Windows.Forms.Padding(0)
        Me.TPFiles.Name = "TPFiles"
        Me.TPFiles.Size = New System.Drawing.Size(234, 353)
        Me.TPFiles.TabIndex = 1
        Me.TPFiles.Text = "Filepath Helper"
        Me.TPFiles.UseVisualStyleBackColor = True
        '
        'IL_TVFiles
        '
        Me.IL_TVFiles.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.IL_TVFiles.ImageSize = New System.Drawing.Size(16, 16)
        Me.IL_TVFiles.TransparentColor = System.Drawing.Color.Transparent
        '
        'TCEditor
        '
        Me.TCEditor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TCEditor.Location = New System.Drawing.Point(0, 0)
        Me.TCEditor.Name = "TCEditor"
        Me.TCEditor.SelectedIndex = 0
        Me.TCEditor.Size = New System.Drawing.Size(554, 379)
        Me.TCEditor.TabIndex = 0
        '
        'CMS_TVFiles
        '
        Me.CMS_TVFiles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddRootPathToolStripMenuItem, Me.RemoveRootPathToolStripMenuItem, Me.ToolStripSeparator12, Me.ExpandAllToolStripMenuItem, Me.ToolStripSeparator10, Me.InsertToolStripMenuItem, Me.ToolStripSeparator9, Me.OpenToolStripMenuItem1, Me.ShowInExplorerToolStripMenuItem, Me.ToolStripSeparator11, Me.RefreshToolStripMenuItem})
        Me.CMS_TVFiles.Name = "CMS_TVFiles"
        Me.CMS_TVFiles.Size = New System.Drawing.Size(173, 182)
        '
        'AddRootPathToolStripMenuItem
        '
        Me.AddRootPathToolStripMenuItem.Image = My.Resources.Resources.Add_16x
        Me.AddRootPathToolStripMenuItem.Name = "AddRootPathToolStripMenuItem"
        Me.AddRootPathToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.AddRootPathToolStripMenuItem.Text = "Add Root Path"
        '
        'RemoveRootPathToolStripMenuItem
        '
        Me.RemoveRootPathToolStripMenuItem.Image = My.Resources.Resources.Remove_color_16x
        Me.RemoveRootPathToolStripMenuItem.Name = "RemoveRootPathToolStripMenuItem"
        Me.RemoveRootPathToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.RemoveRootPathToolStripMenuItem.Text = "Remove Root Path"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(169, 6)
        '
        'ExpandAllToolStripMenuItem
        '
        Me.ExpandAllToolStripMenuItem.Image = My.Resources.Resources.ExpandAll_16x
        Me.ExpandAllToolStripMenuItem.Name = "ExpandAllToolStripMenuItem"
        Me.ExpandAllToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ExpandAllToolStripMenuItem.Text = "Expand All"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(169, 6)
        '
        'InsertToolStripMenuItem
        '
        Me.InsertToolStripMenuItem.Image = My.Resources.Resources.InsertClause_16x
        Me.InsertToolStripMenuItem.Name = "InsertToolStripMenuItem"
        Me.InsertToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.InsertToolStripMenuItem.Text = "Insert"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(169, 6)
        '
        'OpenToolStripMenuItem1
        '
        Me.OpenToolStripMenuItem1.Image = My.Resources.Resources.OpenFile_16x
        Me.OpenToolStripMenuItem1.Name = "OpenToolStripMenuItem1"
        Me.OpenToolStripMenuItem1.Size = New System.Drawing.Size(172, 22)
        Me.OpenToolStripMenuItem1.Text = "Open"
        '
        'ShowInExplorerToolStripMenuItem
        '
        Me.ShowInExplorerToolStripMenuItem.Image = My.Resources.Resources.FolderOpened_16x
        Me.ShowInExplorerToolStripMenuItem.Name = "ShowInExplorerToolStripMenuItem"
        Me.ShowInExplorerToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ShowInExplorerToolStripMenuItem.Text = "Show in Explorer"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(169, 6)
        '
        'RefreshToolStripMenuItem
        '
        Me.RefreshToolStripMenuItem.Image = My.Resources.Resources.Refresh_16x
        Me.RefreshToolStripMenuItem.Name = "RefreshToolStripMenuItem"
        Me.RefreshToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.RefreshToolStripMenuItem.Text = "Refresh"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LblStatus})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 428)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(800, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'LblStatus
        '
        Me.LblStatus.Name = "LblStatus"
        Me.LblStatus.Size = New System.Drawing.Size(0, 17)
        '
        'CMS_TCEditor
        '
        Me.CMS_TCEditor.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CloseTabToolStripMenuItem, Me.SaveToolStripMenuItem1, Me.SaveAsToolStripMenuItem1, Me.ToolStripSeparator7, Me.OpenFilesDirectoryToolStripMenuItem})
        Me.CMS_TCEditor.Name = "CMS_TCEditor"
        Me.CMS_TCEditor.Size = New System.Drawing.Size(184, 98)
        '
        'CloseTabToolStripMenuItem
        '
        Me.CloseTabToolStripMenuItem.Image = My.Resources.Resources.Close_16x
        Me.CloseTabToolStripMenuItem.Name = "CloseTabToolStripMenuItem"
        Me.CloseTabToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.CloseTabToolStripMenuItem.Text = "Close Tab"
        '
        'SaveToolStripMenuItem1
        '
        Me.SaveToolStripMenuItem1.Image = My.Resources.Resources.Save_16x
        Me.SaveToolStripMenuItem1.Name = "SaveToolStripMenuItem1"
        Me.SaveToolStripMenuItem1.Size = New System.Drawing.Size(183, 22)
        Me.SaveToolStripMenuItem1.Text = "Save"
        '
        'SaveAsToolStripMenuItem1
        '
        Me.SaveAsToolStripMenuItem1.Image = My.Resources.Resources.SaveAs_16x
        Me.SaveAsToolStripMenuItem1.Name = "SaveAsToolStripMenuItem1"
        Me.SaveAsToolStripMenuItem1.Size = New System.Drawing.Size(183, 22)
        Me.SaveAsToolStripMenuItem1.Text = "Save As"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(180, 6)
        '
        'OpenFilesDirectoryToolStripMenuItem
        '
        Me.OpenFilesDirectoryToolStripMenuItem.Image = My.Resources.Resources.FolderOpened_16x
        Me.OpenFilesDirectoryToolStripMenuItem.Name = "OpenFilesDirectoryToolStripMenuItem"
        Me.OpenFilesDirectoryToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.OpenFilesDirectoryToolStripMenuItem.Text = "Open File's Directory"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.White
        Me.ToolStrip1.CanOverflow = False
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSBNew, Me.TSBOpen, Me.TSBSave, Me.TSBSaveAs, Me.TSBSaveAll, Me.TSBClose, Me.TSBCloseAll, Me.ToolStripSeparator3, Me.TSBCut, Me.TSBCopy, Me.TSBPaste, Me.ToolStripSeparator8, Me.TSBUndo, Me.TSBRedo, Me.ToolStripSeparator6, Me.TSBComment, Me.TSBUncomment, Me.ToolStripSeparator13, Me.TSBValidate})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolStrip1.Size = New System.Drawing.Size(800, 25)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'TSBNew
        '
        Me.TSBNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBNew.Image = My.Resources.Resources.NewFile_16x
        Me.TSBNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBNew.Name = "TSBNew"
        Me.TSBNew.Size = New System.Drawing.Size(23, 22)
        Me.TSBNew.ToolTipText = "New File"
        '
        'TSBOpen
        '
        Me.TSBOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBOpen.Image = My.Resources.Resources.OpenFolder_16x
        Me.TSBOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBOpen.Name = "TSBOpen"
        Me.TSBOpen.Size = New System.Drawing.Size(23, 22)
        Me.TSBOpen.ToolTipText = "Open File(s)"
        '
        'TSBSave
        '
        Me.TSBSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBSave.Image = My.Resources.Resources.Save_16x
        Me.TSBSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBSave.Name = "TSBSave"
        Me.TSBSave.Size = New System.Drawing.Size(23, 22)
        Me.TSBSave.ToolTipText = "Save File"
        '
        'TSBSaveAs
        '
        Me.TSBSaveAs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBSaveAs.Image = My.Resources.Resources.SaveAs_16x
        Me.TSBSaveAs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBSaveAs.Name = "TSBSaveAs"
        Me.TSBSaveAs.Size = New System.Drawing.Size(23, 22)
        Me.TSBSaveAs.ToolTipText = "Save File As"
        '
        'TSBSaveAll
        '
        Me.TSBSaveAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBSaveAll.Image = My.Resources.Resources.SaveAll_16x
        Me.TSBSaveAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBSaveAll.Name = "TSBSaveAll"
        Me.TSBSaveAll.Size = New System.Drawing.Size(23, 22)
        Me.TSBSaveAll.ToolTipText = "Save All"
        '
        'TSBClose
        '
        Me.TSBClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBClose.Image = My.Resources.Resources.Close_16x
        Me.TSBClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBClose.Name = "TSBClose"
        Me.TSBClose.Size = New System.Drawing.Size(23, 22)
        Me.TSBClose.ToolTipText = "Close File"
        '
        'TSBCloseAll
        '
        Me.TSBCloseAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBCloseAll.Image = My.Resources.Resources.CloseAll_16x
        Me.TSBCloseAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBCloseAll.Name = "TSBCloseAll"
        Me.TSBCloseAll.Size = New System.Drawing.Size(23, 22)
        Me.TSBCloseAll.ToolTipText = "Close All"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'TSBCut
        '
        Me.TSBCut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBCut.Image = My.Resources.Resources.Cut_16x
        Me.TSBCut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBCut.Name = "TSBCut"
        Me.TSBCut.Size = New System.Drawing.Size(23, 22)
        Me.TSBCut.ToolTipText = "Cut"
        '
        'TSBCopy
        '
        Me.TSBCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBCopy.Image = My.Resources.Resources.Copy_16x
        Me.TSBCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBCopy.Name = "TSBCopy"
        Me.TSBCopy.Size = New System.Drawing.Size(23, 22)
        Me.TSBCopy.ToolTipText = "Copy"
        '
        'TSBPaste
        '
        Me.TSBPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBPaste.Image = My.Resources.Resources.Paste_16x
        Me.TSBPaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBPaste.Name = "TSBPaste"
        Me.TSBPaste.Size = New System.Drawing.Size(23, 22)
        Me.TSBPaste.ToolTipText = "Paste"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'TSBUndo
        '
        Me.TSBUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBUndo.Image = My.Resources.Resources.Undo_16x
        Me.TSBUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBUndo.Name = "TSBUndo"
        Me.TSBUndo.Size = New System.Drawing.Size(23, 22)
        Me.TSBUndo.ToolTipText = "Undo"
        '
        'TSBRedo
        '
        Me.TSBRedo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBRedo.Image = My.Resources.Resources.Redo_16x
        Me.TSBRedo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBRedo.Name = "TSBRedo"
        Me.TSBRedo.Size = New System.Drawing.Size(23, 22)
        Me.TSBRedo.ToolTipText = "Redo"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'TSBComment
        '
        Me.TSBComment.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBComment.Image = My.Resources.Resources.CommentCode_16x
        Me.TSBComment.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBComment.Name = "TSBComment"
        Me.TSBComment.Size = New System.Drawing.Size(23, 22)
        Me.TSBComment.ToolTipText = "Comment"
        '
        'TSBUncomment
        '
        Me.TSBUncomment.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBUncomment.Image = My.Resources.Resources.UncommentCode_16x
        Me.TSBUncomment.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBUncomment.Name = "TSBUncomment"
        Me.TSBUncomment.Size = New System.Drawing.Size(23, 22)
        Me.TSBUncomment.ToolTipText = "Uncomment"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 25)
        '
        'TSBValidate
        '
        Me.TSBValidate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBValidate.Image = My.Resources.Resources.ValidatedScript_16x
        Me.TSBValidate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBValidate.Name = "TSBValidate"
        Me.TSBValidate.Size = New System.Drawing.Size(23, 22)
        Me.TSBValidate.ToolTipText = "Validate Script"
        '
        'CMS_RTB
        '
        Me.CMS_RTB.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CutToolStripMenuItem1, Me.CopyToolStripMenuItem1, Me.PasteToolStripMenuItem1, Me.DeleteToolStripMenuItem1, Me.SelectAllToolStripMenuItem1})
        Me.CMS_RTB.Name = "RTBCMS"
        Me.CMS_RTB.Size = New System.Drawing.Size(123, 114)
        '
        'CutToolStripMenuItem1
        '
        Me.CutToolStripMenuItem1.Enabled = False
        Me.CutToolStripMenuItem1.Image = My.Resources.Resources.Cut_16x
        Me.CutToolStripMenuItem1.Name = "CutToolStripMenuItem1"
        Me.CutToolStripMenuItem1.Size = New System.Drawing.Size(122, 22)
        Me.CutToolStripMenuItem1.Text = "Cut"
        '
        'CopyToolStripMenuItem1
        '
        Me.CopyToolStripMenuItem1.Enabled = False
        Me.CopyToolStripMenuItem1.Image = My.Resources.Resources.Copy_16x
        Me.CopyToolStripMenuItem1.Name = "CopyToolStripMenuItem1"
        Me.CopyToolStripMenuItem1.Size = New System.Drawing.Size(122, 22)
        Me.CopyToolStripMenuItem1.Text = "Copy"
        '
        'PasteToolStripMenuItem1
        '
        Me.PasteToolStripMenuItem1.Image = My.Resources.Resources.Paste_16x
        Me.PasteToolStripMenuItem1.Name = "PasteToolStripMenuItem1"
        Me.PasteToolStripMenuItem1.Size = New System.Drawing.Size(122, 22)
        Me.PasteToolStripMenuItem1.Text = "Paste"
        '
        'DeleteToolStripMenuItem1
        '
        Me.DeleteToolStripMenuItem1.Enabled = False
        Me.DeleteToolStripMenuItem1.Image = My.Resources.Resources.DeleteTag_16x
        Me.DeleteToolStripMenuItem1.Name = "DeleteToolStripMenuItem1"
        Me.DeleteToolStripMenuItem1.Size = New System.Drawing.Size(122, 22)
        Me.DeleteToolStripMenuItem1.Text = "Delete"
        '
        'SelectAllToolStripMenuItem1
        '
        Me.SelectAllToolStripMenuItem1.Image = My.Resources.Resources.SelectAll_16x
        Me.SelectAllToolStripMenuItem1.Name = "SelectAllToolStripMenuItem1"
        Me.SelectAllToolStripMenuItem1.Size = New System.Drawing.Size(122, 22)
        Me.SelectAllToolStripMenuItem1.Text = "Select All"
        '
        'TVFunctions
        '
        Me.TVFunctions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TVFunctions.Location = New System.Drawing.Point(0, 0)
        Me.TVFunctions.Margin = New System.Windows.Forms.Padding(0)
        Me.TVFunctions.Name = "TVFunctions"
        Me.TVFunctions.Size = New System.Drawing.Size(234, 353)
        Me.TVFunctions.TabIndex = 2
        '
        'TVFiles
        '
        Me.TVFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TVFiles.ImageIndex = 0
        Me.TVFiles.ImageList = Me.IL_TVFiles
        Me.TVFiles.Location = New System.Drawing.Point(0, 0)
        Me.TVFiles.Name = "TVFiles"
        Me.TVFiles.SelectedImageIndex = 0
        Me.TVFiles.Size = New System.Drawing.Size(234, 353)
        Me.TVFiles.TabIndex = 0
        '
        'FrmMain
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FrmMain"
        Me.Text = "SHAR Script Helper"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TCLeft.ResumeLayout(False)
        Me.TPFunctions.ResumeLayout(False)
        Me.TPFiles.ResumeLayout(False)
        Me.CMS_TVFiles.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.CMS_TCEditor.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.CMS_RTB.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
