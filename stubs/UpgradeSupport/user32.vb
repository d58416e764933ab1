' Stands in for user32.dll as the upgrade run-time's UpgradeSupport.SafeNative.user32 wraps it.
' There are no Win32 windows here: a window handle is the Integer of a Windows Forms handle
' (Control.Handle.ToInt32) and each call acts on that control through Control.FromHandle, on the
' control's own thread. EnumWindows lists this process's open forms, then the top-level windows of
' other programs on the X display (x11.vb; those take only the text, placement and activation
' calls). GetDesktopWindow is a fixed handle whose children are the top-level windows.
' Plain stand-ins with no meaning here: GetKeyboardState (leaves the buffer, no key is down),
' SetWindowsHookEx/UnhookWindowsHookEx/CallNextHookEx (no hook; the callback is never called), LoadStandardIcon
' and DrawIcon (zero handle, nothing drawn); they return 0 so the caller goes on.
Imports UpgradeSupport.UnsafeNative
Imports UpgradeSupport.UnsafeNative.Structures

Namespace UpgradeSupport.SafeNative

    Public NotInheritable Class user32

        Private Const DesktopHandle As Integer = &H10010
        Private Const GW_HWNDFIRST As Integer = 0, GW_HWNDNEXT As Integer = 2, GW_CHILD As Integer = 5
        Private Const WM_CLOSE As Integer = &H10
        Private Const GWL_STYLE As Integer = -16
        Private Const WS_SYSMENU As Integer = &H80000
        Private Const SWP_NOSIZE As Integer = 1, SWP_NOMOVE As Integer = 2
        Private Const HWND_TOPMOST As Integer = -1, HWND_NOTOPMOST As Integer = -2

        ' Top-level windows of other programs seen by the last enumeration.
        Private Shared ReadOnly OtherWindows As New HashSet(Of Integer)

        Private Shared Function ControlOf(ByVal hWnd As Integer) As Control
            If hWnd = 0 OrElse hWnd = DesktopHandle Then Return Nothing
            Return Control.FromHandle(New IntPtr(hWnd))
        End Function

        Private Shared Sub OnUi(ByVal ctl As Control, ByVal action As Action)
            If ctl.InvokeRequired Then ctl.Invoke(action) Else action()
        End Sub

        ' This process's forms, then the other programs' windows (x11.vb).
        Private Shared Function TopLevelWindows() As List(Of Integer)
            Dim list As New List(Of Integer)
            Dim own As New HashSet(Of Integer)
            For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                If f.IsHandleCreated Then
                    list.Add(f.Handle.ToInt32)
                    own.Add(X11.TopLevelOf(f.Handle.ToInt32))
                End If
            Next
            OtherWindows.Clear()
            For Each h As Integer In X11.TopLevelWindows()
                If Not own.Contains(h) Then
                    list.Add(h)
                    OtherWindows.Add(h)
                End If
            Next
            Return list
        End Function

        Private Shared Function Activate(ByVal hWnd As Integer) As Integer
            Dim ctl As Control = ControlOf(hWnd)
            If ctl IsNot Nothing Then
                OnUi(ctl, Sub()
                              Dim f As Form = TryCast(ctl, Form)
                              If f IsNot Nothing Then f.Activate() Else ctl.Focus()
                              ctl.BringToFront()
                          End Sub)
                Return 1
            End If
            If Not OtherWindows.Contains(hWnd) Then Return 0
            Return X11.Raise(hWnd)
        End Function

        Public Shared Function SetForegroundWindow(ByVal hWnd As Integer) As Integer
            Return Activate(hWnd)
        End Function

        Public Shared Function BringWindowToTop(ByVal hWnd As Integer) As Integer
            Return Activate(hWnd)
        End Function

        Public Shared Function SetWindowPos(ByVal hWnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
            Dim ctl As Control = ControlOf(hWnd)
            If ctl Is Nothing Then Return 0
            OnUi(ctl, Sub()
                          Dim f As Form = TryCast(ctl, Form)
                          If f IsNot Nothing AndAlso hWndInsertAfter = HWND_TOPMOST Then f.TopMost = True
                          If f IsNot Nothing AndAlso hWndInsertAfter = HWND_NOTOPMOST Then f.TopMost = False
                          If (wFlags And SWP_NOMOVE) = 0 Then ctl.Location = New Point(x, y)
                          If (wFlags And SWP_NOSIZE) = 0 Then ctl.Size = New Size(cx, cy)
                      End Sub)
            Return 1
        End Function

        Public Shared Function GetWindowPlacement(ByVal hWnd As Integer, ByRef lpwndpl As WINDOWPLACEMENT) As Integer
            Dim f As Form = TryCast(ControlOf(hWnd), Form)
            If f IsNot Nothing Then
                Select Case f.WindowState
                    Case FormWindowState.Minimized : lpwndpl.showCmd = 2
                    Case FormWindowState.Maximized : lpwndpl.showCmd = 3
                    Case Else : lpwndpl.showCmd = 1
                End Select
                Return 1
            End If
            ' The state of another program's window is not read here: it counts as normal.
            If Not OtherWindows.Contains(hWnd) Then Return 0
            lpwndpl.showCmd = 1
            Return 1
        End Function

        Public Shared Function SetWindowPlacement(ByVal hWnd As Integer, ByRef lpwndpl As WINDOWPLACEMENT) As Integer
            If ControlOf(hWnd) Is Nothing Then Return Activate(hWnd)
            ShowWindow(hWnd, lpwndpl.showCmd)
            Return 1
        End Function

        ''' <summary>Shows the window; SW_SHOWNORMAL 1 also restores a form to its normal size.</summary>
        Public Shared Function ShowWindow(ByVal hWnd As Integer, ByVal nCmdShow As Integer) As Integer
            Dim ctl As Control = ControlOf(hWnd)
            If ctl Is Nothing Then Return 0
            Dim wasVisible As Boolean = ctl.Visible
            OnUi(ctl, Sub()
                          If nCmdShow = 1 AndAlso TypeOf ctl Is Form Then CType(ctl, Form).WindowState = FormWindowState.Normal
                          ctl.Show()
                      End Sub)
            Return If(wasVisible, 1, 0)
        End Function

        Public Shared Function EnumWindows(ByVal lpEnumFunc As EnumWindowsProc, ByVal lParam As Integer) As Integer
            For Each h As Integer In TopLevelWindows()
                If lpEnumFunc(h, lParam) = 0 Then Exit For
            Next
            Return 1
        End Function

        Private Shared Function WindowText(ByVal hWnd As Integer) As String
            Dim ctl As Control = ControlOf(hWnd)
            If ctl IsNot Nothing Then Return ctl.Text
            Return If(OtherWindows.Contains(hWnd), X11.WindowName(hWnd), "")
        End Function

        Public Shared Function GetWindowTextLength(ByVal hWnd As Integer) As Integer
            Return WindowText(hWnd).Length
        End Function

        ''' <summary>Copies at most cch - 1 characters and a closing Chr(0) into lpString.</summary>
        Public Shared Function GetWindowText(ByVal hWnd As Integer, ByRef lpString As String, ByVal cch As Integer) As Integer
            Dim text As String = WindowText(hWnd)
            If text.Length > cch - 1 Then text = text.Substring(0, Math.Max(cch - 1, 0))
            NativeBuffer.Fill(lpString, text)
            Return text.Length
        End Function

        ''' <summary>This process for its own windows; another program's window does not tell its process here (0).</summary>
        Public Shared Function GetWindowThreadProcessId(ByVal hWnd As Integer, ByRef lpdwProcessId As Integer) As Integer
            Dim ctl As Control = ControlOf(hWnd)
            lpdwProcessId = If(ctl Is Nothing, 0, Process.GetCurrentProcess().Id)
            Return If(ctl Is Nothing OrElse ctl.InvokeRequired, 0, Threading.Thread.CurrentThread.ManagedThreadId)
        End Function

        Public Shared Function GetDesktopWindow() As Integer
            Return DesktopHandle
        End Function

        ''' <summary>
        ''' GW_HWNDFIRST/GW_HWNDNEXT walk the top-level windows from hWnd, GW_CHILD of the desktop gives
        ''' the first of them. 0 when hWnd is no live window or there is no such window.
        ''' </summary>
        Public Shared Function GetWindow(ByVal hWnd As Integer, ByVal wCmd As Integer) As Integer
            Dim windows As List(Of Integer) = TopLevelWindows()
            Dim i As Integer = -1
            If hWnd = DesktopHandle Then
                If wCmd = GW_CHILD Then i = 0
            ElseIf wCmd = GW_HWNDNEXT Then
                If windows.Contains(hWnd) Then i = windows.IndexOf(hWnd) + 1
            ElseIf wCmd = GW_HWNDFIRST AndAlso (ControlOf(hWnd) IsNot Nothing OrElse windows.Contains(hWnd)) Then
                i = 0
            End If
            Return If(i >= 0 AndAlso i < windows.Count, windows(i), 0)
        End Function

        Public Shared Function GetKeyboardState(ByRef pbKeyState As Byte) As Integer
            Return 0
        End Function

        ''' <summary>WM_CLOSE closes the form of hWnd; other messages have no receiver here.</summary>
        Public Shared Function SendMessage(ByVal hWnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Object) As Integer
            Dim f As Form = TryCast(ControlOf(hWnd), Form)
            If f IsNot Nothing AndAlso wMsg = WM_CLOSE Then OnUi(f, AddressOf f.Close)
            Return 0
        End Function

        ''' <summary>GWL_STYLE of a form: WS_SYSMENU while it shows its ControlBox.</summary>
        Public Shared Function GetWindowLong(ByVal hWnd As Integer, ByVal nIndex As Integer) As Integer
            Dim f As Form = TryCast(ControlOf(hWnd), Form)
            If f Is Nothing OrElse nIndex <> GWL_STYLE OrElse Not f.ControlBox Then Return 0
            Return WS_SYSMENU
        End Function

        Public Shared Function SetWindowLong(ByVal hWnd As Integer, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
            Dim previous As Integer = GetWindowLong(hWnd, nIndex)
            Dim f As Form = TryCast(ControlOf(hWnd), Form)
            If f IsNot Nothing AndAlso nIndex = GWL_STYLE Then OnUi(f, Sub() f.ControlBox = (dwNewLong And WS_SYSMENU) <> 0)
            Return previous
        End Function

        Public Shared Function LoadStandardIcon(ByVal hInstance As Integer, ByVal lpIconName As Integer) As Integer
            Return 0
        End Function

        ''' <summary>MB_ICONHAND &amp;H10, MB_ICONQUESTION &amp;H20, MB_ICONEXCLAMATION &amp;H30, MB_ICONASTERISK &amp;H40.</summary>
        Public Shared Function MessageBeep(ByVal wType As Integer) As Integer
            Select Case wType And &HF0
                Case &H10 : SystemSounds.Hand.Play()
                Case &H20 : SystemSounds.Question.Play()
                Case &H30 : SystemSounds.Exclamation.Play()
                Case &H40 : SystemSounds.Asterisk.Play()
                Case Else : SystemSounds.Beep.Play()
            End Select
            Return 1
        End Function

        Public Shared Function DrawIcon(ByVal hdc As Integer, ByVal x As Integer, ByVal y As Integer, ByVal hIcon As Integer) As Integer
            Return 0
        End Function

        Public Shared Function SetWindowsHookEx(ByVal idHook As Integer, ByVal lpfn As HookProc, ByVal hmod As Integer, ByVal dwThreadId As Integer) As Integer
            Return 0
        End Function

        Public Shared Function UnhookWindowsHookEx(ByVal hHook As Integer) As Integer
            Return 0
        End Function

        Public Shared Function CallNextHookEx(ByVal hHook As Integer, ByVal nCode As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
            Return 0
        End Function

        ''' <summary>Bounds of the window in screen coordinates.</summary>
        Public Shared Function GetWindowRect(ByVal hWnd As Integer, ByRef lpRect As RECT) As Integer
            Dim ctl As Control = ControlOf(hWnd)
            If ctl Is Nothing Then Return 0
            Dim b As Rectangle = ctl.Bounds
            If ctl.Parent IsNot Nothing Then b = ctl.Parent.RectangleToScreen(b)
            lpRect.Left = b.Left : lpRect.Top = b.Top : lpRect.Right = b.Right : lpRect.Bottom = b.Bottom
            Return 1
        End Function

    End Class

End Namespace
