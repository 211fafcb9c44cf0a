''' <summary>
''' Edits a list of MELLANIAFunction objects handed in by the caller. The constructor keeps that
''' list and fills LBFunctions from it in the same order, so LBFunctions.SelectedIndex also indexes
''' functionList. Selecting a function fills the detail labels and the parameter and category lists,
''' and turns the edit buttons on. Each button handler shows a FrmEditString or FrmEditParameter
''' dialog and checks the result. It then writes the change both into functionList and into the
''' matching list box at the same index, which keeps them in the same order. Name and category
''' changes also call FrmMain.LoadFunctions, and double-click, F2 and Delete on the detail lists go
''' through the same button handlers.
''' </summary>
Public Class FunctionManager
    ''' <summary>
    ''' Holds the caller's list object, so changes made here to it or its items are seen by the code
    ''' that passed it in.
    ''' </summary>
    Private functionList As List(Of MELLANIAFunction)

    Public Sub New(ByRef functionList As List(Of MELLANIAFunction))
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.functionList = functionList
        ' Items are the same objects as in functionList, so LBFunctions.SelectedItem and
        ' functionList.Item(LBFunctions.SelectedIndex) refer to one function.
        LBFunctions.Items.AddRange(functionList.ToArray)
    End Sub

    Private Sub LBFunctions_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LBFunctions.SelectedIndexChanged
        ' BeginUpdate stops repainting while both lists are cleared and refilled; the matching
        ' EndUpdate calls come at the end of the method.
        LBParameters.BeginUpdate()
        LBCategories.BeginUpdate()
        LBParameters.Items.Clear()
        LBCategories.Items.Clear()
        ' With no function selected every edit button is disabled, so the button handlers below,
        ' which read LBFunctions.SelectedItem, are reached only with a function selected.
        If LBFunctions.SelectedIndex = -1 Then
            LblNameValue.Text = "<Nothing Selected>"
            BtnEditName.Enabled = False

            LblPrefixValue.Text = "<Nothing Selected>"
            BtnEditPrefix.Enabled = False

            LblSuffixValue.Text = "<Nothing Selected>"
            BtnEditSuffix.Enabled = False

            BtnAddParameter.Enabled = False
            BtnEditParameter.Enabled = False
            BtnRemoveParameter.Enabled = False

            BtnAddCategory.Enabled = False
            BtnEditCategory.Enabled = False
            BtnRemoveCategory.Enabled = False
        Else
            ' SelectedItem is typed Object; assigning it directly, and reading
            ' LBFunctions.SelectedItem.Name elsewhere, relies on late binding with Option Strict
            ' Off.
            Dim selectedFunction As MELLANIAFunction = LBFunctions.SelectedItem
            LblNameValue.Text = selectedFunction.Name
            BtnEditName.Enabled = True

            LblPrefixValue.Text = selectedFunction.Prefix
            BtnEditPrefix.Enabled = True

            ' A blank or whitespace suffix is shown as the "<Empty>" placeholder, while the prefix
            ' is shown as stored.
            LblSuffixValue.Text = If(String.IsNullOrWhiteSpace(selectedFunction.Suffix), "<Empty>", selectedFunction.Suffix)
            BtnEditSuffix.Enabled = True

            ' Parameters and Categories may be Nothing; then the list stays empty, and the add
            ' handlers create the list on first use.
            If selectedFunction.Parameters IsNot Nothing Then
                For Each parameter As MELLANIAFunction.Parameter In selectedFunction.Parameters
                    LBParameters.Items.Add(parameter)
                Next
            End If

            If selectedFunction.Categories IsNot Nothing Then
                LBCategories.Items.AddRange(selectedFunction.Categories.ToArray)
            End If

            ' Edit and remove are enabled even when the lists are empty, because their handlers
            ' check for a selected row themselves.
            BtnAddParameter.Enabled = True
            BtnEditParameter.Enabled = True
            BtnRemoveParameter.Enabled = True

            BtnAddCategory.Enabled = True
            BtnEditCategory.Enabled = True
            BtnRemoveCategory.Enabled = True
        End If
        LBParameters.EndUpdate()
        LBCategories.EndUpdate()
    End Sub
    Private Sub BtnEditName_Click(sender As Object, e As EventArgs) Handles BtnEditName.Click
        ' A blank name is rejected and an unchanged name is ignored, so the main form reloads only
        ' when the name really changes.
        Using editPrompt As New FrmEditString("Enter new name for function: " & LBFunctions.SelectedItem.Name, "Edit Function Name", LBFunctions.SelectedItem.Name, False)
            If editPrompt.ShowDialog() = DialogResult.OK Then
                If String.IsNullOrWhiteSpace(editPrompt.Value) Then
                    MessageBox.Show("Function name can not be empty.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ElseIf editPrompt.Value <> LBFunctions.SelectedItem.Name Then
                    functionList.Item(LBFunctions.SelectedIndex).Name = editPrompt.Value
                    LblNameValue.Text = editPrompt.Value
                    FrmMain.LoadFunctions()
                End If
            End If
        End Using
    End Sub
    Private Sub BtnEditPrefix_Click(sender As Object, e As EventArgs) Handles BtnEditPrefix.Click
        ' As with the name, a blank prefix is refused; unlike the name, a prefix change does not
        ' reload the main form.
        Using editPrompt As New FrmEditString("Enter new prefix for function: " & LBFunctions.SelectedItem.Name, "Edit Function Prefix", LBFunctions.SelectedItem.Prefix)
            If editPrompt.ShowDialog() = DialogResult.OK Then
                If String.IsNullOrWhiteSpace(editPrompt.Value) Then
                    MessageBox.Show("Function prefix can not be empty.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ElseIf editPrompt.Value <> LBFunctions.SelectedItem.Prefix Then
                    functionList.Item(LBFunctions.SelectedIndex).Prefix = editPrompt.Value
                    LblPrefixValue.Text = editPrompt.Value
                End If
            End If
        End Using
    End Sub
    Private Sub BtnEditSuffix_Click(sender As Object, e As EventArgs) Handles BtnEditSuffix.Click
        Using editPrompt As New FrmEditString("Enter new suffix for function: " & LBFunctions.SelectedItem.Name, "Edit Function Suffix", LBFunctions.SelectedItem.Suffix)
            If editPrompt.ShowDialog() = DialogResult.OK Then
                ' The suffix has no blank check, so an empty or whitespace value is stored and the
                ' label then shows "<Empty>".
                If editPrompt.Value <> LBFunctions.SelectedItem.Suffix Then
                    functionList.Item(LBFunctions.SelectedIndex).Suffix = editPrompt.Value
                    LblSuffixValue.Text = If(String.IsNullOrWhiteSpace(editPrompt.Value), "<Empty>", editPrompt.Value)
                End If
            End If
        End Using
    End Sub
    Private Sub BtnAddParameter_Click(sender As Object, e As EventArgs) Handles BtnAddParameter.Click
        Using newParam As New FrmEditParameter()
            If newParam.ShowDialog() = DialogResult.OK Then
                If String.IsNullOrWhiteSpace(newParam.ParameterName) Then
                    MessageBox.Show("Parameter name can not be empty.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    Dim mellaniaFuncParam As New MELLANIAFunction.Parameter(newParam.ParameterName, newParam.Required, newParam.SuggestedValues)
                    ' The new parameter goes right after the selected one: with row 2 selected it
                    ' is inserted at 3, and with no selection (-1) it goes to 0, the top.
                    Dim insertIndex As Integer = LBParameters.SelectedIndex + 1
                    ' A missing parameter list starts empty.
                    If functionList.Item(LBFunctions.SelectedIndex).Parameters Is Nothing Then functionList.Item(LBFunctions.SelectedIndex).Parameters = New List(Of MELLANIAFunction.Parameter)
                    ' The model list and the list box get the same insert at the same index,
                    ' keeping their order aligned.
                    functionList.Item(LBFunctions.SelectedIndex).Parameters.Insert(insertIndex, mellaniaFuncParam)
                    LBParameters.Items.Insert(insertIndex, mellaniaFuncParam)
                    ' Selecting the new row also makes the next add land just after it.
                    LBParameters.SelectedIndex = insertIndex
                End If
            End If
        End Using
    End Sub

    Private Sub BtnEditParameter_Click(sender As Object, e As EventArgs) Handles BtnEditParameter.Click
        ' A row can only be selected if Parameters exists, because LBParameters is filled from it
        ' or from the add handler.
        Dim editIndex As Integer = LBParameters.SelectedIndex
        If editIndex >= 0 Then
            Using editParam As New FrmEditParameter(LBParameters.SelectedItem)
                If editParam.ShowDialog = DialogResult.OK Then
                    If String.IsNullOrWhiteSpace(editParam.ParameterName) Then
                        MessageBox.Show("Parameter name can not be empty.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Else
                        ' The old entry is removed and a new Parameter is built from the dialog's
                        ' values and inserted at the same position, so its place in the order is
                        ' kept.
                        functionList.Item(LBFunctions.SelectedIndex).Parameters.RemoveAt(editIndex)
                        LBParameters.Items.RemoveAt(editIndex)
                        Dim mellaniaFuncParam As New MELLANIAFunction.Parameter(editParam.ParameterName, editParam.Required, editParam.SuggestedValues)
                        functionList.Item(LBFunctions.SelectedIndex).Parameters.Insert(editIndex, mellaniaFuncParam)
                        LBParameters.Items.Insert(editIndex, mellaniaFuncParam)
                        LBParameters.SelectedIndex = editIndex
                    End If
                End If
            End Using
        End If
    End Sub
    Private Sub BtnRemoveParameter_Click(sender As Object, e As EventArgs) Handles BtnRemoveParameter.Click
        Dim removeIndex As Integer = LBParameters.SelectedIndex
        ' AndAlso skips the confirmation, and the read of SelectedItem.Name, when nothing is
        ' selected; Button2 makes "No" the default answer.
        If removeIndex >= 0 AndAlso
        MessageBox.Show("Are you sure you want to remove the parameter: " & LBParameters.SelectedItem.Name & "?", "Are you sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            ' The same index is removed from both the model and the list box so they stay aligned.
            functionList.Item(LBFunctions.SelectedIndex).Parameters.RemoveAt(removeIndex)
            LBParameters.Items.RemoveAt(removeIndex)
        End If
    End Sub

    Private Sub BtnAddCategory_Click(sender As Object, e As EventArgs) Handles BtnAddCategory.Click
        ' The prompt starts empty because a new category has no previous value.
        Using categoryPrompt As New FrmEditString("Enter a new category name for: " & LBFunctions.SelectedItem.Name, "Add Function Category", "", False)
            If categoryPrompt.ShowDialog = DialogResult.OK Then
                ' A missing category list starts empty.
                If functionList.Item(LBFunctions.SelectedIndex).Categories Is Nothing Then functionList.Item(LBFunctions.SelectedIndex).Categories = New List(Of String)
                If String.IsNullOrWhiteSpace(categoryPrompt.Value) Then
                    MessageBox.Show("Category name can not be empty.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ElseIf Not LBFunctions.SelectedItem.Categories.Contains(categoryPrompt.Value) Then
                    functionList.Item(LBFunctions.SelectedIndex).Categories.Add(categoryPrompt.Value)
                    LBCategories.Focus()
                    ' Items.Add returns the new row's index, which is used at once to select it;
                    ' focusing the list first makes that selection visible.
                    LBCategories.SelectedIndex = LBCategories.Items.Add(categoryPrompt.Value)
                    FrmMain.LoadFunctions()
                End If
            End If
        End Using
    End Sub
    Private Sub BtnEditCategory_Click(sender As Object, e As EventArgs) Handles BtnEditCategory.Click
        Dim editIndex As Integer = LBCategories.SelectedIndex
        If editIndex >= 0 Then
            ' The prompt is prefilled with the current category text.
            Using categoryPrompt As New FrmEditString("Enter a replacement category name for: " & LBFunctions.SelectedItem.Name, "Replace Function Category", LBCategories.SelectedItem, False)
                If categoryPrompt.ShowDialog = DialogResult.OK Then
                    If String.IsNullOrWhiteSpace(categoryPrompt.Value) Then
                        MessageBox.Show("Category name can not be empty.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ElseIf LBFunctions.SelectedItem.Categories.Contains(categoryPrompt.Value) Then
                        MessageBox.Show("Category name already exists.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Else
                        ' The category is replaced in place at the same index in both the model
                        ' and the list box.
                        functionList.Item(LBFunctions.SelectedIndex).Categories(editIndex) = categoryPrompt.Value
                        LBCategories.Items(editIndex) = categoryPrompt.Value
                        LBCategories.Focus()
                        FrmMain.LoadFunctions()
                    End If
                End If
            End Using
        End If
    End Sub
    Private Sub BtnRemoveCategory_Click(sender As Object, e As EventArgs) Handles BtnRemoveCategory.Click
        Dim removeIndex As Integer = LBCategories.SelectedIndex
        ' As with parameters, nothing happens without a selection, and "No" is the default answer.
        If removeIndex >= 0 AndAlso
        MessageBox.Show("Are you sure you want to remove the category: " & LBCategories.SelectedItem & "?", "Are you sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            functionList.Item(LBFunctions.SelectedIndex).Categories.RemoveAt(removeIndex)
            LBCategories.Items.RemoveAt(removeIndex)
            ' Category changes reload the main form, which picks up the changed categories.
            FrmMain.LoadFunctions()
        End If
    End Sub

    ''' <summary>
    ''' Clicking the blank area below the rows clears the selection, so the next added parameter
    ''' goes to the top. Each row's rectangle is tested, and a click inside any row leaves the
    ''' selection alone.
    ''' </summary>
    Private Sub LBParameters_MouseClick(sender As Object, e As MouseEventArgs) Handles LBParameters.MouseClick
        For index As Integer = 0 To LBParameters.Items.Count - 1
            If LBParameters.GetItemRectangle(index).Contains(e.Location) Then
                Return
            End If
        Next
        LBParameters.SelectedIndex = -1
    End Sub
    ''' <summary>
    ''' Double-click goes through the edit button; with no row selected its handler does nothing.
    ''' </summary>
    Private Sub LBParameters_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles LBParameters.MouseDoubleClick
        BtnEditParameter.PerformClick()
    End Sub
    ''' <summary>
    ''' F2 edits and Delete removes the selected parameter, going through the same button handlers
    ''' and their checks.
    ''' </summary>
    Private Sub LBParameters_KeyDown(sender As Object, e As KeyEventArgs) Handles LBParameters.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                BtnEditParameter.PerformClick()
            Case Keys.Delete
                BtnRemoveParameter.PerformClick()
        End Select
    End Sub
    ''' <summary>
    ''' Double-clicking a category opens the same replace prompt as the edit button.
    ''' </summary>
    Private Sub LBCategories_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles LBCategories.MouseDoubleClick
        BtnEditCategory.PerformClick()
    End Sub
    ''' <summary>
    ''' F2 and Delete act on categories as they do on parameters.
    ''' </summary>
    Private Sub LBCategories_KeyDown(sender As Object, e As KeyEventArgs) Handles LBCategories.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                BtnEditCategory.PerformClick()
            Case Keys.Delete
                BtnRemoveCategory.PerformClick()
        End Select
    End Sub
End Class
