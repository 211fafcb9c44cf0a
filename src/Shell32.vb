''' <summary>
''' The shell32.dll declarations that IconReader calls.
''' </summary>
Module Shell32
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)>
    Public Structure Shstockiconinfo
        ''' <summary>
        ''' Must hold the structure's marshalled size before the call, or the call fails.
        ''' </summary>
        Public cbSize As UInteger
        Public hIcon As IntPtr
        Public iSysImageIndex As Integer
        Public iIcon As Integer
        ''' <summary>
        ''' Embeds 260 UTF-16 characters inline, the native MAX_PATH buffer, so the marshalled size
        ''' matches the native structure.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)>
        Public szPath As String
    End Structure

    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)>
    Public Structure Shfileinfo
        Public hIcon As IntPtr
        Public iIcon As Integer
        Public dwAttributes As UInteger
        ''' <summary>
        ''' The 260- and 80-character inline buffers match the native SHFILEINFO layout, which
        ''' SHGetFileInfo checks against cbFileInfo.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)>
        Public szDisplayName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)>
        Public szTypeName As String
    End Structure

    ''' <summary>
    ''' Flags of SHGetStockIconInfo.
    ''' </summary>
    <Flags>
    Public Enum Shgsi As UInteger
        ''' <summary>
        ''' Zero is the default, so a large icon is asked for by leaving out the small flag.
        ''' </summary>
        Shgsilargeicon = &H0
        Shgsismallicon = &H1
        Shgsiicon = &H100
    End Enum

    ''' <summary>
    ''' Flags of SHGetFileInfo.
    ''' </summary>
    <Flags>
    Public Enum Shgfi As UInteger
        Largeicon = &H0
        Smallicon = &H1
        ''' <summary>
        ''' Lets SHGetFileInfo work from the given attributes and the path's extension without
        ''' opening the file.
        ''' </summary>
        Usefileattributes = &H10
        Icon = &H100
        Linkoverlay = &H8000
    End Enum

    ''' <summary>
    ''' Returns an HRESULT, so zero means success; any failure code is returned rather than thrown.
    ''' </summary>
    <DllImport("shell32.dll", CharSet:=CharSet.Unicode)>
    Public Function SHGetStockIconInfo(siid As UInteger, uFlags As UInteger, ByRef psii As Shstockiconinfo) As Integer
    End Function

    <DllImport("shell32.dll", CharSet:=CharSet.Unicode)>
    Public Function SHGetFileInfo(pszPath As String, dwFileAttributes As UInteger, ByRef psfi As Shfileinfo, cbFileInfo As UInteger, uFlags As UInteger) As IntPtr
    End Function

    ''' <summary>
    ''' Returns how many icons were extracted; the handles it fills belong to the caller and need
    ''' DestroyIcon.
    ''' </summary>
    <DllImport("shell32.dll", CharSet:=CharSet.Unicode)>
    Public Function ExtractIconEx(lpszFile As String, nIconIndex As Integer, ByRef phiconLarge As IntPtr, ByRef phiconSmall As IntPtr, nIcons As UInteger) As UInteger
    End Function
End Module
