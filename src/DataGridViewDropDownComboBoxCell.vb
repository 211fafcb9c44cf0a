Public Class DataGridViewDropDownComboBoxCell
    Inherits DataGridViewTextBoxCell

    Public Property Items As List(Of String)

    Public Sub New()
        ' Items starts as an empty list, not Nothing.
        Me.Items = New List(Of String)()
    End Sub

    Public Overrides Sub InitializeEditingControl(rowIndex As Integer, initialFormattedValue As Object, dataGridViewCellStyle As DataGridViewCellStyle)
        ' Mono's DataGridViewTextBoxCell puts a text box of its own into the grid here, in place of
        ' the control that EditType names, and Mono's grid does the rest of this set-up itself.
        If Type.GetType("Mono.Runtime") Is Nothing Then MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)

        ' The grid builds its editing control from EditType, so this cast holds only while
        ' EditType names this control type.
        Dim ctl As DataGridViewDropDownComboBoxEditingControl = CType(Me.DataGridView.EditingControl, DataGridViewDropDownComboBoxEditingControl)
        ' An empty or DBNull value shows DefaultNewRowValue, the empty string, so the editor never
        ' gets Nothing.
        If (Me.Value Is Nothing) Or IsDBNull(Me.Value) Then
            ctl.Text = CStr(Me.DefaultNewRowValue)
        Else
            ctl.Text = CStr(Me.Value)
        End If
    End Sub

    Public Overrides ReadOnly Property EditType As Type
        Get
            Return GetType(DataGridViewDropDownComboBoxEditingControl)
        End Get
    End Property

    Public Overrides ReadOnly Property ValueType As Type
        Get
            Return GetType(String)
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultNewRowValue As Object
        Get
            Return ""
        End Get
    End Property

End Class
