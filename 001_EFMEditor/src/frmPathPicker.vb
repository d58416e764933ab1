' Lets the user pick a flow pathname and a stage pathname from a DSS file, then writes the choice
' back into an XML element. A timer runs a small state machine, one step per tick: open the file
' and write its catalog to a temp file, parse that catalog into a DataTable of pathname parts,
' choose a row filter, then build a tree grouped by the E, A, B, C and F parts. Selecting a leaf
' rebuilds its pathname from the node tags, finds its date range from the D parts, and fills the
' flow or stage label. CheckConcurrentDates then works out the overlapping period. OK checks the
' choice and copies parts, dates and the rating-curve flag into the DSSInfo element, which must be
' set before the form loads.
Option Strict Off
Option Explicit On

Imports EFMEngine
Imports Helpers.Utils
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmPathPicker
	Inherits System.Windows.Forms.Form
	
	Private visualControls() As String = New String(){"components", "ToolTipMain", "chkRatingCurve", "lblStatus", "fraStatus", "tmrCatalog", "optStage", "optFlow", "lblDateTo", "lblDateFrom", "_Label1_1", "_Label1_0", "lblPathnameStage", "lblPathnameFlow", "fraSelection", "tvCatalog", "imlIcons", "cmdOK", "cmdCancel", "cmdRefresh", "cmdSelect", "Label1"}
	
	''' <summary>
	''' Pass True only when the Handles clauses are not wiring these events; with them in place,
	''' AddHandler would make Load, Resize and Closed run twice.
	''' </summary>
	Public Sub ReLoadForm(ByVal addEvents As Boolean)
		InitializeLabel1()
		Form_Initialize()
		If addEvents Then
			AddHandler Load, AddressOf frmPathPicker_Load
			AddHandler Resize, AddressOf frmPathPicker_Resize
			AddHandler Closed, AddressOf frmPathPicker_Closed
		End If
	End Sub
	
	''' <summary>
	''' Builds the Label1 control array from the two designer labels so that Label1(0) and Label1(1)
	''' index them.
	''' </summary>
	Public Sub InitializeLabel1()
		ReDim Label1(1)
		Me.Label1(1) = _Label1_1
		Me.Label1(0) = _Label1_0
	End Sub
	
	''' <summary>
	''' Control that SetFocusElsewhere focuses once the posted BeginInvoke call runs.
	''' </summary>
	Private myControl As Control
	
	Private mDatTable As DataTable
	Private mHecDssFile As HecDssFile
	''' <summary>
	''' Error number raised when the DSS file cannot be opened; the timer's error handler shows it
	''' in hex.
	''' </summary>
	Private Const clngDssError As Integer = 7101
	''' <summary>
	''' Comma-separated part letters, used both as the DataTable sort order and as the tree level
	''' order.
	''' </summary>
	Private mstrGroupOrder As String = ""
	Private mstrFilter As String = ""
	Private mstrDSSfilename As String = ""
	''' <summary>
	''' When True, the tree shows only rows whose E part is 1DAY, and OK skips its warning about
	''' other E parts.
	''' </summary>
	Public ShowJustDaily As Boolean
	Private mDssInfo As Xml.XmlElement
	
	''' <summary>
	''' Timer step: 0 is idle or start, 1 to 4 are catalog steps, and any other value, such as the
	''' 99 set by Cancel or an error, ends the load on the next tick.
	''' </summary>
	Private mlngState As Integer
	
	Private mstrPrimVariable As String = ""
	
	''' <summary>
	''' A date equal to CDate(Nothing) means that series has not been selected in this session.
	''' </summary>
	Private datFirstFlow As Date
	Private datLastFlow As Date
	Private datFirstStage As Date
	Private datLastStage As Date
	
	Dim isInitializingComponent As Boolean
#Region "Upgrade Support "
	Private Shared m_vb6FormDefInstance As frmPathPicker
	Private Shared m_InitializingDefInstance As Boolean
	''' <summary>
	''' Lazily creates the shared instance, and creates it again once disposed; the flag tells the
	''' constructor that this call is making it.
	''' </summary>
	Public Shared Property DefInstance() As frmPathPicker
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmPathPicker
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmPathPicker)
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region 
	
	Public Sub New()
		MyBase.New()
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				Try
					'For the start-up form, the first instance created is the default instance.
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
		' Resize skips its layout work while this flag is set, because it can fire before the
		' designer has created all the controls.
		isInitializingComponent = True
		InitializeComponent()
		isInitializingComponent = False
		ReLoadForm(False)
	End Sub
	
	Public WriteOnly Property DSSInfo() As Xml.XmlElement
		Set(ByVal Value As Xml.XmlElement)
            mDssInfo = Value
		End Set
	End Property
	
	Public WriteOnly Property DSSFileName() As String
		Set(ByVal Value As String)
			mstrDSSfilename = Value
		End Set
	End Property
	
	''' <summary>
	''' The C part of the flow selection up to its first hyphen, lowercased; "FLOW-REG" gives
	''' "flow".
	''' </summary>
	Public ReadOnly Property AnalysisVariable() As String
		Get
            AnalysisVariable = mstrPrimVariable.ToLower()
		End Get
	End Property
    ''' <summary>
    ''' Refresh repaints at once, so status text shows up even while a long step is still blocking
    ''' the UI thread.
    ''' </summary>
    Private WriteOnly Property Mess() As String
        Set(ByVal Value As String)
            lblStatus.Text = Value
            Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Substate 0 writes the catalog to a temp file and substate 1 parses it; the tick states call
    ''' them in that order.
    ''' </summary>
    Private Sub RefreshCatalog(ByVal substate As Integer)
        ' Static so that the name made in substate 0 is still there on the later call for substate
        ' 1.
        Static strCatFile As String = ""
        If mstrDSSfilename = "" Then Exit Sub
        Select Case substate
            Case 0
                Mess = "Cataloging..."
                strCatFile = System.IO.Path.GetTempFileName & ".dsc"
                ' Using disposes the HecDssFile made in tick state 0 when this block ends, so the
                ' tick states create it anew each run.
                Using mHecDssFile
                    ' A True result from ZOPEN is treated as failure; the raised error lands in
                    ' the tick handler's ErrHandler.
                    If mHecDssFile.ZOPEN(mstrDSSfilename) Then
                        Err.Raise(clngDssError, , "Unable to open DSS file " & mstrDSSfilename)
                    End If
                    mHecDssFile.MakeCat(strCatFile)
                    mHecDssFile.ZCLOSE()
                End Using
            Case Else
                Mess = "Grouping..."
                Try
                    CatalogAsDataTable(strCatFile)
                Finally
                    ' The catalog goes, and so does the empty file GetTempFileName made under its
                    ' name without ".dsc".
                    System.IO.File.Delete(strCatFile)
                    System.IO.File.Delete(System.IO.Path.ChangeExtension(strCatFile, Nothing))
                End Try
                If mDatTable.Rows.Count = 0 Then Mess = "Catalog is empty"
        End Select
    End Sub
    ''' <summary>
    ''' Only chooses the row filter; the sorting itself happens in the Select call in
    ''' FillTreeViewFromDataTable, using mstrGroupOrder.
    ''' </summary>
    Private Sub SortAndGroupDataTable()
        Mess = "Clearing tree..."
        tvCatalog.Nodes.Clear()
        Mess = "Sorting " & mDatTable.Rows.Count & " pathnames..."
        With mDatTable
            If ShowJustDaily Then
                mstrFilter = "E='1DAY'"
            Else
                mstrFilter = String.Empty
            End If
        End With
    End Sub

    ''' <summary>
    ''' Rows come back sorted by the group order, so a new node is only needed at the first level
    ''' whose value differs from the previous row. D is not in the order, so rows that differ only
    ''' in D share one leaf.
    ''' </summary>
    Private Sub FillTreeViewFromDataTable()
        Dim i1 As Integer
        Dim i2 As Integer
        Dim tnLevelNodes(6) As TreeNode
        Dim sngPercentPerChild As Single
        Dim sngPercentComplete As Single
        Dim int10PercComplete As Integer
        Dim intLast10PercComplete As Integer
        Dim strPathpartLetter As String
        Dim strPathPartValue(5) As String

        strPathpartLetter = ""
        ' "E,A,B,C,F" becomes "EABCF"; position i gives the part letter for tree level i.
        Dim strGroupOrder = mstrGroupOrder.Replace(",", "")
        ' "@" acts as a value no row holds, so the first row creates a node at every level.
        For i1 = 1 To 5
            strPathPartValue(i1 - 1) = "@"
        Next i1
        ' The root node is the file name and has no Tag; cmdSelect_Click relies on it as the last
        ' step of its walk up the tree.
        tnLevelNodes(0) = tvCatalog.Nodes.Add(System.IO.Path.GetFileName(mstrDSSfilename))
        tnLevelNodes(0).Name = tnLevelNodes(0).Text
        tnLevelNodes(0).ImageKey = "FILE"
        tnLevelNodes(0).SelectedImageKey = "FILE"
        If mDatTable.Rows.Count = 0 Then
            Exit Sub
        End If
        Mess = "Setting up tree..."
        With mDatTable
            ' With 200 rows each row adds 0.5, so the status text changes after rows 20, 40 and so
            ' on, when the tens digit of the percentage changes.
            sngPercentPerChild = 100 / .Rows.Count
            ' tnLevelParents(i) is the newest node at level i, so it is the parent for level i+1.
            Dim tnLevelParents(strGroupOrder.Length) As TreeNode
            tnLevelParents(0) = tnLevelNodes(0)
            Dim drow As Data.DataRow
            For Each drow In .Select(mstrFilter, mstrGroupOrder)
                For i1 = 1 To strGroupOrder.Length
                    strPathpartLetter = strGroupOrder.Substring(i1 - 1, Math.Min(1, strGroupOrder.Length - (i1 - 1)))
                    ' A change at one level resets every deeper level to "@", so their nodes are
                    ' created again under the new parent even if their values repeat.
                    If strPathPartValue(i1 - 1) <> drow(strPathpartLetter).ToString Then
                        strPathPartValue(i1 - 1) = drow(strPathpartLetter).ToString
                        tnLevelNodes(i1) = tnLevelParents(i1 - 1).Nodes.Add("", strPathPartValue(i1 - 1))
                        tnLevelParents(i1) = tnLevelNodes(i1)
                        tnLevelNodes(i1).Name = tnLevelNodes(i1).Text
                        tnLevelNodes(i1).Tag = strPathpartLetter
                        tnLevelNodes(i1).ImageKey = strPathpartLetter
                        tnLevelNodes(i1).SelectedImageKey = strPathpartLetter
                        For i2 = i1 + 1 To strGroupOrder.Length
                            strPathPartValue(i2 - 1) = "@"
                        Next i2
                    End If
                Next i1
                sngPercentComplete = sngPercentComplete + sngPercentPerChild
                int10PercComplete = sngPercentComplete \ 10
                If int10PercComplete <> intLast10PercComplete Then
                    Mess = "Setting up tree..." & sngPercentComplete & "%"
                    intLast10PercComplete = int10PercComplete
                End If
            Next
            If Not tnLevelNodes(0).FirstNode Is Nothing Then tnLevelNodes(0).FirstNode.EnsureVisible()
            Mess = "Done"
        End With ' mDatTable.
    End Sub
    ''' <summary>
    ''' Fills mDatTable with one row per catalog line, holding the record number, the tag and the
    ''' six pathname parts A to F.
    ''' </summary>
    Public Sub CatalogAsDataTable(ByVal strCatFileName As String)
        Dim strName As String = "CatAsDataSet"
        Try
            Dim dtsCatalog As New DataSet("DSSCatalog")
            Dim strPathname As String = ""
            Dim i As Short
            Dim strTag As String = ""

            i = 80
            mDatTable = dtsCatalog.Tables.Add("PathNames")
            With mDatTable.Columns
                .Add("RecNum", Type.GetType("System.Int32"))
                .Add("Tag", Type.GetType("System.String"))
                .Add("A", Type.GetType("System.String"))
                .Add("B", Type.GetType("System.String"))
                .Add("C", Type.GetType("System.String"))
                .Add("D", Type.GetType("System.String"))
                .Add("E", Type.GetType("System.String"))
                .Add("F", Type.GetType("System.String"))
            End With ' mDatTable.Columns
            Dim pnLine As clsDom2Dss.typPathname = clsDom2Dss.typPathname.CreateInstance
            Dim sr As IO.TextReader
            Dim vntParts() As String
            Dim lngRecNum As Integer
            Dim drnThis As DataRow
            Try
                sr = New IO.StreamReader(strCatFileName)
                ' Skip ten lines at top of file.
                If sr.Peek <> -1 Then
                    For i = 1 To 10
                        sr.ReadLine()
                    Next i
                End If
                While sr.Peek <> -1
                    ' A line such as "      12 T3 /BASIN/SITE/FLOW/01JAN2000/1DAY/OBS/" splits
                    ' into eight pieces; pieces 1 to 6 are A to F.
                    vntParts = Split(sr.ReadLine, "/")
                    strTag = Trim(Mid(vntParts(0), 8))
                    ' The first eight characters before the first slash are the record number, and
                    ' the text after them is the tag.
                    lngRecNum = CLng(vntParts(0).Substring(0, 8).Trim)
                    pnLine.A = vntParts(1)
                    pnLine.B = vntParts(2)
                    pnLine.C = vntParts(3)
                    pnLine.D = vntParts(4)
                    pnLine.E = vntParts(5)
                    pnLine.F = vntParts(6)

                    drnThis = mDatTable.NewRow
                    drnThis("RecNum") = lngRecNum
                    drnThis("Tag") = Trim(strTag)
                    drnThis("A") = pnLine.A
                    drnThis("B") = pnLine.B
                    drnThis("C") = pnLine.C
                    drnThis("D") = pnLine.D
                    drnThis("E") = pnLine.E
                    drnThis("F") = pnLine.F
                    mDatTable.Rows.Add(drnThis)
                End While
                sr.Close()
            Catch ex As Exception
                If sr IsNot Nothing Then sr.Close()
                ' Any read or parse failure, such as a line with fewer than seven slash pieces,
                ' surfaces as this generic exception after the reader is closed.
                Throw New Exception("Error vbObjectError + DSSErrors.dssCatalogIssue  in " & strName)
            End Try
        Catch exc As Exception
            Throw exc
        End Try
    End Sub
	''' <summary>
	''' Checks that both pathnames are set and overlap, warns about a non-daily E part, then writes
	''' the selection into mDssInfo and closes.
	''' </summary>
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Dim strMessage As String = ""
		Dim rtnVal As System.Windows.Forms.DialogResult
		
		' "/////1DAY//" is the label text Load builds when the stored parts are empty, so it marks
		' a pathname not yet picked.
		If lblPathnameFlow.Text = "/////1DAY//" Or lblPathnameStage.Text = "/////1DAY//" Then
			MessageBox.Show("Two pathnames must be selected.  Click OK to continue.", Application.ProductName, MessageBoxButtons.OK)
		ElseIf Not CheckConcurrentDates Then 
			strMessage = "There are no concurrent data.  An EFM Flow Regime requires two time series"
			strMessage = strMessage & " with some overlapping data.  Please revise your selections."
			MessageBox.Show(strMessage, "Warning, No Concurrent Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
		Else
			' Splitting "/A/B/C/D/E/F/" gives an empty first and last piece, so indexes 1 to 6 are
			' parts A to F.
			Dim FlowParts(), StageParts() As String
            FlowParts = Me.lblPathnameFlow.Text.Split("/"c)
            StageParts = Me.lblPathnameStage.Text.Split("/"c)

			If (Not ShowJustDaily) And (Not (FlowParts(5).ToUpper() = "1DAY")) Then
				rtnVal = MessageBox.Show("Warning: you selected an E part other than 1DAY.", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
				If rtnVal = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
			End If
			' The D part is not stored; the period is taken from the date labels that
			' CheckConcurrentDates just set.
			If (Not mDssInfo Is Nothing) Then
				With mDssInfo
                    .SetAttribute("ApartFlow", FlowParts(1))
                    .SetAttribute("ApartStage", StageParts(1))
                    .SetAttribute("BpartFlow", FlowParts(2))
                    .SetAttribute("BpartStage", StageParts(2))
                    .SetAttribute("FpartFlow", FlowParts(6))
                    .SetAttribute("FpartStage", StageParts(6))

                    .SetAttribute("starting", Me.lblDateFrom.Text)
                    .SetAttribute("ending", Me.lblDateTo.Text)

                    .SetAttribute("CpartFlow", FlowParts(3))
                    .SetAttribute("CpartStage", StageParts(3))
                    ' Stored as "true" or "false", which Boolean.TryParse in Load reads back.
                    .SetAttribute("RatingCurve", IIf(chkRatingCurve.CheckState <> CheckState.Unchecked, "true", "false").ToLower)
                End With ' mDssInfo
            End If
			Close()
		End If
		
	End Sub
	
	''' <summary>
	''' Restarts the state machine; mlngState is back at 0 after a finished run.
	''' </summary>
	Private Sub cmdRefresh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRefresh.Click
		tmrCatalog.Enabled = True
	End Sub
	
	''' <summary>
	''' Rebuilds the full pathname of the selected leaf, gets its date range, and assigns it to the
	''' flow or stage slot chosen by the option buttons.
	''' </summary>
	Private Sub cmdSelect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelect.Click
		Dim cllPathname As EFMEngine.SortedDictionary
		Dim datFirst, datLast As Date
		Dim strStage As String = ""
		Dim i As Integer
		Dim tn As TreeNode
		Dim vntPartLetters() As Object = New Object() {"A", "B", "C", "D", "E", "F"}
		Dim strPathparts(5) As String
		Dim strPartLetter As String
		Dim msgResponse As System.Windows.Forms.DialogResult
		
		cllPathname = New SortedDictionary
		tn = tvCatalog.SelectedNode
		If tn Is Nothing Then Exit Sub
		' Only leaves name a whole pathname; group nodes are ignored.
		If tn.GetNodeCount(False) <> 0 Then Exit Sub
		' Keys are the node tags (E, A, B, C, F) plus "" for the root, each mapped to its node
		' text.
		Do
			If String.IsNullOrEmpty(CStr(tn.Tag)) Then tn.Tag = ""
			cllPathname.Add(tn.Tag, tn.Text)
			tn = tn.Parent
		Loop While Not tn Is Nothing
        ' Five group levels plus the root give six entries; a changed mstrGroupOrder would make
        ' every selection stop here.
        If cllPathname.Count <> 6 Then Exit Sub
		With cllPathname
            ' The leaf stands for all D blocks of the series, so the rebuilt pathname leaves D
            ' empty.
            cllPathname("D") = ""
			i = 0
			For Each strPartLetter In vntPartLetters
                strPathparts(i) = CStr(cllPathname(strPartLetter))
				i = i + 1
			Next strPartLetter
		End With ' cllPathname.
        ' datFirst and datLast are local and still unset here, so this gives the range of this
        ' series only.
        Call SetMinMaxDatesFromDataTable(cllPathname, datFirst, datLast)
		If optFlow.Checked Then
			datFirstFlow = datFirst
			datLastFlow = datLast
			lblPathnameFlow.Text = "/" & String.Join("/", strPathparts) & "/"
            ' Index 3 of the split label is the C part; "FLOW-INST" gives "FLOW".
            mstrPrimVariable = lblPathnameFlow.Text.Split("/"c)(3)
            mstrPrimVariable = mstrPrimVariable.Split("-"c)(0)
			lblPathnameFlow.Visible = True
            If mstrPrimVariable = "FLOW" Then
                optFlow.Text = "&Flow"
                ' With a flow pick and no rating curve, it looks for the same pathname with STAGE
                ' in place of FLOW in its C part and offers it as the stage series.
                If chkRatingCurve.CheckState <> CheckState.Checked Then
                    strPathparts(2) = strPathparts(2).Replace(mstrPrimVariable, "STAGE")
					cllPathname("C") = strPathparts(2)
                    ' Reuses the dictionary with the new C value, so the existence check and date
                    ' lookup below both use the stage pathname.
                    If PathnameExists(cllPathname) Then
                        optStage.Checked = True
                        CenterMessageBox(Me.Handle.ToInt32)
                        msgResponse = MessageBox.Show("There is a corresponding stage pathname.  Use it?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
                        If msgResponse = System.Windows.Forms.DialogResult.Yes Then
                            lblPathnameStage.Text = "/" & String.Join("/", strPathparts) & "/"
                            optFlow.Checked = True
                            optStage.Text = "&Stage"
                            ' SetMinMaxDatesFromDataTable only widens the dates it is given, so
                            ' they are reset before the stage lookup.
                            datFirst = Nothing : datLast = Nothing
                            Call SetMinMaxDatesFromDataTable(cllPathname, datFirst, datLast)
                            datFirstStage = datFirst
                            datLastStage = datLast
                            cmdOK.Focus()
                        Else
                            optStage.Checked = True
                            cmdSelect.Focus()
                        End If
                    Else
                        optStage.Checked = True
                        cmdSelect.Focus()
                    End If
                Else
                    optStage.Checked = True
                    cmdSelect.Focus()
                End If
            Else
                optFlow.Text = "&Data1"
                optStage.Checked = True
                cmdSelect.Focus()
            End If
		ElseIf optStage.Checked Then 
			datFirstStage = datFirst
			datLastStage = datLast
			lblPathnameStage.Text = "/" & String.Join("/", strPathparts) & "/"
            ' As for flow, the C part up to the first hyphen decides whether the option is
            ' labelled Stage or Data2.
            strStage = lblPathnameStage.Text.Split("/"c)(3)
            strStage = strStage.Split("-"c)(0)
			
			If strStage = "STAGE" Then
				optStage.Text = "&Stage"
            Else ' ok, but now the stage pathname isn't a stage?
                optStage.Text = "&Data2"
            End If
            optFlow.Checked = True
            cmdOK.Focus()
		End If
		' Run for its side effect of refreshing the date labels with the overlap of both picks.
		Call CheckConcurrentDates()
	End Sub
	
	''' <summary>
	''' While a load is running, Cancel only sends the state machine to its end step at the next
	''' tick; the current step still finishes.
	''' </summary>
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		If (mlngState > 0) Then
			
			Mess = "Cancelled"
			mlngState = 99
		Else
			Me.Close()
		End If
		
	End Sub
	
	Private Sub Form_Initialize()
		mstrGroupOrder = "E,A,B,C,F"
	End Sub
	
	''' <summary>
	''' Reads the stored selection from mDssInfo, which must be set before now or the With block
	''' throws, then starts the catalog timer.
	''' </summary>
	Private Sub frmPathPicker_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
        Dim vPathname(5) As String
        Dim vStage(5) As String
        Dim vntRatingCurve As Object
		
		Me.Icon = frmMain.DefInstance.Icon
        mlngState = 0
        tmrCatalog.Enabled = True
        datFirstFlow = CDate(Nothing)
        datLastFlow = CDate(Nothing)
        datFirstStage = CDate(Nothing)
        datLastStage = CDate(Nothing)
        With mDssInfo
            vPathname.SetValue("" & .GetAttribute("ApartFlow"), 0)
            vStage(0) = "" & .GetAttribute("ApartStage")
            vPathname.SetValue("" & .GetAttribute("BpartFlow"), 1)
            vStage(1) = "" & .GetAttribute("BpartStage")
            vPathname.SetValue("" & .GetAttribute("CpartFlow"), 2)
            vStage(2) = "" & .GetAttribute("CpartStage")
            vPathname.SetValue("", 3)
            vStage(3) = ""
            ' The default E part is 1DAY for both labels; D is always empty.
            vPathname.SetValue("1DAY", 4)
            vStage(4) = "1DAY"
            vPathname.SetValue("" & .GetAttribute("FpartFlow"), 5)
            vStage(5) = "" & .GetAttribute("FpartStage")
            lblPathnameFlow.Text = ("/" & String.Join("/", vPathname) & "/").ToUpper
            lblPathnameStage.Text = ("/" & String.Join("/", vStage) & "/").ToUpper
            lblDateFrom.Text = "" & .GetAttribute("starting")
            lblDateTo.Text = "" & .GetAttribute("ending")

            ' GetAttribute returns "" for a missing attribute, which becomes 0 and so leaves the
            ' box unchecked.
            vntRatingCurve = .GetAttribute("RatingCurve")
            If Len(CStr(vntRatingCurve)) = 0 Then vntRatingCurve = 0

            Dim bolChecked As Boolean = False
            If Convert.IsDBNull(vntRatingCurve) Then
                bolChecked = True
            ElseIf TypeOf vntRatingCurve Is String Then
                Boolean.TryParse(vntRatingCurve, bolChecked)
            Else
                bolChecked = CInt(vntRatingCurve) <> 0
            End If
            chkRatingCurve.CheckState = IIf(bolChecked, CheckState.Checked, CheckState.Unchecked)
            ' With a rating curve only one series is needed, so the stage label loses its default
            ' E part.
            If CheckState.Unchecked <> chkRatingCurve.CheckState Then
                vStage(4) = ""
                lblPathnameStage.Text = ("/" & String.Join("/", vStage) & "/").ToUpper
            End If
        End With ' mDssInfo
        Mess = 0
        lblStatus.SendToBack()
        tvCatalog.BringToFront()
        optFlow.Checked = True
        optStage.Checked = False
        optFlow.Text = "&Flow"
        optStage.Text = "&Stage"
        ' A stored C part that does not start with FLOW or STAGE relabels the option as Data1 or
        ' Data2, matching what cmdSelect_Click does.
        If Not Convert.IsDBNull(mDssInfo.GetAttribute("CpartFlow")) AndAlso Not mDssInfo.GetAttribute("CpartFlow").StartsWith("FLOW") Then optFlow.Text = "&Data1"
        If Not Convert.IsDBNull(mDssInfo.GetAttribute("CpartStage")) AndAlso Not mDssInfo.GetAttribute("CpartStage").StartsWith("STAGE") Then optStage.Text = "&Data2"
        cmdSelect.Enabled = False
        ' Runs the layout once now that the controls are in place.
        Call frmPathPicker_Resize(Nothing, Nothing)
    End Sub

    Private Sub frmPathPicker_Resize(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        If isInitializingComponent Then Return

        fraSelection.Top = Me.ClientRectangle.Height - fraSelection.Height
        ' Sizes are worked out in twips and turned back into pixels; Max keeps each size from
        ' going below its floor.
        tvCatalog.Height = VB6.TwipsToPixelsY(Max(CInt(VB6.PixelsToTwipsY(Me.ClientRectangle.Height) - VB6.PixelsToTwipsY(fraSelection.Height) - 100), 0))
        tvCatalog.Width = VB6.TwipsToPixelsX(Max(CInt(VB6.PixelsToTwipsX(Me.ClientRectangle.Width) - 1000 - VB6.PixelsToTwipsX(cmdOK.Width)), 0))

        MoveButton(cmdOK)
        MoveButton(cmdCancel)
        MoveButton(cmdSelect)
        MoveButton(cmdRefresh)

        chkRatingCurve.Left = tvCatalog.Width + VB6.TwipsToPixelsX(170)

        fraStatus.Left = (tvCatalog.Width - fraStatus.Width) / 2
        fraStatus.Width = VB6.TwipsToPixelsX(Max(CInt(VB6.PixelsToTwipsX(Me.ClientRectangle.Width) - VB6.PixelsToTwipsX(tvCatalog.Width) - 200), 0))
        lblStatus.Width = fraStatus.Width - VB6.TwipsToPixelsX(150)

        fraSelection.Width = VB6.TwipsToPixelsX(Max(CInt(VB6.PixelsToTwipsX(Me.ClientRectangle.Width) - 100), 200))
        lblPathnameFlow.Width = VB6.TwipsToPixelsX(Max(CInt(VB6.PixelsToTwipsX(fraSelection.Width) - VB6.PixelsToTwipsX(lblPathnameFlow.Left) - 200), 0))
        lblPathnameStage.Width = VB6.TwipsToPixelsX(Max(CInt(VB6.PixelsToTwipsX(fraSelection.Width) - VB6.PixelsToTwipsX(lblPathnameStage.Left) - 200), 0))
    End Sub

    ''' <summary>
    ''' Returns the larger of a and b, or b when they are equal.
    ''' </summary>
    Private Function Max( _
        ByRef a As Integer, _
        ByRef b As Integer) As Integer

        If a > b Then
            Max = a
        Else
            Max = b
        End If

    End Function

    ''' <summary>
    ''' Places each button column 500 twips to the right of the tree.
    ''' </summary>
    Private Sub MoveButton(ByRef cmd As Button)
        cmd.Left = tvCatalog.Width + VB6.TwipsToPixelsX(500)
    End Sub

    Private Sub frmPathPicker_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        mDatTable = Nothing
        mHecDssFile = Nothing

    End Sub

    ''' <summary>
    ''' One step per tick, so window messages and repaints are handled between the slow catalog
    ''' steps.
    ''' </summary>
    Private Sub tmrCatalog_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrCatalog.Tick

        On Error GoTo ErrHandler

        Select Case mlngState
            Case 0
                tvCatalog.Visible = False
                Mess = ""
                mHecDssFile = Nothing
                mHecDssFile = New HecDssFile
                cmdOK.Enabled = False
                cmdRefresh.Enabled = False
                cmdSelect.Enabled = False
                SetNextState()
            Case 1
                RefreshCatalog(0)
                SetNextState()
            Case 2
                RefreshCatalog(1)
                SetNextState()
            Case 3
                SortAndGroupDataTable()
                SetNextState()
            Case 4
                FillTreeViewFromDataTable()
                SetNextState()
            ' Ends the run, resets to state 0 so Refresh can start again, and turns the buttons
            ' back on.
            Case Else
                tvCatalog.Visible = True
                tmrCatalog.Enabled = False
                mlngState = 0
                mHecDssFile = Nothing
                cmdOK.Enabled = True
                cmdRefresh.Enabled = True
        End Select
        Exit Sub
' Shows the state and error number, then sets state 99 so the next tick runs the end step and
' turns the buttons back on.
ErrHandler:
        lblStatus.Text = "State " & mlngState & ", error code " & Err.Number.ToString("X") & System.Environment.NewLine & Err.Description
        mlngState = 99
    End Sub
	
	
	Private Sub SetNextState()
		mlngState = mlngState + 1
	End Sub
	
	''' <summary>
	''' A double-click on a leaf acts like the Select button.
	''' </summary>
	Private Sub tvCatalog_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tvCatalog.DoubleClick
		
		Dim vPathname As TreeNode
		
		vPathname = tvCatalog.SelectedNode
		If vPathname Is Nothing Then Exit Sub
        If vPathname.GetNodeCount(False) = 0 Then
            Call cmdSelect_Click(cmdSelect, New System.EventArgs())
		End If
		
	End Sub
	
	''' <summary>
	''' Expanding a node with a single child expands that child too; because that raises this event
	''' again, chains of single children open all the way down.
	''' </summary>
	Private Sub tvCatalog_AfterExpand(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeViewEventArgs) Handles tvCatalog.AfterExpand
		Dim Node As TreeNode = eventArgs.Node
		
        If Node.GetNodeCount(False) = 1 Then Node.FirstNode.Expand()
		
	End Sub
	
	''' <summary>
	''' Select is enabled only for leaves; focus is moved by a posted call so it runs after the tree
	''' has finished handling the selection.
	''' </summary>
	Private Sub tvCatalog_AfterSelect(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeViewEventArgs) Handles tvCatalog.AfterSelect
		Dim Node As TreeNode = eventArgs.Node
        cmdSelect.Enabled = (Node.GetNodeCount(False) = 0)
        If cmdSelect.Enabled Then
            myControl = cmdSelect
            Me.BeginInvoke(New AsyncDelegate(AddressOf SetFocusElsewhere))
        End If

	End Sub
	
	''' <summary>
	''' Reads a D part such as "15MAR1998": the two leading digits, held in intMonth, become the
	''' day, so the built string is "MAR 15, 1998". A short or unparsable value gives the default
	''' date.
	''' </summary>
	Private Function ParseDate(ByVal str As String) As Date
        Dim intMonth, intYear As Integer
		Dim strMonth As String = ""
		Dim dummyDate As Object
		
		ParseDate = Nothing
		On Error GoTo ErrHandler
		
		If str.Length() >= 7 Then
			strMonth = str.Substring(2, Math.Min(3, str.Length() - 2))
			intMonth = CInt(str.Substring(0, Math.Min(2, str.Length)))
			intYear = CInt(str.Substring(5))
			dummyDate = strMonth & " " & intMonth & ", " & intYear
			If IsDate(dummyDate) Then
				ParseDate = CDate(dummyDate)
			End If
		End If
		
		Exit Function
ErrHandler: 
		ParseDate = Nothing
		
	End Function
	
	''' <summary>
	''' Matches on A, B, C, E and F only, since D holds the block date.
	''' </summary>
	Private Function PathnameExists(ByRef dictPathname As IDictionary) As Boolean
		Dim strFilter As String
		
		strFilter = "A='" & EscapeFilterValue(dictPathname("A")) & "' and B='" & EscapeFilterValue(dictPathname("B")) & "' and C='" & EscapeFilterValue(dictPathname("C")) & "' and E='" & EscapeFilterValue(dictPathname("E")) & "' and F='" & EscapeFilterValue(dictPathname("F")) & "'"
		PathnameExists = mDatTable.Select(strFilter).Length > 0
		
	End Function
	
	''' <summary>
	''' Widens datFirst and datLast by the D dates of every matching row, then hands the file name,
	''' pathname and both dates to GetTrueStartEndTimes. Callers must pass unset dates to get the
	''' range of one series.
	''' </summary>
	Private Sub SetMinMaxDatesFromDataTable(ByRef dictPathname As IDictionary, ByRef datFirst As Date, ByRef datLast As Date)
		Dim datDate As Date
		Dim rowsFound() As Data.DataRow
		Dim filter As String
		
		filter = "A='" & EscapeFilterValue(dictPathname("A")) & "' and B='" & EscapeFilterValue(dictPathname("B")) & "' and C='" & EscapeFilterValue(dictPathname("C")) & "' and E='" & EscapeFilterValue(dictPathname("E")) & "' and F='" & EscapeFilterValue(dictPathname("F")) & "'"
		rowsFound = mDatTable.Select(filter)
		' With no matching rows the date labels are cleared and the dates are left as they were.
		If rowsFound.Length = 0 Then
			lblDateFrom.Text = ""
			lblDateTo.Text = ""
			Exit Sub
		End If
		For Each dRow As Data.DataRow In mDatTable.Select(filter)
			datDate = ParseDate(dRow("D").ToString)
			' Rows whose D part fails to parse give the default date and are skipped.
			If datDate > CDate(Nothing) Then
				If (datDate < datFirst) Or (datFirst = CDate(Nothing)) Then
					datFirst = datDate
				End If
				If (datDate > datLast) Or (datLast = CDate(Nothing)) Then datLast = datDate
			End If
		Next dRow
		' GetTrueStartEndTimes is only called when at least one D date was parsed.
		If Not ((datFirst = CDate(Nothing)) And (datLast = CDate(Nothing))) Then
            GetTrueStartEndTimes(mstrDSSfilename, dictPathname, datFirst, datLast)
		End If
		
	End Sub
	
	''' <summary>
	''' Doubles single quotes for a DataTable filter literal: "O'Hare" becomes "O''Hare".
	''' </summary>
	Private Function EscapeFilterValue(ByVal value As Object) As String
		EscapeFilterValue = Replace(CStr(value), "'", "''")
	End Function
	
	''' <summary>
	''' Sets the date labels to the overlap of the flow and stage ranges, or to "?" when there is
	''' none, and returns whether an overlap exists.
	''' </summary>
	Private Function CheckConcurrentDates() As Boolean
		Dim datConcurrentFirstDate As Date
		Dim datConcurrentLastDate As Date
		Dim bolConcurrentDataExist As Boolean = False
		
		' With nothing picked this session, the period loaded from mDssInfo is used as the flow
		' range; label text that is not a date makes CDate throw.
		If (datFirstFlow = CDate(Nothing)) And (datFirstStage = CDate(Nothing)) Then
            datFirstFlow = CDate(lblDateFrom.Text)
            datLastFlow = CDate(lblDateTo.Text)
		End If
		' With a rating curve only one series is needed, so its own range is used, flow first.
		If chkRatingCurve.CheckState <> CheckState.Unchecked Then
			If datFirstFlow <> CDate(Nothing) Then
				datConcurrentFirstDate = datFirstFlow
				datConcurrentLastDate = datLastFlow
			ElseIf datFirstStage <> CDate(Nothing) Then 
				datConcurrentFirstDate = datFirstStage
				datConcurrentLastDate = datLastStage
			End If
		Else
			' The overlap runs from the later start to the earlier end; flow 1990 to 2000 and
			' stage 1995 to 2005 give 1995 to 2000. An unset end is ignored.
			If datFirstFlow > datFirstStage Then
				datConcurrentFirstDate = datFirstFlow
			Else
                datConcurrentFirstDate = datFirstStage
            End If
			If (datLastFlow > CDate(Nothing)) And (datLastStage > CDate(Nothing)) Then
                If datLastFlow < datLastStage Then
                    datConcurrentLastDate = datLastFlow
                Else
                    datConcurrentLastDate = datLastStage
                End If
			ElseIf datLastFlow > CDate(Nothing) Then
				datConcurrentLastDate = datLastFlow
			ElseIf datLastStage > CDate(Nothing) Then
				datConcurrentLastDate = datLastStage
			End If
		End If
		' A start after the end means the ranges do not overlap.
		If datConcurrentFirstDate > datConcurrentLastDate Then
			bolConcurrentDataExist = False
			lblDateFrom.Text = "?"
			lblDateTo.Text = "?"
		Else
            bolConcurrentDataExist = True

            lblDateFrom.Text = DateTimeHelper.ToString(datConcurrentFirstDate)
            lblDateTo.Text = DateTimeHelper.ToString(datConcurrentLastDate)
        End If
		CheckConcurrentDates = bolConcurrentDataExist
		
	End Function
    ''' <summary>
    ''' Used with BeginInvoke to post SetFocusElsewhere to the form's message queue.
    ''' </summary>
    Private Delegate Sub AsyncDelegate()

    Private Sub SetFocusElsewhere()
        myControl.Focus()
    End Sub
End Class
