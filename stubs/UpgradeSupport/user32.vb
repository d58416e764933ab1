' Stands in for user32.dll as the upgrade run-time's UpgradeSupport.SafeNative.user32 wraps it.
' There are no Win32 windows here: a window handle is the Integer of a Windows Forms handle
' (Control.Handle.ToInt32) and each call acts on that control through Control.FromHandle, on the
' control's own thread. EnumWindows lists this process's open forms, then the top-level windows of
' other programs on the X display (x11.vb; those take only the text, placement and activation
' calls). GetDesktopWindow is a fixed handle whose children are the top-level windows.
' Plain stand-ins with no meaning here: GetKeyboardState (leaves the buffer, no key is down),
' SetWindowsHookEx/UnhookWindowsHookEx (no hook; the callback is never called), LoadStandardIcon
' and DrawIcon (zero handle, nothing drawn); they return 0 so the caller goes on.
Imports System.Media
Imports UpgradeSupport.UnsafeNative
Imports UpgradeSupport.UnsafeNative.Structures

Namespace UpgradeSupport.SafeNative

    Public NotInheritable Class user32

        Private Const DesktopHandle As Integer = &H10010
        Private Const GW_HWNDFIRST As Integer = 0, GW_HWNDNEXT As Integer = 2, GW_CHILD As Integer = 5
        Private Const WM_CLOSE As Integer = &H10
        Private Const GWL_STYLE As Integer = -16
        Private Const WS_VISIBLE As Integer = &H10000000, WS_SYSMENU As Integer = &H80000, WS_MINIMIZEBOX As Integer = &H20000, WS_MAXIMIZEBOX As Integer = &H10000
        Private Const SWP_NOSIZE As Integer = 1, SWP_NOMOVE As Integer = 2, SWP_NOZORDER As Integer = 4
        Private Const HWND_TOP As Integer = 0, HWND_BOTTOM As Integer = 1, HWND_TOPMOST As Integer = -1, HWND_NOTOPMOST As Integer = -2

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
            SyncLock OtherWindows
                OtherWindows.Clear()
                For Each h As Integer In X11.TopLevelWindows()
                    If Not own.Contains(h) Then
                        list.Add(h)
                        OtherWindows.Add(h)
                    End If
                Next
            End SyncLock
            Return list
        End Function

        Private Shared Function IsOtherWindow(ByVal hWnd As Integer) As Boolean
            SyncLock OtherWindows
                Return OtherWindows.Contains(hWnd)
            End SyncLock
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
            If Not IsOtherWindow(hWnd) Then Return 0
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
                          If (wFlags And SWP_NOZORDER) = 0 AndAlso hWndInsertAfter = HWND_TOP Then ctl.BringToFront()
                          If (wFlags And SWP_NOZORDER) = 0 AndAlso hWndInsertAfter = HWND_BOTTOM Then ctl.SendToBack()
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
            If Not IsOtherWindow(hWnd) Then Return 0
            lpwndpl.showCmd = 1
            Return 1
        End Function

        Public Shared Function SetWindowPlacement(ByVal hWnd As Integer, ByRef lpwndpl As WINDOWPLACEMENT) As Integer
            If ControlOf(hWnd) Is Nothing Then Return Activate(hWnd)
            ShowWindow(hWnd, lpwndpl.showCmd)
            Return 1
        End Function

        ''' <summary>SW_HIDE 0, SW_SHOWNORMAL 1, SW_SHOWMINIMIZED 2, SW_SHOWMAXIMIZED 3, others show.</summary>
        Public Shared Function ShowWindow(ByVal hWnd As Integer, ByVal nCmdShow As Integer) As Integer
            Dim ctl As Control = ControlOf(hWnd)
            If ctl Is Nothing Then Return 0
            Dim wasVisible As Boolean = ctl.Visible
            OnUi(ctl, Sub()
                          Dim f As Form = TryCast(ctl, Form)
                          If nCmdShow = 0 Then
                              ctl.Hide()
                              Exit Sub
                          End If
                          If f IsNot Nothing Then
                              Select Case nCmdShow
                                  Case 1 : f.WindowState = FormWindowState.Normal
                                  Case 2 : f.WindowState = FormWindowState.Minimized
                                  Case 3 : f.WindowState = FormWindowState.Maximized
                              End Select
                          End If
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
            Return If(IsOtherWindow(hWnd), X11.WindowName(hWnd), "")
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

        Public Shared Function GetWindowThreadProcessId(ByVal hWnd As Integer, ByRef lpdwProcessId As Integer) As Integer
            Dim ctl As Control = ControlOf(hWnd)
            If ctl IsNot Nothing Then
                lpdwProcessId = Process.GetCurrentProcess().Id
                Return If(ctl.InvokeRequired, 0, Threading.Thread.CurrentThread.ManagedThreadId)
            End If
            ' Another program's window does not tell its process here.
            lpdwProcessId = 0
            Return 0
        End Function

        Public Shared Function GetDesktopWindow() As Integer
            Return DesktopHandle
        End Function

        ''' <summary>
        ''' GW_HWNDFIRST/GW_HWNDNEXT walk hWnd's siblings (the top-level windows for a form), GW_CHILD
        ''' gives the first child (the first top-level window for the desktop). 0 when hWnd is no live
        ''' window or there is no such window.
        ''' </summary>
        Public Shared Function GetWindow(ByVal hWnd As Integer, ByVal wCmd As Integer) As Integer
            Dim ctl As Control = ControlOf(hWnd)
            Dim siblings As List(Of Integer)
            If hWnd = DesktopHandle Then
                If wCmd <> GW_CHILD Then Return 0
                siblings = TopLevelWindows()
                Return If(siblings.Count > 0, siblings(0), 0)
            End If
            If ctl Is Nothing AndAlso Not (IsOtherWindow(hWnd) AndAlso TopLevelWindows().Contains(hWnd)) Then Return 0
            If wCmd = GW_CHILD Then
                If ctl Is Nothing OrElse ctl.Controls.Count = 0 Then Return 0
                Return ctl.Controls(0).Handle.ToInt32
            End If
            If ctl IsNot Nothing AndAlso ctl.Parent IsNot Nothing Then
                siblings = New List(Of Integer)
                For Each c As Control In ctl.Parent.Controls
                    siblings.Add(c.Handle.ToInt32)
                Next
            Else
                siblings = TopLevelWindows()
            End If
            Dim i As Integer = siblings.IndexOf(hWnd)
            Select Case wCmd
                Case GW_HWNDFIRST : i = 0
                Case GW_HWNDNEXT : i = If(i < 0, siblings.Count, i + 1)
                Case Else : i = -1
            End Select
            Return If(i >= 0 AndAlso i < siblings.Count, siblings(i), 0)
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

        ''' <summary>GWL_STYLE of a form: WS_VISIBLE, WS_SYSMENU (ControlBox), WS_MINIMIZEBOX, WS_MAXIMIZEBOX.</summary>
        Public Shared Function GetWindowLong(ByVal hWnd As Integer, ByVal nIndex As Integer) As Integer
            Dim ctl As Control = ControlOf(hWnd)
            If ctl Is Nothing OrElse nIndex <> GWL_STYLE Then Return 0
            Dim style As Integer = If(ctl.Visible, WS_VISIBLE, 0)
            Dim f As Form = TryCast(ctl, Form)
            If f IsNot Nothing Then
                If f.ControlBox Then style = style Or WS_SYSMENU
                If f.MinimizeBox Then style = style Or WS_MINIMIZEBOX
                If f.MaximizeBox Then style = style Or WS_MAXIMIZEBOX
            End If
            Return style
        End Function

        Public Shared Function SetWindowLong(ByVal hWnd As Integer, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
            Dim previous As Integer = GetWindowLong(hWnd, nIndex)
            Dim f As Form = TryCast(ControlOf(hWnd), Form)
            If f IsNot Nothing AndAlso nIndex = GWL_STYLE Then
                OnUi(f, Sub()
                            f.ControlBox = (dwNewLong And WS_SYSMENU) <> 0
                            f.MinimizeBox = (dwNewLong And WS_MINIMIZEBOX) <> 0
                            f.MaximizeBox = (dwNewLong And WS_MAXIMIZEBOX) <> 0
                        End Sub)
            End If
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
