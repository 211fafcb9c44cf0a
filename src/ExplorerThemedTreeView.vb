''' <summary>
''' Tree view of the function toolbox and the folder tree, drawn with the Explorer theme once its
''' handle exists.
''' </summary>
Public Class ExplorerThemedTreeView
    Inherits TreeView

    <DllImport("uxtheme.dll", CharSet:=CharSet.Unicode)>
    Private Shared Function SetWindowTheme(hWnd As IntPtr, pszSubAppName As String, pszSubIdList As String) As Integer
    End Function

    Protected Overrides Sub OnHandleCreated(e As EventArgs)
        MyBase.OnHandleCreated(e)
        SetWindowTheme(Handle, "explorer", Nothing)
    End Sub
End Class
