' Main editor window: Load sets the working directory to the executable's folder, then loads
' settings into the shared S, the function toolbox, the file-tree icons and the file-path helper
' directories. Shown restores the saved window bounds and opens tabs for saved and command-line
' files, then may offer to reset functions after an upgrade. FormClosing stores window state, asks
' about each unsaved tab (a title starting with "*"), and rebuilds the open-file list from each
' editor's Tag before saving settings. Shown and FormClosing both read S, so Load must have run
' first.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TSBClose As ToolStripButton
    Friend WithEvents TSBCloseAll As ToolStripButton
    Friend WithEvents TSBComment As ToolStripButton
    Friend WithEvents TSBUncomment As ToolStripButton
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents CutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SelectAllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents TSBCut As ToolStripButton
    Friend WithEvents TSBCopy As ToolStripButton
    Friend WithEvents TSBPaste As ToolStripButton
    Friend WithEvents CMS_RTB As ContextMenuStrip
    Friend WithEvents CutToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents SelectAllToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents CloseToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CloseAllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenCurrentFileDirectoryToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents OpenFilesDirectoryToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ManageFunctionsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TCLeft As TabControl
    Friend WithEvents TPFunctions As TabPage
    Friend WithEvents TPFiles As TabPage
    Friend WithEvents ValidateScriptsInDirectoryToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TVFiles As ExplorerThemedTreeView
    Friend WithEvents IL_TVFiles As ImageList
    Friend WithEvents CMS_TVFiles As ContextMenuStrip
    Friend WithEvents OpenToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ShowInExplorerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents InsertToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents AddRootPathToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RemoveRootPathToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator11 As ToolStripSeparator
    Friend WithEvents RefreshToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As ToolStripSeparator
    Friend WithEvents ExpandAllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImportFunctionsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExportFunctionsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As ToolStripSeparator
    Friend WithEvents TSBValidate As ToolStripButton

    'Properties
    Public Shared Property S As Settings = Nothing
    ''' <summary>
    ''' Evaluated once as the form instance is built, before Load runs, from the folder of
    ''' Settings.SettingsFile; for example, a settings file in C:\App gives C:\App\Templates.
    ''' </summary>
    Private ReadOnly Property TemplatesDir As String = IO.Path.Combine(IO.Path.GetDirectoryName(Settings.SettingsFile), "Templates")
    Public ReadOnly Property CurrentEditor() As MELLANIARichTextBox
        Get
            ' Only an exact MELLANIARichTextBox as the first control of the selected tab counts as
            ' an editor; a subclass does not match. Returns Nothing when no tab is selected or the
            ' tab is empty, so callers must check.
            If TCEditor.SelectedTab IsNot Nothing AndAlso TCEditor.SelectedTab.Controls.Count > 0 AndAlso TCEditor.SelectedTab.Controls(0).GetType() Is GetType(MELLANIARichTextBox) Then
                Return TCEditor.SelectedTab.Controls(0)
            Else
                Return Nothing
            End If
        End Get
    End Property
    Public Property FindText As String = String.Empty
    Public Property FindUp As Boolean = False
    Public Property GoToLine As Boolean = True
    Private Formatting As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Startup/Shutdown
    Private Sub FrmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Load last window position
        IO.Directory.SetCurrentDirectory(IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location))
        ' S is replaced on every Load and shared by all instances of this form.
        S = Settings.Load()
        WordWrapToolStripMenuItem.Checked = S.WordWrap

        'Load Functions
        LoadFunctions()

        'Icons
        IL_TVFiles.Images.Add(IconReader.GetStockIcon(IconReader.StockIconType.Folder, IconReader.IconSize.Small))
        ' The folder icon is added first and the file icon second, so they take image indexes 0
        ' and 1; anything that picks tree icons by index depends on this order.
        IL_TVFiles.Images.Add(IconReader.GetFileIcon("file", IconReader.IconSize.Small, False))

        'FilepathHelper
        LoadFilepathHelperDirectories()
    End Sub
    Private Sub FrmMain_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        'Set last window position/Load files
        Me.Location = S.Location
        ' Location and Size are applied while the window is still normal, and WindowState comes
        ' last, so a maximized window keeps its saved normal bounds for when it is restored.
        Me.Size = S.Size
        Me.WindowState = S.WindowState
        Dim emptyProject = True
        ' Saved paths that no longer exist on disk are skipped without a message.
        For Each file In S.OpenFiles
            If IO.File.Exists(file) Then
                emptyProject = False
                NewTab(file)
            End If
        Next

        For Each arg In My.Application.CommandLineArgs
            If IO.File.Exists(arg) Then
                emptyProject = False
                NewTab(arg)
            End If
        Next

        ' If neither the saved list nor the command line gave an existing file, one blank tab with
        ' an empty path is opened, so the editor never starts with no tabs.
        If emptyProject Then
            NewTab("")
        End If

        'Check if New Version and offer to reset functions
        If S.LastVersion < My.Application.Info.Version Then
            If MessageBox.Show("You've launched a new version of the Script Helper. Would you like to reset the function toolbox?" & Environment.NewLine & "This action is irreversible.", "New Version - Reset Functions", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                S.ResetFunctions()
                LoadFunctions()
            End If
        End If
    End Sub
    Private Sub FrmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        'Save window position
        S.WindowState = Me.WindowState
        ' WindowState is recorded before it is forced to Normal, so the Location and Size read
        ' next are the normal bounds and not the maximized screen bounds.
        If Me.WindowState <> FormWindowState.Normal Then
            Me.WindowState = FormWindowState.Normal
        End If
        S.Location = Me.Location
        S.Size = Me.Size
        S.WordWrap = WordWrapToolStripMenuItem.Checked
        S.LastVersion = My.Application.Info.Version
        'Save open files
        S.OpenFiles.Clear()
        For Each tab As TabPage In TCEditor.TabPages
            If tab.Text.StartsWith("*") Then
                ' Substring(1) drops the "*" marker from the name shown. Answering No falls
                ' through, so the file's last saved path is still remembered.
                Select Case MessageBox.Show($"""{tab.Text.Substring(1)}"" isn't saved. Save file?", "Unsaved file", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                    Case DialogResult.Cancel
                        e.Cancel = True
                        ' The window goes back to the state it had before closing began.
                        Me.WindowState = S.WindowState
                        Exit Sub
                    Case DialogResult.Yes
                        SaveTab(tab, False)
                        ' A failed or cancelled save leaves the "*", and the window stays open.
                        If tab.Text.StartsWith("*") Then e.Cancel = True : Me.WindowState = S.WindowState : Exit Sub
                End Select
            End If
            ' Unlike CurrentEditor, this takes the first control of each tab without a type check.
            Dim rtb As MELLANIARichTextBox = tab.Controls(0)
            ' Tag holds the file path, so blank tabs that were never saved are not remembered. The
            ' Contains check keeps one entry when the same path is open in two tabs.
            If Not String.IsNullOrWhiteSpace(rtb.Tag) AndAlso Not S.OpenFiles.Contains(CStr(rtb.Tag)) Then
                S.OpenFiles.Add(CStr(rtb.Tag))
            End If
        Next
        ' Settings reach disk only after every unsaved tab has been saved or declined.
        S.Save()
    End Sub

End Class
