Imports System.Runtime.InteropServices

''' <summary>
''' DestroyIcon returns nonzero on success; each icon handle must be destroyed exactly once.
''' </summary>
Module User32
    ' Because .Net handles larger icons poorly, in order to set large icon resolutions
    ' for thumbnail previews, the large icon must be loaded, set, and destroyed.
    ' This is the only way we can prevent a memory leak with the current Icon class.
    <DllImport("User32.dll")>
    Public Function DestroyIcon(ByVal hIcon As IntPtr) As Integer

    End Function
End Module
