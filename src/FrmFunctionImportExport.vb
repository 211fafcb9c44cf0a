''' <summary>
''' Lets the user pick functions from four checked lists (level, mission, rewards, CON), in either
''' import or export mode depending on which constructor built the form. The FunctionImport
''' constructor fills the lists from a loaded set with every item checked and shows the two import
''' buttons. The parameterless constructor fills them from FrmMain.S with nothing checked and shows
''' only the export button. Export writes the checked items to an XML file through a new
''' FunctionImport. Both import handlers merge the checked items into the matching FrmMain.S list by
''' Name, then call FrmMain.LoadFunctions and close the form.
''' </summary>
Public Class FrmFunctionImportExport
    ''' <summary>
    ''' Import mode starts with every item checked, so the default is to take everything in fi.
    ''' Sorting by Name only affects display order, because the source lists are not reordered.
    ''' </summary>
    Public Sub New(ByVal fi As FunctionImport)
        InitializeComponent()

        For Each f As MELLANIAFunction In fi.LevelFunctions.OrderBy(Function(x) x.Name)
            ' The list item is the function object itself, so the button handlers can cast
            ' CheckedItems straight back to MELLANIAFunction.
            CLBLevel.Items.Add(f, True)
        Next
        For Each f As MELLANIAFunction In fi.MissionFunctions.OrderBy(Function(x) x.Name)
            CLBMission.Items.Add(f, True)
        Next
        For Each f As MELLANIAFunction In fi.RewardsFunctions.OrderBy(Function(x) x.Name)
            CLBRewards.Items.Add(f, True)
        Next
        For Each f As MELLANIAFunction In fi.CONFunctions.OrderBy(Function(x) x.Name)
            CLBCON.Items.Add(f, True)
        Next

        Me.Text = "Function Import"
        BtnExport.Visible = False
        BtnImportOverwrite.Visible = True
        BtnImportNew.Visible = True
    End Sub

    ''' <summary>
    ''' Export mode reads the live FrmMain.S lists and starts with nothing checked, so the user must
    ''' opt in to each function.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        For Each f As MELLANIAFunction In FrmMain.S.LevelFunctions.OrderBy(Function(x) x.Name)
            CLBLevel.Items.Add(f, False)
        Next
        For Each f As MELLANIAFunction In FrmMain.S.MissionFunctions.OrderBy(Function(x) x.Name)
            CLBMission.Items.Add(f, False)
        Next
        For Each f As MELLANIAFunction In FrmMain.S.RewardsFunctions.OrderBy(Function(x) x.Name)
            CLBRewards.Items.Add(f, False)
        Next
        For Each f As MELLANIAFunction In FrmMain.S.CONFunctions.OrderBy(Function(x) x.Name)
            CLBCON.Items.Add(f, False)
        Next

        Me.Text = "Function Export"
        BtnExport.Visible = True
        BtnImportOverwrite.Visible = False
        BtnImportNew.Visible = False
        ' Both selection buttons shift 123 pixels left only in this mode, so the designer
        ' positions are the import-mode layout.
        BtnSelectAll.Location = New Point(BtnSelectAll.Location.X - 123, BtnSelectAll.Location.Y)
        BtnDeselectAll.Location = New Point(BtnDeselectAll.Location.X - 123, BtnDeselectAll.Location.Y)
    End Sub

    Private Sub BtnSelectAll_Click(sender As Object, e As EventArgs) Handles BtnSelectAll.Click
        ' SetItemChecked works by index, so each list is walked from 0 to Count - 1; an empty list
        ' skips its loop.
        For i As Integer = 0 To CLBLevel.Items.Count - 1
            CLBLevel.SetItemChecked(i, True)
        Next
        For i As Integer = 0 To CLBMission.Items.Count - 1
            CLBMission.SetItemChecked(i, True)
        Next
        For i As Integer = 0 To CLBRewards.Items.Count - 1
            CLBRewards.SetItemChecked(i, True)
        Next
        For i As Integer = 0 To CLBCON.Items.Count - 1
            CLBCON.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub BtnDeselectAll_Click(sender As Object, e As EventArgs) Handles BtnDeselectAll.Click
        For i As Integer = 0 To CLBLevel.Items.Count - 1
            CLBLevel.SetItemChecked(i, False)
        Next
        For i As Integer = 0 To CLBMission.Items.Count - 1
            CLBMission.SetItemChecked(i, False)
        Next
        For i As Integer = 0 To CLBRewards.Items.Count - 1
            CLBRewards.SetItemChecked(i, False)
        Next
        For i As Integer = 0 To CLBCON.Items.Count - 1
            CLBCON.SetItemChecked(i, False)
        Next
    End Sub

    ''' <summary>
    ''' CheckedItems are read once and then used both for the empty check and for building the
    ''' export.
    ''' </summary>
    Private Sub BtnExport_Click(sender As Object, e As EventArgs) Handles BtnExport.Click
        Dim selectedLevel As CheckedListBox.CheckedItemCollection = CLBLevel.CheckedItems
        Dim selectedMission As CheckedListBox.CheckedItemCollection = CLBMission.CheckedItems
        Dim selectedRewards As CheckedListBox.CheckedItemCollection = CLBRewards.CheckedItems
        Dim selectedCON As CheckedListBox.CheckedItemCollection = CLBCON.CheckedItems

        ' The warning appears only when all four lists have nothing checked; one checked item in
        ' any list is enough to continue.
        If selectedLevel.Count = 0 AndAlso selectedMission.Count = 0 AndAlso selectedRewards.Count = 0 AndAlso selectedCON.Count = 0 Then
            MessageBox.Show("You must select at least one function to export.", "Error exporting functions", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Using sfdFunctions As New SaveFileDialog
            sfdFunctions.Filter = "XML Files (*.xml)|*.xml"
            sfdFunctions.Title = "Choose function export save location"

            ' Cancelling the save dialog writes nothing and leaves the form open with its
            ' selections intact.
            If sfdFunctions.ShowDialog = DialogResult.OK Then
                Try
                    ' A fresh FunctionImport holds only the checked items, each in the same
                    ' category it came from.
                    Dim exportFunctions As New FunctionImport
                    For Each func As MELLANIAFunction In selectedLevel
                        exportFunctions.LevelFunctions.Add(func)
                    Next
                    For Each func As MELLANIAFunction In selectedMission
                        exportFunctions.MissionFunctions.Add(func)
                    Next
                    For Each func As MELLANIAFunction In selectedRewards
                        exportFunctions.RewardsFunctions.Add(func)
                    Next
                    For Each func As MELLANIAFunction In selectedCON
                        exportFunctions.CONFunctions.Add(func)
                    Next

                    ' If Save throws, the catch below reports the error and the form stays open,
                    ' so the user can choose another path.
                    exportFunctions.Save(sfdFunctions.FileName)

                    MessageBox.Show("Functions successfully exported.", "Function export", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Close()
                Catch ex As Exception
                    ' ex.ToString includes the exception type and stack trace, not just the
                    ' message.
                    MessageBox.Show("Error exporting functions:" + Environment.NewLine + ex.ToString, "Error exporting functions", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Replaces an existing function with the same Name, or appends the checked one when no name
    ''' matches. Choosing No on the confirmation changes nothing and keeps the form open.
    ''' </summary>
    Private Sub BtnImportOverwrite_Click(sender As Object, e As EventArgs) Handles BtnImportOverwrite.Click
        Dim selectedLevel As CheckedListBox.CheckedItemCollection = CLBLevel.CheckedItems
        Dim selectedMission As CheckedListBox.CheckedItemCollection = CLBMission.CheckedItems
        Dim selectedRewards As CheckedListBox.CheckedItemCollection = CLBRewards.CheckedItems
        Dim selectedCON As CheckedListBox.CheckedItemCollection = CLBCON.CheckedItems

        If selectedLevel.Count = 0 AndAlso selectedMission.Count = 0 AndAlso selectedRewards.Count = 0 AndAlso selectedCON.Count = 0 Then
            MessageBox.Show("You must select at least one function to import.", "Error importing functions", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If MessageBox.Show("Are you sure you want to overwrite any existing functions with matching names?" + Environment.NewLine + "This action is irreversible.", "Are you sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            For Each func As MELLANIAFunction In selectedLevel
                ' FindIndex returns only the first match, so only the first same-named entry is
                ' replaced. For example, existing [A, B] plus checked [B, C] gives [A,
                ' B(imported), C].
                Dim findIdx As Integer = FrmMain.S.LevelFunctions.FindIndex(Function(x) x.Name = func.Name)
                If findIdx >= 0 Then
                    FrmMain.S.LevelFunctions(findIdx) = func
                Else
                    FrmMain.S.LevelFunctions.Add(func)
                End If
            Next
            For Each func As MELLANIAFunction In selectedMission
                Dim findIdx As Integer = FrmMain.S.MissionFunctions.FindIndex(Function(x) x.Name = func.Name)
                If findIdx >= 0 Then
                    FrmMain.S.MissionFunctions(findIdx) = func
                Else
                    FrmMain.S.MissionFunctions.Add(func)
                End If
            Next
            For Each func As MELLANIAFunction In selectedRewards
                Dim findIdx As Integer = FrmMain.S.RewardsFunctions.FindIndex(Function(x) x.Name = func.Name)
                If findIdx >= 0 Then
                    FrmMain.S.RewardsFunctions(findIdx) = func
                Else
                    FrmMain.S.RewardsFunctions.Add(func)
                End If
            Next
            For Each func As MELLANIAFunction In selectedCON
                Dim findIdx As Integer = FrmMain.S.CONFunctions.FindIndex(Function(x) x.Name = func.Name)
                If findIdx >= 0 Then
                    FrmMain.S.CONFunctions(findIdx) = func
                Else
                    FrmMain.S.CONFunctions.Add(func)
                End If
            Next

            MessageBox.Show("Functions successfully imported.", "Function import", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' LoadFunctions runs after all four lists are updated, so FrmMain sees the merged
            ' result in one refresh.
            FrmMain.LoadFunctions()
            Me.Close()
        End If


    End Sub

    ''' <summary>
    ''' Adds only the checked functions whose Name is not already in the target list; existing
    ''' entries are never touched.
    ''' </summary>
    Private Sub BtnImportNew_Click(sender As Object, e As EventArgs) Handles BtnImportNew.Click
        Dim selectedLevel As CheckedListBox.CheckedItemCollection = CLBLevel.CheckedItems
        Dim selectedMission As CheckedListBox.CheckedItemCollection = CLBMission.CheckedItems
        Dim selectedRewards As CheckedListBox.CheckedItemCollection = CLBRewards.CheckedItems
        Dim selectedCON As CheckedListBox.CheckedItemCollection = CLBCON.CheckedItems

        If selectedLevel.Count = 0 AndAlso selectedMission.Count = 0 AndAlso selectedRewards.Count = 0 AndAlso selectedCON.Count = 0 Then
            MessageBox.Show("You must select at least one function to import.", "Error importing functions", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim importCount As Integer = 0
        For Each func As MELLANIAFunction In selectedLevel
            ' The check runs against the list as it grows during this loop. If two checked items
            ' share a Name that is absent from FrmMain.S, the first is added and the second is
            ' skipped.
            If FrmMain.S.LevelFunctions.FindIndex(Function(x) x.Name = func.Name) = -1 Then
                ' importCount counts only the functions actually added, across all four
                ' categories.
                importCount += 1
                FrmMain.S.LevelFunctions.Add(func)
            End If
        Next
        For Each func As MELLANIAFunction In selectedMission
            If FrmMain.S.MissionFunctions.FindIndex(Function(x) x.Name = func.Name) = -1 Then
                importCount += 1
                FrmMain.S.MissionFunctions.Add(func)
            End If
        Next
        For Each func As MELLANIAFunction In selectedRewards
            If FrmMain.S.RewardsFunctions.FindIndex(Function(x) x.Name = func.Name) = -1 Then
                importCount += 1
                FrmMain.S.RewardsFunctions.Add(func)
            End If
        Next
        For Each func As MELLANIAFunction In selectedCON
            If FrmMain.S.CONFunctions.FindIndex(Function(x) x.Name = func.Name) = -1 Then
                importCount += 1
                FrmMain.S.CONFunctions.Add(func)
            End If
        Next

        ' In VB, + binds tighter than &, so the four counts are summed before concatenation. With
        ' 3 checked and 1 name already present, the message reads "Successfully imported 2/3
        ' functions."
        MessageBox.Show("Successfully imported " & importCount & "/" & selectedLevel.Count + selectedMission.Count + selectedRewards.Count + selectedCON.Count & " functions.", "Function import", MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' The refresh and close happen even when importCount is 0.
        FrmMain.LoadFunctions()
        Me.Close()
    End Sub
End Class
