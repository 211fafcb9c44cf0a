''' <summary>
''' The ComboBox that edits a DataGridViewDropDownComboBoxCell. It offers the cell's Items, takes its
''' DropDownStyle from the owning DataGridViewDropDownComboBoxColumn, and hands the chosen or typed
''' text back as the cell's value.
''' </summary>
Public Class DataGridViewDropDownComboBoxEditingControl
    Inherits ComboBox
    Implements IDataGridViewEditingControl

    Public Property EditingControlDataGridView As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView
    Public Property EditingControlRowIndex As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
    Public Property EditingControlValueChanged As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged

    Public Property EditingControlFormattedValue As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
        Get
            Return Text
        End Get
        Set(value As Object)
            Text = CStr(value)
        End Set
    End Property

    Public ReadOnly Property EditingPanelCursor As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
        Get
            Return MyBase.Cursor
        End Get
    End Property

    Public ReadOnly Property RepositionEditingControlOnValueChange As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Get
            Return False
        End Get
    End Property

    Public Function GetEditingControlFormattedValue(context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
        Return Text
    End Function

    Public Sub ApplyCellStyleToEditingControl(dataGridViewCellStyle As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
        Font = dataGridViewCellStyle.Font
        ForeColor = dataGridViewCellStyle.ForeColor
        BackColor = dataGridViewCellStyle.BackColor
    End Sub

    ''' <summary>
    ''' The text set by the cell is kept while the style and the items of the edited cell are
    ''' applied.
    ''' </summary>
    Public Sub PrepareEditingControlForEdit(selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
        Dim Cell = CType(EditingControlDataGridView.CurrentCell, DataGridViewDropDownComboBoxCell)
        Dim Value As String = Text
        DropDownStyle = CType(Cell.OwningColumn, DataGridViewDropDownComboBoxColumn).DropDownStyle
        Items.Clear()
        Items.AddRange(Cell.Items.ToArray)
        Text = Value
        EditingControlValueChanged = False
        If selectAll Then Me.SelectAll()
    End Sub

    ''' <summary>
    ''' Arrow, Home and End keys move within the box; other keys are the grid's when it wants them.
    ''' </summary>
    Public Function EditingControlWantsInputKey(keyData As Keys, dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
        Select Case keyData And Keys.KeyCode
            Case Keys.Left, Keys.Right, Keys.Up, Keys.Down, Keys.Home, Keys.End
                Return True
        End Select
        Return Not dataGridViewWantsInputKey
    End Function

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e)
        If EditingControlDataGridView Is Nothing Then Exit Sub
        EditingControlValueChanged = True
        EditingControlDataGridView.NotifyCurrentCellDirty(True)
    End Sub
End Class
