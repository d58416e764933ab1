' Stands in for the upgrade run-time's UpgradeSupport.UnsafeNative: the callback delegates and the
' Win32 structures that the SafeNative stand-ins take.
Namespace UpgradeSupport.UnsafeNative

    ''' <summary>SHBrowseForFolder callback (hWnd, uMsg, lParam, lpData).</summary>
    Public Delegate Function BrowseCallbackProc(ByVal hWnd As Integer, ByVal uMsg As Integer, ByVal lParam As Integer, ByVal lpData As Integer) As Integer

    ''' <summary>EnumWindows callback (hWnd, lParam); returning 0 stops the enumeration.</summary>
    Public Delegate Function EnumWindowsProc(ByVal hWnd As Integer, ByVal lParam As Integer) As Integer

    ''' <summary>SetWindowsHookEx callback (nCode, wParam, lParam).</summary>
    Public Delegate Function HookProc(ByVal nCode As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

End Namespace

Namespace UpgradeSupport.UnsafeNative.Structures

    Public Structure RECT
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure

    Public Structure BROWSEINFO
        Public hOwner As Integer
        Public pidlRoot As Integer
        Public lpszTitle As String
        Public ulFlags As Integer
        Public lpfn As BrowseCallbackProc
        Public lParam As Integer

        Public Shared Function CreateInstance() As BROWSEINFO
            Return New BROWSEINFO
        End Function
    End Structure

    ''' <summary>showCmd: 1 normal, 2 minimized, 3 maximized (SW_ values).</summary>
    Public Structure WINDOWPLACEMENT
        Public length As Integer
        Public flags As Integer
        Public showCmd As Integer

        Public Shared Function CreateInstance() As WINDOWPLACEMENT
            Return New WINDOWPLACEMENT
        End Function
    End Structure

End Namespace
