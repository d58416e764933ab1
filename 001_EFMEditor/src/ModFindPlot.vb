' Searches the machine-wide uninstall entries in the registry for a product whose display name
' contains a given text, and returns that product's install location. FindEFMPlotter asks
' GetSubkeys for every subkey under the uninstall root. Each subkey maps to the dictionary that
' EnumRegistryValuesEx builds from its values. FindEFMPlotter tests each one with IsKeyFromDisplay
' and reads the path from the first match with GetInstallLocationValue. Value entries are keyed by
' lower-cased name and hold a three-slot array of name, data and type tag, so the helpers read
' slot 1 for the data.
Option Strict Off
Option Explicit On

Module ModFindPlot
	''' <summary>
	''' Opened under HKEY_LOCAL_MACHINE; GetSubkeys drops a trailing backslash from any key name
	''' before use.
	''' </summary>
	Public Const UNINSTALL_ROOT As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall"
    Public Const DISPLAY_SEARCH As String = "GARNEMEX-EFM Plotter"
	''' <summary>
	''' Value names are matched against these ignoring case.
	''' </summary>
	Private Const DISPLAY_NAME As String = "DisplayName"
	Private Const LOCATION_NAME As String = "InstallLocation"

	Private Const READ_CONTROL As Integer = &H20000
	Private Const SYNCHRONIZE As Integer = &H100000

	Private Const STANDARD_RIGHTS_READ As Integer = (READ_CONTROL)
	Private Const KEY_QUERY_VALUE As Integer = &H1s
	Private Const KEY_ENUMERATE_SUB_KEYS As Integer = &H8s
	Private Const KEY_NOTIFY As Integer = &H10s
	''' <summary>
	''' Combines read-control, query, enumerate and notify rights, giving &amp;H20019; the And Not
	''' SYNCHRONIZE has no effect, since none of the parts has that bit.
	''' </summary>
	Private Const KEY_READ As Integer = ((STANDARD_RIGHTS_READ Or KEY_QUERY_VALUE Or KEY_ENUMERATE_SUB_KEYS Or KEY_NOTIFY) And (Not SYNCHRONIZE))

	Private Const HKEY_LOCAL_MACHINE As Integer = &H80000002

	Private Const ERROR_SUCCESS As Integer = 0
	''' <summary>
	''' RegEnumValue returns this when the data buffer is too small, and writes the size needed back
	''' into the size argument.
	''' </summary>
	Private Const ERROR_MORE_DATA As Integer = 234

	Private Const REG_NONE As Integer = (0)
	Private Const REG_SZ As Integer = (1)
	Private Const REG_EXPAND_SZ As Integer = (2)
	Private Const REG_BINARY As Integer = (3)
	Private Const REG_DWORD As Integer = (4)
	Private Const REG_LINK As Integer = (6)
	Private Const REG_MULTI_SZ As Integer = (7)

	''' <summary>
	''' Scans one subkey's value dictionary for InstallLocation and returns its data slot; when that
	''' value is absent, the result stays Nothing.
	''' </summary>
	Private Function GetInstallLocationValue(ByRef colin As Object) As String
		Dim strInstallLocation As String

		For Each displayitem As DictionaryEntry In colin
			If String.Equals(LOCATION_NAME, displayitem.Key, StringComparison.OrdinalIgnoreCase) Then
				strInstallLocation = displayitem.Value(1)
				Exit For
			End If
		Next displayitem

		Return strInstallLocation
	End Function

	''' <summary>
	''' Returns True and sets strPath for the first subkey, in the dictionary's enumeration order,
	''' whose DisplayName contains strSearch; strPath is left unchanged when nothing matches.
	''' </summary>
	Public Function FindEFMPlotter(ByRef strPath As String, ByRef strSearch As String) As Boolean
		Dim colHKLMuns As System.Collections.IDictionary
		Dim skey As Object
		Dim found As Boolean

		found = False
		colHKLMuns = GetSubkeys(UNINSTALL_ROOT)
		For Each skey In colHKLMuns.Values
			If IsKeyFromDisplay(skey, strSearch) Then
				' strPath can be Nothing here even though found is True, when the matching entry
				' has no InstallLocation value.
				strPath = GetInstallLocationValue(skey)
				found = True
				Exit For
			End If
		Next skey
		Return found
	End Function


	' Check  if query string is in the display name of the registry entry
	Private Function IsKeyFromDisplay(ByRef colin As Object, ByRef strSearchString As String) As Boolean
		Dim bAnswer As Boolean
		bAnswer = False
		For Each displayItem As DictionaryEntry In colin
			If String.Equals(DISPLAY_NAME, displayItem.Key, StringComparison.OrdinalIgnoreCase) Then
				' IndexOf with a string argument is case-sensitive, so the search text must match
				' the display name's case exactly, though it may be any part of it.
				If displayItem.Value(1).IndexOf(strSearchString) >= 0 Then
					bAnswer = True
					Exit For
				End If
			End If
		Next displayItem
		Return bAnswer
	End Function

	'Get the subkeys of a given key as collections of name/value entries.
	Private Function GetSubkeys(ByRef key_name As String) As System.Collections.IDictionary
        ' Any failing statement below continues at the next one instead of raising.
        On Error Resume Next
        Dim hkey As Integer

        Dim colValues As Specialized.OrderedDictionary
        Dim iteml As Integer
        Dim length As Integer
        Dim sitem As String
        Dim dummy As String = ""
        ' The result starts as an empty dictionary, so callers get an empty collection rather than
        ' Nothing when the root cannot be opened.
        GetSubkeys = New EFMEngine.SortedDictionary
        ' Trims one trailing backslash, e.g. "A\B\" becomes "A\B", because the name is later
        ' joined with "\" and a subkey name.
        If key_name.Substring(System.Math.Max((key_name.Length - 1), 0)) = "\" Then key_name = key_name.Substring(0, System.Math.Min((key_name.Length - 1), key_name.Length))

        ' Open the key and get a list of the subkeys.
        If UpgradeSupport.SafeNative.advapi32.RegOpenKeyEx(HKEY_LOCAL_MACHINE, key_name, 0, KEY_READ, hkey) Then
            MessageBox.Show("Error opening key.", Application.ProductName)
            Exit Function
        End If
        iteml = 0
        Do
            length = 256
            sitem = New String(" "c, length)
            ' The loop ends at the first nonzero return, which includes the code returned after
            ' the last subkey; the index only advances on success.
            If UpgradeSupport.SafeNative.advapi32.RegEnumKey(hkey, iteml, sitem, length) <> 0 Then Exit Do
            iteml = iteml + 1
            ' Cuts the buffer at the terminating null so only the subkey name remains.
            sitem = sitem.Substring(0, System.Math.Min(sitem.IndexOf(Char.ToString(Chr(0))), sitem.Length))
            'Add the values to the list of values
            colValues = EnumRegistryValuesEx(HKEY_LOCAL_MACHINE, key_name & "\" & sitem)
            GetSubkeys.Add(sitem, colValues)
        Loop
        If UpgradeSupport.SafeNative.advapi32.RegCloseKey(hkey) <> 0 Then MessageBox.Show("Error closing key.", Application.ProductName)

    End Function
    ''' <summary>
    ''' Reads every value of hKey\KeyName into an ordered dictionary keyed by lower-cased value
    ''' name. Each entry is an Object(2) of name, data and VariantType tag. With an empty KeyName,
    ''' hKey itself is enumerated and is not closed. Returns an empty dictionary when the key cannot
    ''' be opened.
    ''' </summary>
    Private Function EnumRegistryValuesEx(ByVal hKey As Integer, ByVal KeyName As String) As Specialized.OrderedDictionary
        Dim retValues As Specialized.OrderedDictionary
        Dim retValue As Integer = 0
        Dim lIndex As Integer = 0
        Dim lDataTypeValue As Integer
        Dim strValueName As String = ""
        Dim strValueData As String = ""
        Dim lcNameBuf1 As Integer
        Dim lcDataBuf1 As Integer
        Dim phKey1 As Integer

        Dim arrByte1() As Byte

        retValues = Nothing
        retValue = 0

        Dim lDwordValue As Integer

        Dim objItem(2) As Object
        retValues = New Specialized.OrderedDictionary
        'Make sure the KeyName is not NULL (this retrieves all the
        ' registry values under a given key).
        If KeyName.Length <> 0 Then
            ' Open the key
            retValue = UpgradeSupport.SafeNative.advapi32.RegOpenKeyEx(hKey, KeyName, 0, KEY_READ, phKey1)
            If (retValue) Then
                ' did not open the key
                EnumRegistryValuesEx = retValues
                Exit Function
            End If
            hKey = phKey1
        End If

        Do
            'Calculate the required buffer size
            lcNameBuf1 = 260
            strValueName = New String(" "c, lcNameBuf1)

            lcDataBuf1 = 4096
            ReDim arrByte1(lcDataBuf1 - 1)

            'Collect the registry value names and values
            retValue = UpgradeSupport.SafeNative.advapi32.RegEnumValue(hKey, lIndex, strValueName, lcNameBuf1, 0, lDataTypeValue, arrByte1(0), lcDataBuf1)
            ' When the data exceeds 4096 bytes, lcDataBuf1 now holds the size needed, so the array
            ' is grown to exactly that size and the same index is read again.
            If retValue = ERROR_MORE_DATA Then
                ReDim arrByte1(lcDataBuf1 - 1)

                'Get Buffer size
                retValue = UpgradeSupport.SafeNative.advapi32.RegEnumValue(hKey, lIndex, strValueName, lcNameBuf1, 0, lDataTypeValue, arrByte1(0), lcDataBuf1)
            End If

            'Exit Do when all values are enumerated.
            If retValue Then
                Exit Do
            End If

            'Create a new Registry descriptor, then add its contents to a linked list
            '.NET does not handle and array in an object, but will handle an array of objects.
            objItem = New Object(2) {}
            ' lcNameBuf1 now holds the name length without its null, e.g. 11 for DisplayName.
            objItem(0) = strValueName.Substring(0, System.Math.Min(lcNameBuf1, strValueName.Length))


            'Assign the proper value according to its data type
            Select Case lDataTypeValue
                Case REG_DWORD
                    ' Copies the first 4 bytes of the data into an Integer.
                    UpgradeSupport.SafeNative.kernel32.CopyMemory(lDwordValue, arrByte1(0), 4)
                    objItem(1) = lDwordValue
                    objItem(2) = VariantType.Integer
                Case REG_SZ, REG_EXPAND_SZ
                    ' lcDataBuf1 is a byte count that includes the terminating null, so one less
                    ' is copied; e.g. 12 gives 11.
                    strValueData = Space(Math.Max(lcDataBuf1 - 1, 0))
                    UpgradeSupport.SafeNative.kernel32.CopyMemory(strValueData, arrByte1, Math.Max(lcDataBuf1 - 1, 0))
                    objItem(1) = strValueData
                    objItem(2) = VariantType.String
                Case REG_BINARY
                    ' Trims the array to the bytes actually returned, e.g. 16 of 4096.
                    If lcDataBuf1 < arrByte1.GetUpperBound(0) + 1 Then
                        ReDim Preserve arrByte1(lcDataBuf1 - 1)
                    End If
                    objItem(1) = arrByte1
                    objItem(2) = VariantType.Array + VariantType.Byte
                Case REG_MULTI_SZ
                    ' Multi-string data ends in two nulls, so two are dropped; the nulls
                    ' separating the strings stay in the text.
                    strValueData = Space(Math.Max(lcDataBuf1 - 2, 0))
                    UpgradeSupport.SafeNative.kernel32.CopyMemory(strValueData, arrByte1, Math.Max(lcDataBuf1 - 2, 0))
                    objItem(1) = strValueData
                    objItem(2) = VariantType.String
            End Select

            'Add to description array of value/date structures
            retValues.Add(CStr(objItem(0)).ToLower, objItem)
            lIndex = lIndex + 1
        Loop

        'Close the key if it was opened
        If phKey1 <> 0 Then retValue = UpgradeSupport.SafeNative.advapi32.RegCloseKey(phKey1)

        EnumRegistryValuesEx = retValues

    End Function
End Module
