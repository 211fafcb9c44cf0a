''' <summary>
''' Declares a grid column built on DataGridViewDropDownComboBoxCell: the constructor hands a new
''' one to the base as its template, and CellTemplate accepts only that type or Nothing.
''' DropDownStyle just holds a value.
''' </summary>
Public Class DataGridViewDropDownComboBoxColumn
    Inherits DataGridViewColumn

    Private _DropDownStyle As ComboBoxStyle

    Public Sub New()
        MyBase.New(New DataGridViewDropDownComboBoxCell)
    End Sub

    Public Property DropDownStyle As ComboBoxStyle
        Get
            Return _DropDownStyle
        End Get
        Set(value As ComboBoxStyle)
            _DropDownStyle = value
        End Set
    End Property

    Public Overrides Property CellTemplate As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(value As DataGridViewCell)
            If value IsNot Nothing Then
                ' IsAssignableFrom also admits subclasses of the cell type, so derived cells pass
                ' this check.
                If Not GetType(DataGridViewDropDownComboBoxCell).IsAssignableFrom(value.[GetType]()) Then
                    Throw New InvalidCastException("Must be a DropDownCell")
                End If
            End If
            MyBase.CellTemplate = value
        End Set
    End Property
End Class
