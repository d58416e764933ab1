Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.IO
Imports System.Runtime.InteropServices

Imports EFMEngine
Imports UpgradeSupport.SafeNative
Imports UpgradeSupport.UnsafeNative.Structures
Imports UpgradeSupport.UpgradeStubs.VB_Global

Public Module modMain

    Private Const EFM_PLOTTER_EXE As String = "HEC-EFMPlotter.exe"

    Private Const HH_DISPLAY_TOPIC As Integer = &H0

    Private Const EFM_TITLE_REG As String = "HEC-EFM"
    Private Const HH_SET_WIN_TYPE As Integer = &H4
    Private Const HH_GET_WIN_TYPE As Integer = &H5
    Private Const HH_GET_WIN_HANDLE As Integer = &H6
    Private Const HH_DISPLAY_TEXT_POPUP As Integer = &HE
    Private Const HH_HELP_CONTEXT As Integer = &HF
    Private Const HH_TP_HELP_CONTEXTMENU As Integer = &H10
    Private Const HH_TP_HELP_WM_HELP As Integer = &H11

    Public Const SW_SHOW As Integer = 5
    Public Const SW_HIDE As Integer = 0
    Public Const WM_CLOSE As Integer = &H10
    Private Const GW_CHILD As Integer = 5
    Public Const GW_HWNDFIRST As Integer = 0

    Public Const cMSGTITLE As String = "Warning"

    Private Const GW_HWNDNEXT As Integer = 2
    Public Const VK_TAB As Integer = &H9

    Public Const DI_NORMAL As Integer = 3
    Public Const DT_SINGLELINE As Integer = &H20
    Public Const DT_VCENTER As Integer = &H4
    Public Const DT_CALCRECT As Integer = &H400

    Private Const SWP_NOMOVE As Integer = 2
    Private Const SWP_NOSIZE As Integer = 1
    Private Const HWND_TOPMOST As Integer = -1
    Private Const HWND_NOTOPMOST As Integer = -2

    Private Const flags As Integer = SWP_NOMOVE Or SWP_NOSIZE

    Private m_TargetHwnd As Integer
    Private hWndPlotter As Integer
    Private Found_hWnd As Integer

    Public Const SW_SHOWNORMAL As Integer = 1, SW_SHOWMINIMIZED As Integer = 2, SW_SHOWMAXIMIZED As Integer = 3, SW_SHOWNOACTIVATE As Integer = 4

    Private Const DRIVE_REMOTE As Integer = 4

    Private m_TargetString As String = ""
Private strWindowName As String = ""

Private Const SingleQuote As Integer = 39, ReverseQuote As Integer = 96, Slash As Integer = 47, Backslash As Integer = 92, AtSymbol As Integer = 64, Pound As Integer = 35, Percent As Integer = 37, Question As Integer = 63, Comma As Integer = 44, Doublequote As Integer = 34


    Private hProcessID As Integer

    Public Sub ShowHelp(ByVal ContextID As Integer)
        hhctrl.HtmlHelp(frmMain.DefInstance.Handle.ToInt32, getApp.getHelpFile, HH_DISPLAY_TOPIC, ContextID)

    End Sub

    Public Function DaysIn(ByVal Month As Integer, ByVal LeapYear As Boolean) As Integer
        Dim NDay As Integer

        ' Months outside 1 to 12 return 0.
        Select Case Month
            Case 4, 6, 9, 11
                NDay = 30
            Case 1, 3, 5, 7, 8, 10, 12
                NDay = 31
            Case 2
                If LeapYear Then
                    NDay = 29
                Else
                    NDay = 28
                End If
        End Select

        DaysIn = NDay

    End Function

    Public Function ZeroOrMore(ByVal nbr As Single) As Single
        ' Negative values become 0.
        ZeroOrMore = System.Math.Max(0.0F, nbr)
    End Function


    ''' <summary>
    '''   Returns whether or not the specified drive is a network drive.
    ''' </summary>
    ''' <param name="strDriveLetter">Drive letter or UNC path (e.g. "C:" or "\\Computer\Drive").</param>
    ''' <returns>Whether or not the drive is a network drive.</returns>
    Public Function IsNetworkDrive(ByRef strDriveLetter As String) As Boolean
        Dim boolStatus As Boolean = False
        If IsUNC(strDriveLetter) Then
            boolStatus = True
        Else
            ' GetDriveType receives only the first two characters, such as "C:".
            Dim realDriveLetter As String = strDriveLetter.Substring(0, Math.Min(2, strDriveLetter.Length))
            If kernel32.GetDriveType(realDriveLetter) = DRIVE_REMOTE Then
                boolStatus = True
            End If
        End If
        IsNetworkDrive = boolStatus
    End Function

    ''' <summary>
    '''   Returns whether or not the specified path is a UNC path.
    ''' </summary>
    ''' <param name="strPath">UNC path.</param>
    ''' <returns>Whether or not the path is a valid UNC path.</returns>
    Private Function IsUNC(ByRef strPath As String) As Boolean
        ' Any root that is not a drive ("C:" or "C:\") counts as UNC. That includes the empty root
        ' of a relative path.
        IsUNC = Not Path.GetPathRoot(strPath).TrimEnd("\"c).EndsWith(":")
    End Function

    <STAThread()> _
    Public Sub Main()
        ' The settings section is keyed by version as Major*100+Minor*10+Revision, so version
        ' 4.0.2 reads "Settings 402". A missing value defaults to "000", which becomes 0.
        Dim intSysStatKey As Integer = CInt(GetSetting(My.Application.Info.Title, _
                                        "Settings " & CStr(My.Application.Info.Version.Major * 100 + My.Application.Info.Version.Minor * 10 + My.Application.Info.Version.Revision), _
                                        "System Statistic", "000"))

        ' The agreement shows whenever the stored value differs from the current one. That happens
        ' on first run, on a new version, or when the application drive changes. The new value is
        ' saved only after the dialog returns.
        If ComputeSystemStatistic() <> intSysStatKey Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Dim fm As New dlgLicenseAgreement
            fm.ShowFirstTime()
            SaveSetting(My.Application.Info.Title, _
                        "Settings " & CStr(My.Application.Info.Version.Major * 100 + My.Application.Info.Version.Minor * 10 + My.Application.Info.Version.Revision), _
                        "System Statistic", CStr(ComputeSystemStatistic()))
        End If

        StartStandAlone(Command)
    End Sub
    Public Sub StartStandAlone(ByRef strCommandLine As String)
        frmSplash.DefInstance.Show()
        frmSplash.DefInstance.Refresh()
        ' The command line is read again here, so the value passed in has no effect. The caller
        ' gets the stripped line back through ByRef.
        strCommandLine = Command()
        StripBoundingQuotes(strCommandLine)
        ' A model is loaded and the splash is told to close only when a file was named on the
        ' command line.
        If strCommandLine.Length > 0 Then
            ' A name relative to the current folder becomes a full path (WorkingFolder needs its folder)
            strCommandLine = Path.GetFullPath(strCommandLine)
            Dim objModelData As New ModelData
            objModelData.ReadFrom(strCommandLine)
            frmMain.DefInstance.SetModelData(objModelData, strCommandLine)
            frmSplash.DefInstance.CloseSoon()
        End If

        System.Windows.Forms.Application.EnableVisualStyles()
        System.Windows.Forms.Application.Run(frmMain.DefInstance)
    End Sub

    Private Sub StripBoundingQuotes(ByRef S As String)
        S = S.Trim()
        If S.StartsWith(ChrW(34)) Then S = S.Substring(1)
        ' One leading quote and one trailing quote are removed after trimming, and inner quotes
        ' stay. Math.Max keeps an empty string from failing.
        If S.Substring(Math.Max(S.Length - 1, 0)) = ChrW(34) Then S = S.Substring(0, Math.Min(S.Length - 1, S.Length))
    End Sub

    Public Function CenterForm(ByRef frm As dlgLicenseAgreement)

        ' The form is centred on the primary screen by integer halving of the leftover width and
        ' height. Only X and Y change.
        frm.SetBounds(VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width) - VB6.PixelsToTwipsX(frm.Width)) \ 2), _
                      VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height) - VB6.PixelsToTwipsY(frm.Height)) \ 2), _
                      0, 0, System.Windows.Forms.BoundsSpecified.X Or System.Windows.Forms.BoundsSpecified.Y)
    End Function

    Public Function SetTopMostWindow(ByRef HWND As Integer, ByRef Topmost As Boolean) As Integer
        Dim lReturn As Integer = 0

        If Topmost = True Then
            SetTopMostWindow = user32.SetWindowPos(HWND, HWND_TOPMOST, 0, 0, 0, 0, flags)
        Else
            lReturn = user32.SetWindowPos(HWND, HWND_NOTOPMOST, 0, 0, 0, 0, flags)
            ' Only the topmost case returns the SetWindowPos result. Clearing topmost always
            ' returns 0.
            SetTopMostWindow = 0
        End If
    End Function

    ''' <summary>
    ''' Returning 0 lets a KeyPress handler drop ' ` / \ @ # % ? , and the double quote. All other
    ''' codes pass through unchanged.
    ''' </summary>
    Public Function CheckKeyascii(ByRef key As Integer) As Integer
        Select Case key
            Case SingleQuote, ReverseQuote, Slash, Backslash, AtSymbol, Pound, _
                 Percent, Question, Comma, Doublequote
                CheckKeyascii = 0
            Case Else
                CheckKeyascii = key
        End Select
    End Function

    Public Sub RunEFMPlotter(ByVal strPlotfile As String, ByRef strWorkingFolder As String)
        Dim strFolder As String
        On Error GoTo EH

        Dim lngResult As Integer
        Dim strArraysFolder As String, strArraysDSS As String
        Dim strPath As String
        Dim flgFound As Boolean
        Dim strError As String
        Dim strPlotTitle As String
        Dim strMsg As String
        Dim wndpl As WINDOWPLACEMENT = WINDOWPLACEMENT.CreateInstance()

        strError = "HEC-EFM is unable to locate HEC-EFM Plotter. "
        strError &= "Please verify that HEC-EFM Plotter is installed or download and install from www.plotter-downloads.example."

        strArraysFolder = strWorkingFolder & IO.Path.DirectorySeparatorChar & "Arrays"
        strArraysDSS = strArraysFolder & "\arrays.dss"

        ' Without arrays.dss there is nothing to plot, so the method returns before any search for
        ' the plotter.
        If Not IO.File.Exists(strArraysDSS) Then
            strMsg = "There are no output for viewing. To generate output, turn on the "
            strMsg &= """Write Computation Arrays"""
            strMsg &= " option for the relationships of interest and recalculate."

            MessageBox.Show(strMsg, "Message", _
                MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Exit Sub
        End If

        'Check to see if EFM_Plotter is already open. If not, open it and make it the focus.
        strPlotTitle = IO.Path.GetFileNameWithoutExtension(strPlotfile) & ".plt - HEC-EFM Plotter"

        ' The title match is partial and looks for "<plot name>.plt - HEC-EFM Plotter". A plotter
        ' already showing this plot is reused instead of a second process being started.
        hWndPlotter = FindWindowByPartialTitle(strPlotTitle)

        If hWndPlotter <> 0 Then
            'EFM_Plotter is already open, so we don't need to start it, just activate it
            wndpl.length = Marshal.SizeOf(wndpl)
            If user32.GetWindowPlacement(hWndPlotter, wndpl) Then
                ' A minimized window is restored through SetWindowPlacement. Any other state is
                ' only brought to the front. The return values kept in lngResult are not checked.
                If wndpl.showCmd = SW_SHOWMINIMIZED Then
                    wndpl.length = Marshal.SizeOf(wndpl)
                    wndpl.flags = 0
                    wndpl.showCmd = SW_SHOWNORMAL
                    lngResult = user32.SetWindowPlacement(hWndPlotter, wndpl)
                Else
                    lngResult = user32.SetForegroundWindow(hWndPlotter)
                    lngResult = user32.BringWindowToTop(hWndPlotter)
                End If
            End If

        Else
            strArraysFolder = strWorkingFolder & IO.Path.DirectorySeparatorChar & "Arrays"
            If Not IO.Directory.Exists(strArraysFolder) Then IO.Directory.CreateDirectory(strArraysFolder)
            ' The paths are wrapped in quotes so that a path with spaces reaches the plotter as
            ' one argument.
            strArraysDSS = """" & strArraysFolder & "\arrays.dss"""
            strPlotfile = """" & strPlotfile & """"

            strPath = "HEC-EFM Plotter"

            flgFound = FindEFMPlotter(strFolder, strPath)
            If flgFound Then ' Use Path to find data
                ' Put together the path name to the HEC-EFM Plotter executable
                If strFolder.Length > 0 Or IO.File.Exists(strFolder & IO.Path.DirectorySeparatorChar & EFM_PLOTTER_EXE) Then
                    Dim psi1 As ProcessStartInfo = New ProcessStartInfo(strFolder & EFM_PLOTTER_EXE, strPlotfile)
                    psi1.WindowStyle = ProcessWindowStyle.Normal
                    psi1.UseShellExecute = False
                    hProcessID = System.Diagnostics.Process.Start(psi1).Id
                ElseIf IO.File.Exists("C:\Program Files\HEC\HEC-EFM Plot" & IO.Path.DirectorySeparatorChar & EFM_PLOTTER_EXE) Then
                    Dim psi2 As ProcessStartInfo = New ProcessStartInfo("C:\Program Files\HEC\HEC-EFM Plot" & IO.Path.DirectorySeparatorChar & EFM_PLOTTER_EXE, strPlotfile)
                    psi2.WindowStyle = ProcessWindowStyle.Normal
                    psi2.UseShellExecute = False
                    hProcessID = System.Diagnostics.Process.Start(psi2).Id
                Else
                    MessageBox.Show(strError, cMSGTITLE, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            Else
                Dim psi2 As ProcessStartInfo = New ProcessStartInfo("C:\Program Files\HEC\HEC-EFM Plot" & IO.Path.DirectorySeparatorChar & EFM_PLOTTER_EXE, strPlotfile)
                psi2.WindowStyle = ProcessWindowStyle.Normal
                psi2.UseShellExecute = False
                hProcessID = System.Diagnostics.Process.Start(psi2).Id
            End If
        End If
        Exit Sub
EH:
        ' Error 53 is the runtime's "File not found", and a plotter that cannot be started raises a
        ' Win32Exception: both are reported with the install message.
        If Err.Number = 53 Or TypeOf Err.GetException() Is System.ComponentModel.Win32Exception Then
            MessageBox.Show(strError, cMSGTITLE, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            MessageBox.Show("Error starting EFM Plotter." & Environment.NewLine & Err.Description, cMSGTITLE, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Function FindWindowByPartialTitle(ByVal target_string As String) As Integer
        ' The callback reads and writes these module fields, so only one search may run at a time.
        m_TargetString = target_string
        m_TargetHwnd = 0

        user32.EnumWindows(AddressOf EnumCallBack, 0)
        ' Return the result.
        FindWindowByPartialTitle = m_TargetHwnd
    End Function
    Private Function EnumCallBack(ByVal app_hWnd As Integer, ByVal param As Integer) As Integer

        Dim length As Integer
        Dim txt As String
        ' Get the window's title.
        length = user32.GetWindowTextLength(app_hWnd)
        txt = New String(" "c, length)
        ' length+1 leaves room for the terminating null. The Substring then cuts the text to the
        ' characters actually copied.
        length = user32.GetWindowText(app_hWnd, txt, length + 1)
        txt = txt.Substring(0, Math.Min(length, txt.Length))
        ' See if this window's title contains the target string if the window has a caption
        If txt.IndexOf(m_TargetString) >= 0 Then
            m_TargetHwnd = app_hWnd
            strWindowName = txt

            ' Returning 0 stops EnumWindows, so the first matching top-level window wins.
            EnumCallBack = 0
        Else
            ' Keep searching.
            EnumCallBack = 1
        End If
    End Function

#Region "  Compute System Statistic "
    ''' <summary>
    ''' The system statistic is one way to handle software piracy protection
    ''' by user verification
    ''' </summary>
    Public Function ComputeSystemStatistic() As Integer
        Dim strCurrentAppPath As String = "" 'get current application path
        Dim objDrive As System.IO.DriveInfo 'drive object
        Dim intSstat As Integer             'drive statistic
        Try
            strCurrentAppPath = My.Application.Info.DirectoryPath
            Dim drive As System.IO.DriveInfo
            For Each drive In System.IO.DriveInfo.GetDrives
                If drive.Name = System.IO.Path.GetPathRoot(strCurrentAppPath) Then
                    objDrive = drive
                    Exit For
                End If
            Next
            ' The drive's total size in KB is combined by Or with a fixed mask, then the version
            ' number is added. If no drive root matches, objDrive stays Nothing, and the exception
            ' goes to the Catch, which returns a fixed value. A drive too big for CInt in KB also
            ' lands in the Catch.
            intSstat = CInt(objDrive.TotalSize / 1024) Or CInt(&H3805728C)
            ComputeSystemStatistic = intSstat + _
                                    My.Application.Info.Version.Major * 100 + _
                                    My.Application.Info.Version.Minor * 10 + _
                                    My.Application.Info.Version.Revision
        Catch ex As System.Exception
            ComputeSystemStatistic = CInt(&H75BCD15)
        End Try
    End Function
#End Region

    ''' <summary>
    ''' datFirst and datLast are only starting points. The search looks at the year that begins at
    ''' datFirst and the year that begins at datLast. Each is overwritten with the first or last day
    ''' found to hold data.
    ''' </summary>
    Public Sub GetTrueStartEndTimes(ByRef dssDBPath As String, ByRef dictPathname As IDictionary, _
                                    ByRef datFirst As Date, ByRef datLast As Date)
        ' Look up first/last time in
        '  Cpart.Length
        Dim Apart As String = CStr(dictPathname.Item("A"))
        Dim Bpart As String = CStr(dictPathname.Item("B"))
        Dim Cpart As String = CStr(dictPathname.Item("C"))
        Dim Fpart As String = CStr(dictPathname.Item("F"))

        On Error GoTo EH

        Using dssFile As New HecDssFile
            Dim status As Integer
            status = dssFile.ZOPEN(dssDBPath)
            If status <> 0 Then
                Err.Raise(700, , "Unable to connect to " & dssDBPath)
            End If
    
            ' The D part is left empty because the read window sets the time span. The E part
            ' fixes the interval at one value per day.
            Dim strTS As String = "/" & Apart & "/" & Bpart & "/" & Cpart & "//1DAY/" & Fpart & "/"
            Dim datWindowStart As Date = datFirst
            Dim datWindowEnd As Date = datFirst.AddYears(1).AddDays(-1)
            ' This window runs from datFirst to one year later minus a day, inclusive. It holds
            ' 366 values when it spans a 29 February, otherwise 365.
            Dim tlnLook As New TimeLineArray((datWindowEnd - datWindowStart).TotalDays + 1, _
                                             QZData.GetDays(datWindowStart))
            Dim status2 As Integer
            Dim unitsOut As String
            Dim typeOut As String
            With dssFile
                ' Errors are suppressed, so a read with gaps comes back as a status code rather
                ' than an exception. Codes up to 5 are accepted, and only higher codes raise.
                .SuppressErrors = True
                status2 = .ZRRTS(strTS, datWindowStart.AddMinutes(1), _
                                 tlnLook.DataArray, unitsOut, typeOut, 0, _
                                 status)
                If status > 5 Then
                    Err.Raise(vbObjectError + 8193, , "DSS: severe error, code " & status)
                End If
  
                datFirst = datWindowStart
                ' Now back up until we get to the first day of data.
                For nDay As Integer = QZData.GetDays(datWindowStart) To QZData.GetDays(datWindowEnd)
                    ' Days equal to -901 are skipped as missing. If the whole year is missing,
                    ' datFirst stays at the window start.
                    If tlnLook.Item(nDay) <> -901.0F Then
                        datFirst = QZData.GetDate(nDay)
                        Exit For
                    End If
                Next
                datWindowStart = datLast
                datWindowEnd = datLast.AddYears(+1).AddDays(-1)
                tlnLook = New TimeLineArray((datWindowEnd - datLast).TotalDays + 1, _
                                            QZData.GetDays(datLast))
                status2 = .ZRRTS(strTS, datLast.AddMinutes(1), _
                                 tlnLook.DataArray, unitsOut, typeOut, 0, _
                                 status)
                If status > 5 Then
                    Err.Raise(vbObjectError + 8193, , "DSS: severe error, code " & status)
                End If
  
                datLast = datWindowEnd
                ' Now back down until we get the first real piece of data
                For nDay As Integer = QZData.GetDays(datWindowEnd) To QZData.GetDays(datWindowStart) Step -1
                    If tlnLook.Item(nDay) <> -901.0F Then
                        datLast = QZData.GetDate(nDay)
                        Exit For
                    End If
                Next
  
            End With
        End Using
        Exit Sub
EH:
        ' Every failure, including the 700 and severe-status raises above, is re-raised with
        ' vbObjectError set and a connection message prefixed to it.
        Err.Raise(Err.Number Or vbObjectError, , _
                  "Unable to connect to HEC-DSS driver." & _
                  System.Environment.NewLine & Err.Description)
    End Sub

    Public Function GetPath(ByRef fil As String) As String
        Dim intLength As Integer
        Dim strFile As String
        Dim strResult As String = String.Empty
        Static strFullPath As New VB6.FixedLengthString(261)
        Static strFilePart As New VB6.FixedLengthString(20)

        strResult = ""
        ' An empty Dir result means no matching file, so an empty string is returned.
        strFile = Dir(fil, FileAttribute.Normal)
        If 0 = strFile.Length Then
            GetPath = strResult
        Else
            intLength = kernel32.GetFullPathName(fil & Chr(0), 260, strFullPath.Value, strFilePart.Value)
            If intLength <> 0 Then
                ' The file name's length is cut from the full path, which leaves the folder with
                ' its trailing separator. For example, "C:\data\a.txt" (13) minus "a.txt" (5)
                ' gives "C:\data\".
                strResult = strFullPath.Value.Substring(0, Math.Min(intLength - strFile.Length, strFullPath.Value.Length))
            End If
            GetPath = strResult
        End If
    End Function

#Region "  Copy Style Sheet "

    ''' <summary>
    ''' Copy external style sheet to the local output path if exists
    ''' Duplicate files at the destination are overwritten
    ''' </summary>
    ''' <param name="strOutputPath">Full directory path to which style sheet is to be copied</param>
    ''' <param name="strPathName">Name of the style sheet or a fully qualified path name</param>
    ''' <returns>
    ''' Name of the style sheet that can be inserted into html file
    ''' </returns>
    Public Function CopyStyleSheet(ByRef strOutputPath As String, ByRef strPathName As String) As String
        Dim strStyleSheet As String = ""
        ' An http: address is returned as it is, without copying.
        If strPathName.ToLower.StartsWith("http:") Then
            strStyleSheet = strPathName
        Else
            ' A name containing a slash is taken as a path and copied from where it is. A bare
            ' name is looked up in the application folder. If the file is missing, an empty string
            ' comes back.
            If strPathName.IndexOf("\"c) >= 0 Or strPathName.IndexOf("/"c) >= 0 Then
                If System.IO.File.Exists(strPathName) Then
                    strStyleSheet = Path.GetFileName(strPathName)
                    System.IO.File.Copy(strPathName, strOutputPath & Path.DirectorySeparatorChar & strStyleSheet, True)
                End If
            Else
                If IO.File.Exists(My.Application.Info.DirectoryPath & "\" & strPathName) Then
                    strStyleSheet = strPathName
                    System.IO.File.Copy(My.Application.Info.DirectoryPath & Path.DirectorySeparatorChar & strStyleSheet, strOutputPath & Path.DirectorySeparatorChar & strStyleSheet, True)
                End If
            End If
        End If

        Return strStyleSheet
    End Function

#End Region

    ''' <summary>
    ''' lParam carries a process ID. The search stops at the first window owned by that process.
    ''' </summary>
    Private Function EnumWindowsCallBack(ByVal HWND As Integer, ByVal lParam As Integer) As Integer
        Dim KeepEnumSearchingValue As Integer
        Dim Process_hWnd As Integer

        user32.GetWindowThreadProcessId(HWND, Process_hWnd)

        If lParam = Process_hWnd Then
            'function GetWindowThreadProcessID returns the ID of the window
            ' and the process started by Shell
            'found the Window handle of WndHdl
            Found_hWnd = HWND
            'return False to stop the search
            KeepEnumSearchingValue = False
        Else
            KeepEnumSearchingValue = True
            ' returning True continues the search
        End If

        EnumWindowsCallBack = KeepEnumSearchingValue

    End Function

    ''' <summary>
    ''' This walks the desktop's top-level windows in Z order and returns the first one owned by
    ''' ProcessID, which may be hidden. It returns 0 when none matches.
    ''' </summary>
    Public Function GetHwnd(ByVal ProcessID As Integer) As Integer
        Dim MainHwnd As Integer
        Dim ChildHwnd As Integer
        Dim Process_hWnd As Integer

        'the the desktop window handle
        MainHwnd = user32.GetDesktopWindow()

        'get the first child window of the desktop window
        ChildHwnd = user32.GetWindow(MainHwnd, GW_CHILD)

        'loop from the child window to the last child window
        Do Until ChildHwnd = 0
            'get the process ID this window belongs to
            user32.GetWindowThreadProcessId(ChildHwnd, Process_hWnd)

            'if we are looking for this processid then exit the loop
            If Process_hWnd = ProcessID Then Exit Do
            ChildHwnd = user32.GetWindow(ChildHwnd, GW_HWNDNEXT)
        Loop
        'return the window handle or 0 on failure
        GetHwnd = ChildHwnd
    End Function

    Public Sub SplitItems(ByRef strIndex As String, ByRef astrSplitItems() As String)

        ' Get items into an array so we can parse them out
        ' It was most interesting to try and do this with a single call to Split
        '  or with a single recursive call to Split
        ' Unfortunately this one and Split all pick out the extra spaces.

        If strIndex.Length >= 2 Then
            ' If the second character is a space, the string is split on spaces. Otherwise each
            ' character becomes its own item, so both "1 2 3" and "123" give {"1","2","3"}.
            If strIndex.Substring(1, Math.Min(1, strIndex.Length - 1)) = " " Then
                astrSplitItems = strIndex.Split(CChar(" "))
            Else
                For intSplit As Integer = 1 To strIndex.Length
                    ReDim Preserve astrSplitItems(intSplit - 1)
                    astrSplitItems(intSplit - 1) = strIndex.Substring(intSplit - 1, Math.Min(1, strIndex.Length - (intSplit - 1)))
                Next
            End If
        Else
            ' Strings shorter than two characters give one item, and empty input gives {""}.
            astrSplitItems = strIndex.Split(CChar(" "))
        End If

    End Sub

End Module
