''' <summary>
''' Asks for the values of a function's parameters before its call is inserted: one row per
''' parameter, whose value cell offers the parameter's suggested values and takes any other text.
''' </summary>
Public Class FrmCommandParameters
    Public Sub New(Func As MELLANIAFunction)
        InitializeComponent()
        Me.Text = "Parameters: " & Func.Name
        For Each Parameter In Func.Parameters
            Dim RowIndex As Integer = DGVParameters.Rows.Add(Parameter.Name, Parameter.Required, "")
            If Parameter.SuggestedValues IsNot Nothing Then
                CType(DGVParameters.Rows(RowIndex).Cells(ColValue.Index), DataGridViewDropDownComboBoxCell).Items.AddRange(Parameter.SuggestedValues)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The values in parameter order. Optional values left empty after the last value given are
    ''' left out.
    ''' </summary>
    Public ReadOnly Property Parameters As List(Of String)
        Get
            Dim Values = DGVParameters.Rows.Cast(Of DataGridViewRow).Select(Function(x) CStr(If(x.Cells(ColValue.Index).Value, ""))).ToList
            Do While Values.Count > 0 AndAlso String.IsNullOrWhiteSpace(Values.Last)
                Values.RemoveAt(Values.Count - 1)
            Loop
            Return Values
        End Get
    End Property

    ''' <summary>
    ''' OK with a required parameter left empty is refused, and the dialog stays open.
    ''' </summary>
    Private Sub FrmCommandParameters_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If DialogResult <> DialogResult.OK Then Exit Sub
        DGVParameters.EndEdit()
        For Each Row As DataGridViewRow In DGVParameters.Rows
            If Row.Cells(ColRequired.Index).Value AndAlso String.IsNullOrWhiteSpace(Row.Cells(ColValue.Index).Value) Then
                MessageBox.Show(Row.Cells(ColName.Index).Value & " can not be empty.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                e.Cancel = True
                DialogResult = DialogResult.None
                Exit Sub
            End If
        Next
    End Sub
End Class
