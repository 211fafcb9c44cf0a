' Groups function entries into four lists (level, mission, rewards and CON) that are read and
' written together as one object through XMLSettings, and gives FrmMain a delegate type that takes
' a file path.
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    Private Delegate Sub NewTabDelegate(filePath As String)
End Class

Public Class FunctionImport
    ''' <summary>
    ''' Each list starts empty, so a newly constructed instance has no null list.
    ''' </summary>
    Public Property LevelFunctions As List(Of MELLANIAFunction) = New List(Of MELLANIAFunction)
    Public Property MissionFunctions As List(Of MELLANIAFunction) = New List(Of MELLANIAFunction)
    Public Property RewardsFunctions As List(Of MELLANIAFunction) = New List(Of MELLANIAFunction)
    Public Property CONFunctions As List(Of MELLANIAFunction) = New List(Of MELLANIAFunction)
    Public Shared Function Load(FilePath As String) As FunctionImport
        Return XMLSettings.Load(Of FunctionImport)(FilePath, True)
    End Function
    ''' <summary>
    ''' Passes this whole object, with all four lists, to XMLSettings for the given path, using the
    ''' same True argument that Load passes.
    ''' </summary>
    Public Sub Save(FilePath As String)
        XMLSettings.Save(Of FunctionImport)(Me, FilePath, True)
    End Sub
End Class
