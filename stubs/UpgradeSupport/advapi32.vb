' Stands in for advapi32.dll's registry calls as the upgrade run-time's
' UpgradeSupport.SafeNative.advapi32 wraps them. They go through Microsoft.Win32.Registry (Mono
' keeps a registry of its own): an opened key gets an Integer handle in a table; the predefined
' handles HKEY_CLASSES_ROOT..HKEY_USERS (&H80000000-&H80000003) name the base keys. Results are
' the Win32 codes: 0 success, 2 not found, 5 access denied, 6 bad handle, 234 more data, 259 no
' more items.

Namespace UpgradeSupport.SafeNative

    Public NotInheritable Class advapi32

        Private Const ERROR_SUCCESS As Integer = 0, ERROR_FILE_NOT_FOUND As Integer = 2, ERROR_ACCESS_DENIED As Integer = 5, ERROR_INVALID_HANDLE As Integer = 6
        Private Const ERROR_MORE_DATA As Integer = 234, ERROR_NO_MORE_ITEMS As Integer = 259

        Private Shared ReadOnly OpenKeys As New Dictionary(Of Integer, RegistryKey)
        Private Shared NextHandle As Integer = 1

        Private Shared Function KeyOf(ByVal hKey As Integer) As RegistryKey
            Select Case hKey
                Case &H80000000 : Return Registry.ClassesRoot
                Case &H80000001 : Return Registry.CurrentUser
                Case &H80000002 : Return Registry.LocalMachine
                Case &H80000003 : Return Registry.Users
            End Select
            Dim key As RegistryKey = Nothing
            OpenKeys.TryGetValue(hKey, key)
            Return key
        End Function

        Public Shared Function RegOpenKeyEx(ByVal hKey As Integer, ByVal lpSubKey As String, ByVal ulOptions As Integer, ByVal samDesired As Integer, ByRef phkResult As Integer) As Integer
            Dim parent As RegistryKey = KeyOf(hKey)
            If parent Is Nothing Then Return ERROR_INVALID_HANDLE
            Dim key As RegistryKey
            Try
                key = parent.OpenSubKey(lpSubKey, False)
            Catch ex As Security.SecurityException
                Return ERROR_ACCESS_DENIED
            Catch ex As UnauthorizedAccessException
                Return ERROR_ACCESS_DENIED
            End Try
            If key Is Nothing Then Return ERROR_FILE_NOT_FOUND
            phkResult = NextHandle
            NextHandle += 1
            OpenKeys(phkResult) = key
            Return ERROR_SUCCESS
        End Function

        ''' <summary>Name of subkey dwIndex and a closing Chr(0) into lpName (cbName characters long).</summary>
        Public Shared Function RegEnumKey(ByVal hKey As Integer, ByVal dwIndex As Integer, ByRef lpName As String, ByVal cbName As Integer) As Integer
            Dim key As RegistryKey = KeyOf(hKey)
            If key Is Nothing Then Return ERROR_INVALID_HANDLE
            Dim names() As String = key.GetSubKeyNames()
            If dwIndex < 0 OrElse dwIndex >= names.Length Then Return ERROR_NO_MORE_ITEMS
            If names(dwIndex).Length + 1 > cbName Then Return ERROR_MORE_DATA
            NativeBuffer.Fill(lpName, names(dwIndex))
            Return ERROR_SUCCESS
        End Function

        ''' <summary>
        ''' Value dwIndex: its name into lpValueName (length, without Chr(0), into lpcbValueName), its
        ''' type REG_SZ 1, REG_EXPAND_SZ 2, REG_BINARY 3, REG_DWORD 4, REG_MULTI_SZ 7, REG_QWORD 11
        ''' into lpType and its data (strings as ANSI with their closing Chr(0)s) into the byte
        ''' buffer that starts at lpData, lpcbData bytes long; when that is too small, lpcbData
        ''' gets the size needed and the result is ERROR_MORE_DATA.
        ''' </summary>
        Public Shared Function RegEnumValue(ByVal hKey As Integer, ByVal dwIndex As Integer, ByRef lpValueName As String, ByRef lpcbValueName As Integer, ByVal lpReserved As Integer, ByRef lpType As Integer, ByRef lpData As Byte, ByRef lpcbData As Integer) As Integer
            Dim key As RegistryKey = KeyOf(hKey)
            If key Is Nothing Then Return ERROR_INVALID_HANDLE
            Dim names() As String = key.GetValueNames()
            If dwIndex < 0 OrElse dwIndex >= names.Length Then Return ERROR_NO_MORE_ITEMS
            Dim name As String = names(dwIndex)
            Dim value As Object = key.GetValue(name, Nothing, RegistryValueOptions.DoNotExpandEnvironmentNames)
            Dim data() As Byte
            Select Case key.GetValueKind(name)
                Case RegistryValueKind.String : lpType = 1 : data = Encoding.Default.GetBytes(CStr(value) & ChrW(0))
                Case RegistryValueKind.ExpandString : lpType = 2 : data = Encoding.Default.GetBytes(CStr(value) & ChrW(0))
                Case RegistryValueKind.DWord : lpType = 4 : data = BitConverter.GetBytes(CInt(value))
                Case RegistryValueKind.QWord : lpType = 11 : data = BitConverter.GetBytes(CLng(value))
                Case RegistryValueKind.MultiString : lpType = 7 : data = Encoding.Default.GetBytes(String.Join(ChrW(0), CType(value, String())) & ChrW(0) & ChrW(0))
                Case Else : lpType = 3 : data = If(TryCast(value, Byte()), New Byte() {})
            End Select
            If name.Length + 1 > lpcbValueName Then Return ERROR_MORE_DATA
            If data.Length > lpcbData Then
                lpcbData = data.Length
                Return ERROR_MORE_DATA
            End If
            NativeBuffer.Fill(lpValueName, name)
            lpcbValueName = name.Length
            NativeBuffer.ToBytes(data, lpData)
            lpcbData = data.Length
            Return ERROR_SUCCESS
        End Function

        Public Shared Function RegCloseKey(ByVal hKey As Integer) As Integer
            Dim key As RegistryKey = Nothing
            If Not OpenKeys.TryGetValue(hKey, key) Then Return ERROR_INVALID_HANDLE
            OpenKeys.Remove(hKey)
            key.Close()
            Return ERROR_SUCCESS
        End Function

    End Class

End Namespace
