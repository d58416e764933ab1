' Shows the shell folder picker with a fixed title, starting at a given folder, and returns the
' chosen file-system path or an empty string. BrowseForFolder copies the start path into a
' zero-filled local memory block and passes its address to the dialog. Once the dialog is
' initialized, BrowseCallbackProc receives that address as lpData, reads the text back with
' StrFromPtrA and sends it to the dialog as the selection.
Option Strict Off
Option Explicit On
Module modBrowse

	Private Const BIF_RETURNONLYFSDIRS As Integer = 1
	Private Const BIF_DONTGOBELOWDOMAIN As Integer = 2
	Private Const BIF_NEWDIALOGSTYLE As Integer = &H40s
	Private Const MAX_PATH As Integer = 260
    Public Const BFFM_INITIALIZED As Integer = 1
    Public Const WM_USER As Integer = &H400s

    ''' <summary>
    ''' Sets the dialog's selection; wParam 1 means lParam is a path string rather than an item
    ''' list.
    ''' </summary>
    Public Const BFFM_SETSELECTIONA As Integer = (WM_USER + 102)
    Public Const LMEM_FIXED As Integer = &H0s
    Public Const LMEM_ZEROINIT As Integer = &H40s
	Public Const LPTR As Integer = (LMEM_FIXED Or LMEM_ZEROINIT)

	Public Function BrowseForFolder(ByRef hWindow As Integer, ByRef sSelPath As String) As String

		Dim udtBrowse As UpgradeSupport.UnsafeNative.Structures.BROWSEINFO
		Dim szPath As Compatibility.VB6.FixedLengthString
		Dim sPath, sTitle As String
		Dim lRet, lpSelPath As Integer

		sPath = vbNullString

		udtBrowse = UpgradeSupport.UnsafeNative.Structures.BROWSEINFO.CreateInstance()
		szPath = New Compatibility.VB6.FixedLengthString(MAX_PATH)

		sTitle = "Select Directory For Installing Demonstration Project"
		udtBrowse.hOwner = hWindow
        udtBrowse.lpszTitle = sTitle
		' Limits choices to file-system folders within the domain; BIF_NEWDIALOGSTYLE is not
		' included.
		udtBrowse.ulFlags = BIF_RETURNONLYFSDIRS + BIF_DONTGOBELOWDOMAIN

		udtBrowse.pidlRoot = 0
        udtBrowse.lpfn = FARPROC(AddressOf BrowseCallbackProc)

        ' The callback gets this block as lpData. It must stay allocated until SHBrowseForFolder
        ' returns, which is why LocalFree comes after the dialog. The extra byte, zeroed by LPTR,
        ' ends the string.
        lpSelPath = UpgradeSupport.SafeNative.kernel32.LocalAlloc(LPTR, sSelPath.Length + 1)
        UpgradeSupport.SafeNative.kernel32.MoveMemory(lpSelPath, sSelPath, sSelPath.Length)

        udtBrowse.lParam = lpSelPath

		' Returns an item-list pointer, or zero when the user cancels.
		lRet = UpgradeSupport.SafeNative.shell32.SHBrowseForFolder(udtBrowse)

		If lRet Then
			If UpgradeSupport.SafeNative.shell32.SHGetPathFromIDList(lRet, szPath.Value) Then
				' Keeps the text before the first null in the fixed 260-character buffer.
				sPath = szPath.Value.Substring(0, System.Math.Min(szPath.Value.IndexOf(Chr(0)), szPath.Value.Length))
			End If

			' The shell allocates the item list with the COM task allocator, so it is released
			' with CoTaskMemFree.
			UpgradeSupport.SafeNative.ole32.CoTaskMemFree(lRet)
		End If

		UpgradeSupport.SafeNative.kernel32.LocalFree(lpSelPath)

		BrowseForFolder = sPath

    End Function
    ''' <summary>
    ''' Passes the delegate through unchanged so it can be assigned to lpfn.
    ''' </summary>
    Public Function FARPROC(ByRef pfn As UpgradeSupport.UnsafeNative.BrowseCallbackProc) As UpgradeSupport.UnsafeNative.BrowseCallbackProc
        FARPROC = pfn
    End Function
    ''' <summary>
    ''' Handles only the initialization message and returns 0 for every message.
    ''' </summary>
    Function BrowseCallbackProc(ByVal hWnd As Integer, ByVal uMsg As Integer, ByVal lParam As Integer, ByVal lpData As Integer) As Integer
        Select Case uMsg
            Case BFFM_INITIALIZED
                UpgradeSupport.SafeNative.user32.SendMessage(hWnd, BFFM_SETSELECTIONA, 1, StrFromPtrA(lpData))
        End Select
    End Function
    Function StrFromPtrA(ByRef lpszA As Integer) As String
        Dim retString As String
        ' Sizes the string to the ANSI length found at the pointer, then copies the bytes in.
        retString = New String(Chr(0), UpgradeSupport.SafeNative.kernel32.lstrlenA(lpszA))
        UpgradeSupport.SafeNative.kernel32.lstrcpyA(retString, lpszA)
        StrFromPtrA = retString
    End Function
End Module
