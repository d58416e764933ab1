' Centres the next window activated on the current thread, normally a message box, over a given
' window. CenterMessageBox stores that window's handle and installs a CBT hook for this thread
' only. When the hook sees an activation, it moves the activating window so both centres line up,
' then removes itself. CenterMessageBox must therefore be called just before each message box is
' shown.
Option Strict Off
Option Explicit On
Module modCenterMsgbox
	
	Private Const GWL_HINSTANCE As Integer = (-6)
	Private Const SWP_NOSIZE As Integer = &H1s
	Private Const SWP_NOZORDER As Integer = &H4s
	Private Const SWP_NOACTIVATE As Integer = &H10s
	
	Private Const HCBT_ACTIVATE As Integer = 5
	Private Const WH_CBT As Integer = 5
	
	''' <summary>
	''' Hook handle shared by the installer and the callback; mHwnd is the window to centre over.
	''' </summary>
	Private plMsgHook As Integer
	Private mHwnd As Integer
	
    Public Function CenterMessageBox(ByRef frmHwnd As Integer) As Object
        Dim lngHInst, lngThreadID As Integer

        mHwnd = frmHwnd
        lngHInst = UpgradeSupport.SafeNative.user32.GetWindowLong(frmHwnd, GWL_HINSTANCE)
        lngThreadID = UpgradeSupport.SafeNative.kernel32.GetCurrentThreadId()

        plMsgHook = UpgradeSupport.SafeNative.user32.SetWindowsHookEx(WH_CBT, AddressOf CenterMsgCallBack, lngHInst, lngThreadID)

    End Function
	Private Function CenterMsgCallBack(ByVal lMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

        Dim tMessageBox As UpgradeSupport.UnsafeNative.Structures.RECT
        Dim tParentRect As UpgradeSupport.UnsafeNative.Structures.RECT
        Dim x, y As Integer

        tMessageBox = New UpgradeSupport.UnsafeNative.Structures.RECT
        tParentRect = New UpgradeSupport.UnsafeNative.Structures.RECT

        If lMsg = HCBT_ACTIVATE Then
            Call UpgradeSupport.SafeNative.user32.GetWindowRect(mHwnd, tParentRect)
            Call UpgradeSupport.SafeNative.user32.GetWindowRect(wParam, tMessageBox)

            ' Example: a parent with Left 100 and Right 500 and a box 200 wide give x = 100 + 200
            ' - 100 = 200.
            x = (tParentRect.Left + (((tParentRect.Right - tParentRect.Left) / 2))) - (((tMessageBox.Right - tMessageBox.Left)) / 2)
            y = (tParentRect.Top + (((tParentRect.Bottom - tParentRect.Top) / 2))) - (((tMessageBox.Bottom - tMessageBox.Top)) / 2)

            ' Moves only, keeping size, z-order and activation unchanged.
            Call UpgradeSupport.SafeNative.user32.SetWindowPos(wParam, 0, x, y, 0, 0, SWP_NOSIZE + SWP_NOZORDER + SWP_NOACTIVATE)
            ' Unhooked at the first activation, so later windows are left alone.
            Call UpgradeSupport.SafeNative.user32.UnhookWindowsHookEx(plMsgHook)
        End If

        ' The event goes on to the thread's other hooks, and their answer lets the activation go ahead.
        CenterMsgCallBack = UpgradeSupport.SafeNative.user32.CallNextHookEx(plMsgHook, lMsg, wParam, lParam)

	End Function
End Module
