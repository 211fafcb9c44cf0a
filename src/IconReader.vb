Imports System.Runtime.InteropServices

Module IconReader
    Public Function GetStockIcon(ByVal type As StockIconType, ByVal size As IconSize) As Icon
        Dim stockIconInfo As New Shell32.Shstockiconinfo()
        ' SHGetStockIconInfo reads cbSize to know the structure size, so it must be set before the
        ' call.
        stockIconInfo.cbSize = CUInt(Marshal.SizeOf(stockIconInfo))
        Dim flags As UInt32 = Shell32.Shgsi.Shgsiicon
        If (size = IconSize.Small) Then
            flags += Shell32.Shgsi.Shgsismallicon
        Else
            flags += Shell32.Shgsi.Shgsilargeicon
        End If
        Shell32.SHGetStockIconInfo(CUInt(type), flags, stockIconInfo)
        'returns the icon
        Dim icon = CType(Drawing.Icon.FromHandle(stockIconInfo.hIcon).Clone(), Icon)
        User32.DestroyIcon(stockIconInfo.hIcon)
        Return icon
    End Function

    ''' <summary>
    ''' 获取文件的Icon
    ''' </summary>
    ''' <param name="name">文件所在路径</param>
    ''' <param name="size">ICON大小</param>
    ''' <param name="linkOverlay">是否带箭头（快捷方式）</param>
    ''' <returns>返回文件的ICON</returns>
    Public Function GetFileIcon(ByVal name As String, ByVal size As IconSize, ByVal linkOverlay As Boolean) As Icon
        Dim shfi As New Shell32.Shfileinfo()
        Dim flags As UInt32 = Shell32.Shgfi.Usefileattributes Or Shell32.Shgfi.Icon
        If (linkOverlay) Then flags += Shell32.Shgfi.Linkoverlay
        'Check the size specified for return. 
        If (IconSize.Small = size) Then
            flags += Shell32.Shgfi.Smallicon
        Else
            flags += Shell32.Shgfi.Largeicon
        End If
        ' With Usefileattributes the file does not have to exist. The icon is chosen from the name
        ' and the attribute argument rather than from disk.
        Shell32.SHGetFileInfo(name, 128UI, shfi, CUInt(Marshal.SizeOf(shfi)), flags)
        '返回Icon对象
        Dim icon = CType(Drawing.Icon.FromHandle(shfi.hIcon).Clone(), Icon)
        User32.DestroyIcon(shfi.hIcon)
        Return icon
    End Function

    ''' <summary>
    ''' Which of the two icon sizes the functions above return.
    ''' </summary>
    Public Enum IconSize As Integer
        Large
        Small
    End Enum

    ''' <summary>
    ''' Values are passed unchanged to SHGetStockIconInfo as the stock icon id.
    ''' </summary>
    Public Enum StockIconType As UInt32
        ''' <summary>
        ''' 文件夹
        ''' </summary>
        ''' <remarks></remarks>
        Folder = 3
    End Enum


    ''' <summary>
    ''' 优质的GET文件ICON的方式，支持所有文件与文件夹<see cref="Path"/>
    ''' </summary>
    ''' <param name="filePath">文件的路径<see cref="Path"/></param>
    ''' <param name="index">文件格式索引</param>
    ''' <param name="size">ICON大小枚举<see cref="IconSize"/></param>
    ''' <returns>返回获取到的ICON</returns>
    Public Function ExtractIcon(ByVal filePath As String, ByVal index As Integer, ByVal size As IconSize) As Icon
        Dim smallicon, bigicon As System.IntPtr
        ' Asks for one icon and receives both a large and a small handle for it.
        Shell32.ExtractIconEx(filePath, index, bigicon, smallicon, 1)
        Try
            ' Any failure here returns Nothing.
            Return Drawing.Icon.FromHandle(If(size = IconSize.Large, bigicon, smallicon)).Clone
        Catch ex As Exception
            Return Nothing
        Finally
            '使用Windows提供的User32API函数，释放内存中的Icon对象
            User32.DestroyIcon(bigicon)
            User32.DestroyIcon(smallicon)
        End Try
    End Function
End Module
