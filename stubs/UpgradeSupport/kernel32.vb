' Stands in for kernel32.dll as the upgrade run-time's UpgradeSupport.SafeNative.kernel32 wraps it:
' GetDriveType answers from System.IO.DriveInfo, GetFullPathName from Path.GetFullPath, CopyMemory
' copies between the caller's buffers, the thread id is the managed one.
' Plain stand-ins with no meaning here: the memory blocks of LocalAlloc/MoveMemory/LocalFree/
' lstrlenA/lstrcpyA (no block is allocated: a zero handle, an empty string) and the loading of a
' native library to run its self-registration (LoadLibraryRegister gives 0, "could not be loaded",
' and the thread calls that follow it give 0 / WAIT_FAILED and do nothing).

Namespace UpgradeSupport.SafeNative

    Public NotInheritable Class kernel32

        ''' <summary>
        ''' DRIVE_UNKNOWN 0, DRIVE_NO_ROOT_DIR 1, DRIVE_REMOVABLE 2, DRIVE_FIXED 3, DRIVE_REMOTE 4,
        ''' DRIVE_CDROM 5, DRIVE_RAMDISK 6 (the values of System.IO.DriveType) for a drive root such
        ''' as "C:" or "C:\"; DRIVE_NO_ROOT_DIR when nDrive is no drive root.
        ''' </summary>
        Public Shared Function GetDriveType(ByVal nDrive As String) As Integer
            Dim name As String = nDrive.TrimEnd("\"c, "/"c)
            For Each d As DriveInfo In DriveInfo.GetDrives()
                Dim root As String = d.Name.TrimEnd("\"c, "/"c)
                If String.Equals(root, name, StringComparison.OrdinalIgnoreCase) Then Return CInt(d.DriveType)
            Next
            Return 1
        End Function

        ''' <summary>
        ''' Full path of lpFileName (read up to a Chr(0)) into lpBuffer and its file name into
        ''' lpFilePart; returns the path length, or the buffer size needed when nBufferLength is too
        ''' small.
        ''' </summary>
        Public Shared Function GetFullPathName(ByVal lpFileName As String, ByVal nBufferLength As Integer, ByRef lpBuffer As String, ByRef lpFilePart As String) As Integer
            Dim full As String = Path.GetFullPath(lpFileName.Split(ChrW(0))(0))
            If full.Length + 1 > nBufferLength Then Return full.Length + 1
            NativeBuffer.Fill(lpBuffer, full)
            NativeBuffer.Fill(lpFilePart, Path.GetFileName(full))
            Return full.Length
        End Function

        Public Shared Function LocalAlloc(ByVal wFlags As Integer, ByVal wBytes As Integer) As Integer
            Return 0
        End Function

        Public Shared Sub MoveMemory(ByVal dest As Integer, ByVal src As String, ByVal length As Integer)
        End Sub

        Public Shared Function LocalFree(ByVal hMem As Integer) As Integer
            Return 0
        End Function

        Public Shared Function lstrlenA(ByVal lpString As Integer) As Integer
            Return 0
        End Function

        Public Shared Function lstrcpyA(ByRef lpString1 As String, ByVal lpString2 As Integer) As Integer
            Return 0
        End Function

        ''' <summary>Copies length (up to 4) bytes starting at src into dest.</summary>
        Public Shared Sub CopyMemory(ByRef dest As Integer, ByRef src As Byte, ByVal length As Integer)
            Dim data(3) As Byte
            Array.Copy(NativeBuffer.FromBytes(src, length), data, length)
            dest = BitConverter.ToInt32(data, 0)
        End Sub

        ''' <summary>Copies length bytes of src into dest as ANSI characters.</summary>
        Public Shared Sub CopyMemory(ByRef dest As String, ByVal src() As Byte, ByVal length As Integer)
            dest = Encoding.Default.GetString(src, 0, length)
        End Sub

        Public Shared Function GetCurrentThreadId() As Integer
            Return Threading.Thread.CurrentThread.ManagedThreadId
        End Function

        Public Shared Function LoadLibraryRegister(ByVal lpLibFileName As String) As Integer
            Return 0
        End Function

        Public Shared Function GetProcAddressRegister(ByVal hModule As Integer, ByVal lpProcName As String) As Integer
            Return 0
        End Function

        Public Shared Function FreeLibraryRegister(ByVal hLibModule As Integer) As Integer
            Return 0
        End Function

        Public Shared Function CreateThreadForRegister(ByVal lpThreadAttributes As Integer, ByVal dwStackSize As Integer, ByVal lpStartAddress As Integer, ByVal lpParameter As Integer, ByVal dwCreationFlags As Integer, ByRef lpThreadId As Integer) As Integer
            Return 0
        End Function

        Public Shared Function WaitForSingleObject(ByVal hHandle As Integer, ByVal dwMilliseconds As Integer) As Integer
            Return -1
        End Function

        Public Shared Function GetExitCodeThread(ByVal hThread As Integer, ByRef lpExitCode As Integer) As Integer
            Return 0
        End Function

        Public Shared Function TerminateThread(ByVal hThread As Integer, ByVal dwExitCode As Integer) As Integer
            Return 0
        End Function

        Public Shared Function CloseHandle(ByVal hObject As Integer) As Integer
            Return 0
        End Function

    End Class

End Namespace
