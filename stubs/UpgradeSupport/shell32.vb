' Stands in for shell32.dll, ole32.dll and hhctrl.ocx as the upgrade run-time's
' UpgradeSupport.SafeNative.shell32 / ole32 / hhctrl wrap them. ShellExecute opens a file with the
' desktop's opener (xdg-open; the shell itself on Windows) and returns a value above 32 on
' success as Win32 does (2 file not found, 31 no opener).
' Plain stand-ins with no meaning here: the shell folder dialog SHBrowseForFolder (0, nothing
' chosen) with SHGetPathFromIDList and CoTaskMemFree, and the HTML Help viewer HtmlHelp (0, no help
' window); the caller goes on as after a cancel.

Namespace UpgradeSupport.SafeNative

    Public NotInheritable Class shell32

        Private Const SE_ERR_FNF As Integer = 2, SE_ERR_NOASSOC As Integer = 31

        Public Shared Function SHBrowseForFolder(ByRef lpbi As UnsafeNative.Structures.BROWSEINFO) As Integer
            Return 0
        End Function

        Public Shared Function SHGetPathFromIDList(ByVal pidl As Integer, ByRef pszPath As String) As Integer
            Return 0
        End Function

        ''' <summary>Opens lpFile (a Windows path, its backslashes taken as separators) with its opener.</summary>
        Public Shared Function ShellExecute(ByVal hwnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer
            Dim file As String = lpFile.Replace("\"c, Path.DirectorySeparatorChar)
            If Not IO.File.Exists(file) AndAlso Not Directory.Exists(file) Then Return SE_ERR_FNF
            Dim psi As ProcessStartInfo
            If Path.DirectorySeparatorChar = "\"c Then
                psi = New ProcessStartInfo(file, lpParameters) With {.UseShellExecute = True, .Verb = lpOperation}
            Else
                Dim opener As String = Nothing
                For Each folder As String In (Environment.GetEnvironmentVariable("PATH") & "").Split(Path.PathSeparator)
                    If folder.Length > 0 AndAlso IO.File.Exists(Path.Combine(folder, "xdg-open")) Then opener = Path.Combine(folder, "xdg-open") : Exit For
                Next
                If opener Is Nothing Then Return SE_ERR_NOASSOC
                psi = New ProcessStartInfo(opener, """" & file & """") With {.UseShellExecute = False}
            End If
            If Not String.IsNullOrEmpty(lpDirectory) Then psi.WorkingDirectory = lpDirectory.Replace("\"c, Path.DirectorySeparatorChar)
            Try
                Process.Start(psi)
            Catch ex As Exception
                Return SE_ERR_NOASSOC
            End Try
            Return 42
        End Function

    End Class

    Public NotInheritable Class ole32
        Public Shared Sub CoTaskMemFree(ByVal pv As Integer)
        End Sub
    End Class

    Public NotInheritable Class hhctrl
        Public Shared Function HtmlHelp(ByVal hwndCaller As Integer, ByVal pszFile As String, ByVal uCommand As Integer, ByVal dwData As Integer) As Integer
            Return 0
        End Function
    End Class

End Namespace
