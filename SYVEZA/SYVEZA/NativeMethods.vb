' Declares Win32 entry points for the system tick count and for window positioning and z-order,
' along with the SetWindowPos insert-after handles and flags. The private constructor keeps the
' class from being instantiated.
Imports System.Security

Namespace SYVEZA
<SuppressUnmanagedCodeSecurity()>
Friend NotInheritable Class NativeMethods
    Private Sub New()
    End Sub
    Private ReadOnly HWND_TOPMOST As IntPtr = New IntPtr(-1)

    Private ReadOnly HWND_NOTOPMOST As IntPtr = New IntPtr(-2)

    Private ReadOnly HWND_TOP As IntPtr = New IntPtr(0)

    Private ReadOnly HWND_BOTTOM As IntPtr = New IntPtr(1)

    ''' <summary>
    ''' The flags are combined with Or: SwpNoSize keeps the cx and cy values from being applied, and
    ''' SwpNoMove does the same for X and Y.
    ''' </summary>
    Public Const SwpNoSize As Integer = &H1

    Public Const SwpNoMove As Integer = &H2

    Friend Declare Auto Function GetTickCount Lib "kernel32.dll" () As Integer

    Public Declare Auto Function SetWindowPos Lib "user32.dll" Alias "SetWindowPos" (ByVal hWnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Boolean

End Class
End Namespace
