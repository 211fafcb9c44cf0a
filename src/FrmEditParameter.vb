''' <summary>
''' A dialog for creating or editing a parameter's name, required flag and suggested values, which
''' the caller reads back through the read-only properties, each read straight from the controls.
''' Suggested values live in a list box. Add and edit prompt through a single-line FrmEditString and
''' ignore text already in the list. Removal asks for confirmation first. Delete and F2 on the list
''' route to the remove and edit buttons.
''' </summary>
Public Class FrmEditParameter
    Public Sub New()
        InitializeComponent()
        Me.Text = "New Parameter"
    End Sub

    Public Sub New(ByVal Parameter As MELLANIAFunction.Parameter)
        InitializeComponent()
        Me.Text = "Edit Parameter: " & Parameter.Name
        TxtName.Text = Parameter.Name
        CBRequired.Checked = Parameter.Required
        ' SuggestedValues may be Nothing, in which case the list starts empty.
        If Parameter.SuggestedValues IsNot Nothing Then LBSuggestedValues.Items.AddRange(Parameter.SuggestedValues.ToArray)
    End Sub

    Public ReadOnly Property ParameterName As String
        Get
            Return TxtName.Text
        End Get
    End Property

    Public ReadOnly Property Required As Boolean
        Get
            Return CBRequired.Checked
        End Get
    End Property

    Public ReadOnly Property SuggestedValues As String()
        Get
            ' Builds a new array from the current list items on each read, so the duplicate checks
            ' below always see the latest contents.
            Return LBSuggestedValues.Items.Cast(Of String).ToArray
        End Get
    End Property

    Private Sub BtnAddSuggestedValue_Click(sender As Object, e As EventArgs) Handles BtnAddSuggestedValue.Click
        Using F As New FrmEditString("Enter new suggested value", "New Suggested Value", "", False)
            ' Contains on a string array is an exact, case-sensitive match, so "a" is added even
            ' if "A" is listed, while a repeat is silently dropped.
            If F.ShowDialog() = DialogResult.OK AndAlso Not SuggestedValues.Contains(F.Value) Then LBSuggestedValues.Items.Add(F.Value)
        End Using
    End Sub

    Private Sub BtnEditSuggestedValue_Click(sender As Object, e As EventArgs) Handles BtnEditSuggestedValue.Click
        Dim I As Integer = LBSuggestedValues.SelectedIndex
        If I >= 0 Then
            Using F As New FrmEditString("Enter replacement suggested value", "Edit Suggested Value", LBSuggestedValues.SelectedItem, False)
                ' Re-entering the unchanged text counts as a duplicate, leaving the item as it
                ' was.
                If F.ShowDialog() = DialogResult.OK AndAlso Not SuggestedValues.Contains(F.Value) Then LBSuggestedValues.Items(I) = F.Value
            End Using
        End If
    End Sub

    Private Sub BtnRemoveSuggestedValue_Click(sender As Object, e As EventArgs) Handles BtnRemoveSuggestedValue.Click
        Dim I As Integer = LBSuggestedValues.SelectedIndex
        ' Button2 is No, so pressing Enter on the prompt keeps the value.
        If I >= 0 AndAlso MessageBox.Show("Are you sure you want to remove the suggested value: " & LBSuggestedValues.SelectedItem & "?", "Are you sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then LBSuggestedValues.Items.RemoveAt(I)
    End Sub

    Private Sub LBSuggestedValues_KeyDown(sender As Object, e As KeyEventArgs) Handles LBSuggestedValues.KeyDown
        Select Case e.KeyCode
            Case Keys.Delete
                ' PerformClick reuses the button handlers, so the selection check and confirmation
                ' still apply.
                BtnRemoveSuggestedValue.PerformClick()
            Case Keys.F2
                BtnEditSuggestedValue.PerformClick()
        End Select
    End Sub
End Class
