Imports System.IO
Imports System.Xml.Serialization

Public Class XMLSettings
    Public Shared Function Load(Of T)(Optional SavePath As String = "Settings.xml",
    Optional ThrowErrors As Boolean = True) As T
        Dim Dir As String = Path.GetDirectoryName(SavePath)
        If Not String.IsNullOrEmpty(Dir) AndAlso Not Directory.Exists(Dir) Then Directory.CreateDirectory(Dir)

        ' A missing file is not an error; the caller gets a new instance built by its
        ' parameterless constructor.
        If Not File.Exists(SavePath) Then
            Return Activator.CreateInstance(Of T)
        End If
        Try
            Dim Reader As New XmlSerializer(GetType(T))
            Using File As StreamReader = IO.File.OpenText(SavePath)
                Return CType(Reader.Deserialize(File), T)
            End Using
        Catch ex As Exception
            If ThrowErrors Then Throw ex
        End Try
        ' Reached only when a read error was swallowed.
        Return Activator.CreateInstance(Of T)
    End Function
    Public Shared Function Save(Of T)(s As T, Optional SavePath As String = "Settings.xml",
    Optional ThrowErrors As Boolean = True) As Boolean
        Dim Dir As String = Path.GetDirectoryName(SavePath)
        If Not String.IsNullOrEmpty(Dir) AndAlso Not Directory.Exists(Dir) Then Directory.CreateDirectory(Dir)

        Try
            If File.Exists(SavePath) Then File.Delete(SavePath)
            Dim Writer As New XmlSerializer(GetType(T))
            Using File As New StreamWriter(SavePath)
                Writer.Serialize(File, s)
            End Using
        Catch ex As Exception
            If ThrowErrors Then Throw ex
            Return False
        End Try
        Return True
    End Function
End Class
