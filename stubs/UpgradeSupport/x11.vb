' Part of the user32 stand-in (see user32.vb): the top-level windows of other programs. The
' program runs under Mono on an X display, so those are the named top-level X windows (an X window
' id is their handle), read through libX11. Without libX11 or a display there are none.

Namespace UpgradeSupport.SafeNative

    Friend NotInheritable Class X11

        Private Const LibX11 As String = "libX11.so.6"

        <DllImport(LibX11)> Private Shared Function XOpenDisplay(ByVal name As IntPtr) As IntPtr
        End Function
        <DllImport(LibX11)> Private Shared Function XDefaultRootWindow(ByVal display As IntPtr) As IntPtr
        End Function
        <DllImport(LibX11)> Private Shared Function XQueryTree(ByVal display As IntPtr, ByVal w As IntPtr, ByRef root As IntPtr, ByRef parent As IntPtr, ByRef children As IntPtr, ByRef count As Integer) As Integer
        End Function
        <DllImport(LibX11)> Private Shared Function XFetchName(ByVal display As IntPtr, ByVal w As IntPtr, ByRef name As IntPtr) As Integer
        End Function
        <DllImport(LibX11)> Private Shared Function XMapRaised(ByVal display As IntPtr, ByVal w As IntPtr) As Integer
        End Function
        <DllImport(LibX11)> Private Shared Function XFlush(ByVal display As IntPtr) As Integer
        End Function
        <DllImport(LibX11)> Private Shared Function XFree(ByVal data As IntPtr) As Integer
        End Function

        Private Shared mDisplay As IntPtr
        Private Shared mTried As Boolean

        Private Shared Function Display() As IntPtr
            If Not mTried Then
                mTried = True
                Try
                    mDisplay = XOpenDisplay(IntPtr.Zero)
                Catch ex As Exception
                    mDisplay = IntPtr.Zero
                End Try
            End If
            Return mDisplay
        End Function

        ''' <summary>Named top-level X windows, topmost first.</summary>
        Public Shared Function TopLevelWindows() As List(Of Integer)
            Dim list As New List(Of Integer)
            Dim d As IntPtr = Display()
            If d = IntPtr.Zero Then Return list
            Dim root, parent, children As IntPtr
            Dim count As Integer
            If XQueryTree(d, XDefaultRootWindow(d), root, parent, children, count) = 0 Then Return list
            For i As Integer = count - 1 To 0 Step -1
                Dim w As IntPtr = Marshal.ReadIntPtr(children, i * IntPtr.Size)
                If WindowName(w.ToInt32) <> "" Then list.Add(w.ToInt32)
            Next
            If children <> IntPtr.Zero Then XFree(children)
            Return list
        End Function

        ''' <summary>The top-level X window that holds window w (w itself when it is one).</summary>
        Public Shared Function TopLevelOf(ByVal w As Integer) As Integer
            Dim d As IntPtr = Display()
            If d = IntPtr.Zero Then Return w
            Dim root, parent, children As IntPtr
            Dim count As Integer
            Dim current As New IntPtr(w)
            While XQueryTree(d, current, root, parent, children, count) <> 0
                If children <> IntPtr.Zero Then XFree(children)
                If parent = root OrElse parent = IntPtr.Zero Then Exit While
                current = parent
            End While
            Return current.ToInt32
        End Function

        Public Shared Function WindowName(ByVal w As Integer) As String
            Dim d As IntPtr = Display()
            Dim name As IntPtr
            If d = IntPtr.Zero OrElse XFetchName(d, New IntPtr(w), name) = 0 OrElse name = IntPtr.Zero Then Return ""
            WindowName = Marshal.PtrToStringAnsi(name)
            XFree(name)
        End Function

        ''' <summary>Shows the window and puts it above the others.</summary>
        Public Shared Function Raise(ByVal w As Integer) As Integer
            Dim d As IntPtr = Display()
            If d = IntPtr.Zero Then Return 0
            XMapRaised(d, New IntPtr(w))
            XFlush(d)
            Return 1
        End Function

    End Class

End Namespace
