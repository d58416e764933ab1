' Runs a criterion evaluation in stages, driven by a timer whose Tag holds the stage number. Stage
' 0 creates the raw output element and the collection of records. Stage 1 fills that collection
' from the model's active, valid time series records. Stage 2 evaluates each wanted criterion
' against every record, then compares each result with the reference result. Stage 3 reorders the
' XML, computes index totals, saves efmoutput.xml and efmdatasummary.xml, and raises YoImDone.
' Stage 4 sets AllOK, and the next tick closes the form. ModelData must be set before the first
' tick; callers read AllOK, ErrorMessage and the two output filenames afterwards.
Option Explicit On 

Imports EFMEngine
Imports System.Xml
Imports FlexCell.Grid
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Drawing.Printing

Partial Public Class frmCanceller

    ''' <summary>
    ''' Shared default instance. The constructor fills it, and DefInstance creates it again when it
    ''' is missing or disposed.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmCanceller
    ''' <summary>
    ''' True only while DefInstance is constructing a form, so that the constructor stores the new
    ''' form as the default instance.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
    Private fTerminateCalled_Form_Terminate As Boolean

    'local variable(s) to hold property value(s)
    'local copy
    Private mstrOutputXmlFilename As String = ""
    'local copy
    Private mstrSummaryDataXmlFilename As String = ""
    'local copy
    Private mModelData As ModelData
    'local variable(s) to hold property value(s)
    Private meltRawOutput As Xml.XmlElement
    ''' <summary>
    ''' Records to evaluate, in the order FindAndPopulateQZs added them. Each key is a fresh GUID
    ''' string and nothing here looks records up by key; the code only walks Values, in insertion
    ''' order.
    ''' </summary>
    Private mcolQZsToRun As Specialized.OrderedDictionary
    ''' <summary>
    ''' Maps each evaluated Criterion to its per-record dictionary of results. It exists only while
    ''' LoopThroughAll runs, and CalcCrit reads it to fetch an earlier criterion's result for the
    ''' same record.
    ''' </summary>
    Private mdictPriorResults As IDictionary
    'local copy
    Private mstrErrorMessage As String = ""
    'local copy
    Private mblnAllOK As Boolean
    Private mProjectName As String = ""
    Private mOutputDssFile As String = ""
    ''' <summary>
    ''' A "DataSets" element that collects one summary dump per successful evaluation. It stays
    ''' Nothing when LoopThroughAll exits early, and PostProcess then leaves it out.
    ''' </summary>
    Private mxmlDataSet As XmlElement
    Private visualControls() As String = New String() {"components", "ToolTipMain", "Command1", "ProgressBar1", _
        "tmrStateMachine", "lblLatelyDoing", "Label1"}

    Public Event StatusMessage(ByVal Message As String, ByVal Flash As Boolean)
    Public Event ComputeStatus(ByVal sngPercent As Single)
    Public Event YoImDone()

    Public Sub New()
        MyBase.New()
        ' Only the first form built becomes the default instance: either the one DefInstance is
        ' constructing, or this type when it is the assembly's entry point. Any exception from the
        ' reflection check is swallowed.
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
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Passing False adds no handlers, because the Handles clauses on frmCanceller_Load and
        ' frmCanceller_Closed already wire those events.
        ReLoadForm(False)
    End Sub

    Public Shared Property DefInstance() As frmCanceller
        Get
            ' A closed form is disposed, so the next read after closing builds a fresh form. That
            ' form is not the old one, and its ModelData must be set again.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmCanceller()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmCanceller)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' With True, Load and Closed get these handlers in addition to the ones from the Handles
    ''' clauses.
    ''' </summary>
    Public Sub ReLoadForm(ByVal addEvents As Boolean)
        If addEvents Then
            AddHandler Load, AddressOf frmCanceller_Load
            AddHandler Closed, AddressOf frmCanceller_Closed
        End If
    End Sub

    Public WriteOnly Property OutputDSSFile() As String
        Set(ByVal Value As String)
            mOutputDssFile = Value
        End Set
    End Property

    Public WriteOnly Property ProjectName() As String
        Set(ByVal Value As String)
            mProjectName = Value
        End Set
    End Property

    ''' <summary>
    ''' Becomes True only when the timer reaches stage 4. Init_Now resets it, and the error handler
    ''' never sets it.
    ''' </summary>
    Public ReadOnly Property AllOK() As Boolean
        Get
            AllOK = mblnAllOK
        End Get
    End Property

    Public WriteOnly Property ModelData() As ModelData
        Set(ByVal Value As ModelData)
            mModelData = Value
        End Set
    End Property

    Public ReadOnly Property ErrorMessage() As String
        Get
            ErrorMessage = mstrErrorMessage
        End Get
    End Property

    Public ReadOnly Property LastOutputXMLFilename() As String
        Get
            LastOutputXMLFilename = mstrOutputXmlFilename
        End Get
    End Property

    Public ReadOnly Property LastSummaryDataXMLFilename() As String
        Get
            LastSummaryDataXMLFilename = mstrSummaryDataXmlFilename
        End Get
    End Property

    ''' <summary>
    ''' Needs Initialize to have run first, because it appends to meltRawOutput and mcolQZsToRun.
    ''' QZData is indexed from 1 to TimeSeriesRecordFileCount. Each record that is both Active and
    ''' Valid gets the model's settings, is read and rated, and gets a dataset element under
    ''' datasetinfo. Records that fail either test are skipped without any output.
    ''' </summary>
    Private Sub FindAndPopulateQZs()
        Dim qzRecord As QZData
        Dim eltOutput As XmlElement
        Dim eltDatasetInfo As XmlElement
        Dim n As Integer

        lblLatelyDoing.Text = "Populating datasets"

        ' SetIndexes later finds these dataset elements through the path "datasetinfo/dataset".
        eltDatasetInfo = meltRawOutput.AppendChild(meltRawOutput.OwnerDocument.CreateElement("datasetinfo"))
        For n = 1 To mModelData.TimeSeriesRecordFileCount
            qzRecord = mModelData.QZData(n)
            If qzRecord.Active And qzRecord.Valid Then
                qzRecord.MissingDataIdentifiers = mModelData.MissingDataIdentifiers

                ' The record is added before Populate runs. If Populate raises, the record is
                ' already in the collection, and the tick error handler closes the form.
                mcolQZsToRun.Add(System.Guid.NewGuid.ToString, qzRecord)

                lblLatelyDoing.Text = "Populating " & qzRecord.TSIdentifier
                RaiseEvent StatusMessage("Reading from time series record """ & qzRecord.TSIdentifier & """", False)
                ' DoEvents repaints the label and lets a Cancel click run. The click only changes
                ' the timer Tag, so this loop still finishes all records before the state machine
                ' sees the change.
                System.Windows.Forms.Application.DoEvents()

                qzRecord.UseSI = mModelData.UseSI
                qzRecord.CheckMissing = mModelData.CheckMissing
                qzRecord.Populate(mModelData.WorkingFolder, mOutputDssFile)
                qzRecord.ComputeRatingCurve(mModelData.WorkingFolder, mOutputDssFile)

                ' ImportNode makes a deep copy of the record's element into the raw output
                ' document, because AppendChild rejects a node that belongs to another document.
                eltOutput = eltDatasetInfo.AppendChild(eltDatasetInfo.OwnerDocument.ImportNode(qzRecord.NewOutputTSElt(qzRecord.IsReference), True))

                qzRecord.SetPlotPostionOptions(mModelData.PlottingPositionMethodFF, mModelData.PlottingPositionMethodFD)
                qzRecord.SetPPGenConst()
            End If

        Next n
        lblLatelyDoing.Text = "Finished reading data"

    End Sub

    ''' <summary>
    ''' Three passes run for each criterion in CriterionNames. Pass one evaluates every record. Pass
    ''' two writes eco-health delta attributes by comparing each result with the reference result.
    ''' Pass three, only for the formats whose names end in RTS, computes eco values inside the
    ''' array dumps. Criterion order matters: CalcCrit can use only results from criteria that
    ''' appear earlier in CriterionNames and were not skipped.
    ''' </summary>
    Private Sub LoopThroughAll()

        Dim crit As Criterion
        Dim i As Integer
        Dim intPercent As Integer
        Dim criterionName As String = ""
        Dim qzResult As QZ
        Dim refQZ As QZ
        Dim targetQZData As QZData
        Dim qzDataToRun As QZData
        Dim dictResultsByTarget As IDictionary
        Dim dictOutputByTarget As IDictionary
        Dim dictArrayDumpsByTarget As IDictionary
        Dim eltResultArrayDump As Xml.XmlElement
        Dim eltOutput As Xml.XmlElement
        Dim eltRefOutput As Xml.XmlElement
        Dim eltDiagnostic As Xml.XmlElement
        Dim eltArrayDump As Xml.XmlElement
        Dim ecoresult As Criterion.enuEcoHealthDelta
        Dim xmlDoc As Xml.XmlDocument
        Dim entry As DictionaryEntry
        Dim pctResultA As Single
        Dim errstr As String = "" ' error description text if exception occurs
        Dim eltAnalysis As Xml.XmlElement    'dataanalysis element

        ' With no records, mxmlDataSet keeps the Nothing set by Init_Now, and the progress bar is
        ' never reset.
        If mcolQZsToRun.Count = 0 Then Exit Sub

        xmlDoc = New Xml.XmlDocument
        mxmlDataSet = xmlDoc.CreateElement("DataSets")
        xmlDoc = Nothing

        ProgressBar1.Value = 0
        ' One step per criterion and record. For example, 3 criteria and 4 records give a Maximum
        ' of 12. Criteria skipped at the condition below never advance the bar.
        ProgressBar1.Maximum = mModelData.CriterionNames.Count * mcolQZsToRun.Count
        RaiseEvent ComputeStatus(0)
        ' The Double quotient is rounded when stored in the Integer. For example, 100 / 3 / 4 =
        ' 8.33 becomes 8.
        intPercent = 100 / mModelData.CriterionNames.Count / mcolQZsToRun.Count
        mdictPriorResults = New SortedDictionary
        For Each entry In mModelData.CriterionNames  'loop through all the criteria
            criterionName = entry.Value
            crit = mModelData.Criterion(entry.Value)

            ' Only criteria that want a seasonal limit or either statistical query are evaluated.
            ' The others get no analysis element and no entry in mdictPriorResults.
            If crit.SeasonalLimitWanted Or crit.StatisticalQueryWanted(1) Or crit.StatisticalQueryWanted(2) Then
                dictResultsByTarget = New SortedDictionary
                dictOutputByTarget = New SortedDictionary
                dictArrayDumpsByTarget = New SortedDictionary

                'create a new criterion dataanalysis output element
                eltAnalysis = crit.OutputShellXML
                ' The shell comes from the criterion's own document, so it is imported, which is a
                ' deep copy, before it can be appended under the raw output.
                eltAnalysis = meltRawOutput.OwnerDocument.ImportNode(eltAnalysis, True) 'effectively clones eltDataAnalysis
                meltRawOutput.AppendChild(eltAnalysis)
                For Each targetQZData In mcolQZsToRun.Values()
                    lblLatelyDoing.Text = "Evaluating: " & criterionName

                    RaiseEvent StatusMessage("Evaluating: " & criterionName, False)

                    'Increase the progress bar's value by one
                    ProgressBar1.Value = ProgressBar1.Value + 1

                    System.Windows.Forms.Application.DoEvents()

                    'create a new target output tag
                    eltOutput = eltAnalysis.AppendChild(eltAnalysis.OwnerDocument.ImportNode(targetQZData.NewOutputTSElt(targetQZData.IsReference), True))

                    'set the project name to be stored in arrays format
                    targetQZData.ProjectName = mProjectName

                    'if array dumps are wanted, then set them up
                    If crit.Options(0) Then _
                        targetQZData.StartArrayDump(IsNetworkDrive(mModelData.WorkingFolder), mModelData.WorkingFolder, crit.CriterionName, frmMain.DefInstance.BackgroundImageFilename("efm_arrays_background"))

                    'calculate the criterion for the target time series, regardless if it's a reference time series
                    On Error Resume Next
                    ' Resetting to Nothing first ensures that a failing CalcCrit does not leave
                    ' the previous record's result in qzResult. Err.Description then supplies the
                    ' diagnostic text, and it is empty when no error occurred.
                    qzResult = Nothing
                    qzResult = CalcCrit(crit, targetQZData)
                    errstr = Err.Description
                    On Error GoTo 0

                    RaiseEvent StatusMessage("Writing computation arrays", False)
                    System.Windows.Forms.Application.DoEvents()

                    'if we are writing array dumps, then close them off
                    If crit.Options(0) Then
                        'store a copy of the xmldata along with the target information
                        If Not qzResult Is Nothing Then
                            ' Only successful results get a dump entry. The clone is taken before
                            ' CloseArrayDump runs, and that cloned copy is what the eco passes
                            ' below read and edit.
                            eltArrayDump = targetQZData.XMLDump.CloneNode(True) 'we need to clone the node and store away the result
                            dictArrayDumpsByTarget.Add(targetQZData, eltArrayDump)
                            targetQZData.CloseArrayDump(mModelData.WorkingFolder, crit.AnalysisCode, mModelData.ArraysFormat, mOutputDssFile)
                        End If
                    End If

                    'store the reference result
                    If targetQZData.IsReference Then refQZ = qzResult

                    ' On failure the diagnostic goes under the analysis element, not the record's
                    ' output element. On success the criterion's summary dump is copied into
                    ' mxmlDataSet and the result XML into the output element.
                    If qzResult Is Nothing Then
                        eltDiagnostic = eltAnalysis.AppendChild(eltAnalysis.OwnerDocument.CreateElement("diagnostic"))
                        eltDiagnostic.InnerText = errstr
                        eltOutput.SetAttribute("ok", "false")
                    Else
                        mxmlDataSet.AppendChild(mxmlDataSet.OwnerDocument.ImportNode(crit.GetSummaryDataDump.CloneNode(True), True))
                        'append to output tag for return
                        eltOutput.AppendChild(eltOutput.OwnerDocument.ImportNode(qzResult.AsXML, True))
                        eltOutput.SetAttribute("ok", "true")
                    End If
                    ' A failed record is stored with a Nothing result, so that the second pass and
                    ' CalcCrit find an entry for every record.
                    dictResultsByTarget.Add(targetQZData, qzResult)
                    dictOutputByTarget.Add(targetQZData, eltOutput)

                Next

                'for the eco health assessment after all the criterion have been evaluated.
                If mcolQZsToRun.Count >= 1 Then
                    For Each targetQZData In mcolQZsToRun.Values()
                        qzResult = dictResultsByTarget(targetQZData)
                        ' Needs both this record's result and the reference result. If either is
                        ' missing, the record's output element gets no delta attributes at all.
                        If Not qzResult Is Nothing And Not refQZ Is Nothing Then
                            ' If any of the four Q and Z values equals -901, the else branch
                            ' writes deltafactor 0 and deltapercent 0 and no hypothesis attribute.
                            If (qzResult.Q <> -901) And (refQZ.Q <> -901) And (qzResult.Z <> -901) And (refQZ.Z <> -901) Then

                                eltOutput = dictOutputByTarget(targetQZData)

                                If crit.Options(1) Then
                                    ' The lookup flag decides whether Freq values or Q values are
                                    ' compared, and the final argument tells EcoHealthResult which
                                    ' one it received. pctResultA is written only through this
                                    ' call and is not cleared between records.
                                    If crit.TimeSeriesSpec.mblnLookup Then
                                        ecoresult = crit.EcoHealthResult(qzResult.Freq, refQZ.Freq, targetQZData, pctResultA, True)
                                    Else
                                        ecoresult = crit.EcoHealthResult(qzResult.Q, refQZ.Q, targetQZData, pctResultA, False)
                                    End If

                                    ' deltafactor keeps the full integer of the enum, while
                                    ' hypothesis uses only its sign. For example, a value of -2
                                    ' has sign -1, which is cast back to the enum and passed to
                                    ' FactorString.
                                    eltOutput.SetAttribute("deltafactor", CStr(CInt(ecoresult)))
                                    eltOutput.SetAttribute("deltapercent", CStr(pctResultA))
                                    eltOutput.SetAttribute("hypothesis", FactorString(CType(System.Math.Sign(CInt(ecoresult)), Criterion.enuEcoHealthDelta)))

                                    'eco values calculated only if both array dumping and eco health testing are wanted
                                    If crit.Options(0) And (mModelData.ArraysFormat = QZData.enuArraysFormat.formatGARNEMEX2005Text Or mModelData.ArraysFormat = QZData.enuArraysFormat.formatGARNEMEX2005TextAndRTS) Then
                                        eltArrayDump = dictArrayDumpsByTarget(targetQZData)
                                        eltResultArrayDump = eltArrayDump.SelectSingleNode("result")
                                        eltResultArrayDump.SetAttribute("ecovalue", CStr(targetQZData.EcoValue))
                                        If Not qzResult Is Nothing Then
                                            targetQZData.PostArrayDump(mModelData.WorkingFolder, criterionName)
                                        End If
                                    End If
                                Else
                                    eltOutput.SetAttribute("hypothesis", "n/a")
                                End If
                            Else
                                eltOutput = dictOutputByTarget(targetQZData)
                                eltOutput.SetAttribute("deltafactor", CStr(0))
                                eltOutput.SetAttribute("deltapercent", CStr(0))
                            End If
                        End If

                    Next

                End If

                'if we are writing arrays then, let's go do the ecovalues in the arrays
                If crit.Options(0) And crit.Options(1) And (mModelData.ArraysFormat = QZData.enuArraysFormat.formatGARNEMEX2005TextAndRTS Or mModelData.ArraysFormat = QZData.enuArraysFormat.formatRTS) Then
                    If mcolQZsToRun.Count >= 1 Then
                        'get the reference data array
                        For Each targetQZData In mcolQZsToRun.Values()
                            If targetQZData.IsReference Then
                                eltRefOutput = dictArrayDumpsByTarget(targetQZData)
                                Exit For
                            End If
                        Next

                        For Each qzDataToRun In mcolQZsToRun.Values
                            eltArrayDump = dictArrayDumpsByTarget(qzDataToRun)
                            crit.ComputeTSEcoValue(eltArrayDump, eltRefOutput, qzDataToRun, mModelData)
                        Next
                    End If
                    ' Cleared so that the next criterion does not start with this criterion's
                    ' reference dump.
                    eltRefOutput = Nothing
                    eltArrayDump = Nothing
                End If
                ' Stored only after all passes, so a criterion cannot see its own results through
                ' CalcCrit, but any later criterion can.
                mdictPriorResults.Add(crit, dictResultsByTarget)
            End If
            i = i + 1
            ' The value wraps at Maximum. For example, a Value of 4, an intPercent of 8 and a
            ' Maximum of 12 give (4 + 8) Mod 12 = 0.
            RaiseEvent ComputeStatus((ProgressBar1.Value + intPercent) Mod ProgressBar1.Maximum)
        Next

        ' Released once every criterion is done. CalcCrit is only called inside the loop above.
        mdictPriorResults = Nothing

    End Sub

    ''' <summary>
    ''' Must run after LoopThroughAll, since Summarize moves everything from meltRawOutput and
    ''' SetIndexes reads the datasetinfo elements. Both files go into WorkingFolder, joined with a
    ''' literal backslash. YoImDone is raised here, before stage 4 sets AllOK, so a YoImDone handler
    ''' still reads AllOK as False.
    ''' </summary>
    Private Sub PostProcess()
        Dim xmldoc As Xml.XmlDocument

        'collect the summary dump together
        Dim eltResults As XmlElement
        ' Summarize returns meltRawOutput itself, so saving its OwnerDocument writes the whole
        ' document, including the background image node that Initialize inserted.
        eltResults = Summarize()

        lblLatelyDoing.Text = "Writing final results"
        RaiseEvent StatusMessage(lblLatelyDoing.Text, False)
        System.Windows.Forms.Application.DoEvents()

        ' The stylesheet is copied only for network paths and only when it is not already in the
        ' working folder.
        mstrOutputXmlFilename = mModelData.WorkingFolder & "\efmoutput.xml"
        If IsNetworkDrive(mstrOutputXmlFilename) Then
            If Not File.Exists(mModelData.WorkingFolder & Path.DirectorySeparatorChar & "EFMstats.xsl") Then
                CopyStyleSheet(mModelData.WorkingFolder, "EFMstats.xsl")
            End If
        End If
        eltResults.OwnerDocument.Save(mstrOutputXmlFilename)

        'write the summary data results
        mstrSummaryDataXmlFilename = mModelData.WorkingFolder & "\efmdatasummary.xml"
        ' ModelData builds a new document for the summary. The DataSets element is imported into
        ' it because it belongs to a different document.
        xmldoc = mModelData.NewSummaryDataOutputElt("Summary", mProjectName & ".efm", IsNetworkDrive(mstrSummaryDataXmlFilename))

        'if there was no appropriate data then this will not be present
        If Not mxmlDataSet Is Nothing Then
            xmldoc.DocumentElement.AppendChild(xmldoc.ImportNode(mxmlDataSet, True))
        End If

        If IsNetworkDrive(mstrSummaryDataXmlFilename) Then
            If Not File.Exists(mModelData.WorkingFolder & Path.DirectorySeparatorChar & "datasummary.xsl") Then
                CopyStyleSheet(mModelData.WorkingFolder, "datasummary.xsl")
            End If
        End If
        xmldoc.Save(mstrSummaryDataXmlFilename)
        xmldoc = Nothing

        RaiseEvent ComputeStatus(100)
        RaiseEvent StatusMessage("Completed", False)

        ' The label is cleared after YoImDone, so YoImDone handlers can still read "Writing final
        ' results".
        RaiseEvent YoImDone()
        lblLatelyDoing.Text = ""

    End Sub

    ''' <summary>
    ''' Pulls data from an earlier criterion only when this criterion's spec is
    ''' UseQofAnotherCriterion and it names a positive prior criterion number. The prior criterion's
    ''' results must already be stored in mdictPriorResults. If they are not,
    ''' PriorCritResultWaterYear keeps whatever value it held before.
    ''' </summary>
    Private Function CalcCrit(ByRef Crit As Criterion, ByRef sourceQZData As QZData) As QZ
        Dim qzPrior As QZ
        Dim critPrior As Criterion
        Dim dictQZs As IDictionary

        If Crit.TimeSeriesSpec.SpecType = TimeSeriesSpec.enuTsSpecType.UseQofAnotherCriterion AndAlso Crit.TimeSeriesSpec.PriorCriterionNumber > 0 Then
            critPrior = mModelData.CriterionByIndex(Crit.TimeSeriesSpec.PriorCriterionNumber)

            ' A prior criterion that was skipped, or that comes later in CriterionNames, is not in
            ' the dictionary yet, so this branch is passed over.
            If mdictPriorResults.Contains(critPrior) Then
                dictQZs = mdictPriorResults.Item(critPrior)
                qzPrior = dictQZs.Item(sourceQZData)
                Crit.PriorCritResultWaterYear = qzPrior.WY
            End If
        End If
        lblLatelyDoing.Text = "Evaluating " & Crit.CriterionName

        ' Any error raised here goes back to the On Error Resume Next in LoopThroughAll and
        ' becomes that record's diagnostic text.
        CalcCrit = Crit.Evaluate(sourceQZData, "")

    End Function

    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        lblLatelyDoing.Text = "User chose to cancel"
        ' Stage 99 lands in Case Else on a later tick. If a stage is still running, its
        ' SetNextState raises the value to 100, which still lands in Case Else, so the form closes
        ' instead of running further stages.
        tmrStateMachine.Tag = 99  'stop processing
    End Sub
    ''' <summary>
    ''' Same effect as the Cancel button, but without changing the label.
    ''' </summary>
    Public Sub Cancel()
        tmrStateMachine.Tag = 99  'stop processing
    End Sub

    Private Sub frmCanceller_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Init_Now()

    End Sub

    ''' <remarks>this routine is designed to recall the form
    ''' </remarks>
    Public Sub Init_Now()
        ' Runs on every Load. Stage 0 and a cleared AllOK restart the whole sequence from
        ' Initialize. The icon is taken from frmMain's default instance.
        Me.Icon = frmMain.DefInstance.Icon

        tmrStateMachine.Tag = 0
        tmrStateMachine.Enabled = True
        lblLatelyDoing.Text = ""
        mblnAllOK = False
        mxmlDataSet = Nothing
    End Sub

    Private Sub Form_Terminate()
    End Sub
    'return a factor that represents a change from user definitions
    Private Function FactorString(ByVal eco As Criterion.enuEcoHealthDelta) As String
        ' Only the three named members give text; any other value gives an empty string.
        Dim answer As String = String.Empty

        Select Case eco
            Case Criterion.enuEcoHealthDelta.hdrNegative
                answer = "Neg"
            Case Criterion.enuEcoHealthDelta.hdrPositive
                answer = "Pos"
            Case Criterion.enuEcoHealthDelta.hdrNoChange
                answer = "NC"
        End Select

        Return answer

    End Function


    ''' <summary>
    ''' Releases the model and the collections. A form reused after closing needs ModelData set
    ''' again, since Initialize and later stages read it.
    ''' </summary>
    Private Sub frmCanceller_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed
        mdictPriorResults = Nothing
        mcolQZsToRun = Nothing
        mModelData = Nothing
    End Sub

    'consolidate and order the raw output results for output
    Private Function Summarize() As XmlElement
        ' Moves every child of meltRawOutput into a new "rawresults" element. It then regroups the
        ' TS, FQ and FD relationship elements at the end, in that order. A deep copy of the
        ' reordered children goes into a "finalresults" element, which becomes the child of
        ' meltRawOutput. Any exception is rethrown to the tick error handler, and SetIndexes then
        ' fills index totals under finalresults.
        Dim i As Integer
        Dim cnt2 As Integer
        Dim eltQZOutput As XmlElement    'formatted results
        Dim eltTSList As Xml.XmlNodeList
        Dim eltFQList As Xml.XmlNodeList
        Dim eltFDList As Xml.XmlNodeList
        Dim eltTS As Xml.XmlNode
        Dim eltFQ As Xml.XmlNode
        Dim eltFD As Xml.XmlNode

        Dim eltReRun As Xml.XmlNode
        Dim eltChild As Xml.XmlNode
        Dim strTemp As String

        Dim aryTSNodes As IList
        Dim aryFQNodes As IList
        Dim aryFDNodes As IList

        ' Appended before the move below, so a copy of ConfTrackDesc ends up inside both
        ' rawresults and finalresults.
        If Not mModelData.ConfTrackDesc Is Nothing Then
            meltRawOutput.AppendChild(meltRawOutput.OwnerDocument.ImportNode(mModelData.ConfTrackDesc, True))
        End If

        Try
            eltQZOutput = mModelData.NewResultOutputElt("rawresults", IsNetworkDrive(mModelData.WorkingFolder))

            'copy in the raw output into the formatted output
            eltQZOutput = meltRawOutput.OwnerDocument.ImportNode(eltQZOutput, True)
            ' AppendChild removes a node from its old parent, so index 0 is always the next child.
            ' The loop ends when meltRawOutput is empty.
            While meltRawOutput.HasChildNodes
                eltQZOutput.AppendChild(meltRawOutput.ChildNodes(0))
            End While

            ' GetElementsByTagName returns lists that change as the tree changes, so the nodes are
            ' copied into ArrayLists before anything is removed. RemoveChild below needs each of
            ' these elements to be a direct child of eltQZOutput.
            eltTSList = eltQZOutput.GetElementsByTagName("TSrelationship")
            eltFQList = eltQZOutput.GetElementsByTagName("FQrelationship")
            eltFDList = eltQZOutput.GetElementsByTagName("FDrelationship")
            aryTSNodes = New ArrayList
            aryFQNodes = New ArrayList
            aryFDNodes = New ArrayList

            'collect the results in temporary arrays
            cnt2 = eltTSList.Count
            For Each eltTS In eltTSList
                aryTSNodes.Add(eltTS)
            Next
            For Each eltFQ In eltFQList
                aryFQNodes.Add(eltFQ)
            Next
            For Each eltFD In eltFDList
                aryFDNodes.Add(eltFD)
            Next

            'remove the elements from the tree
            For i = 0 To cnt2 - 1
                eltQZOutput.RemoveChild(aryTSNodes.Item(i))
            Next

            cnt2 = aryFQNodes.Count
            For i = 0 To cnt2 - 1
                eltQZOutput.RemoveChild(aryFQNodes.Item(i))
            Next

            cnt2 = aryFDNodes.Count
            For i = 0 To cnt2 - 1
                eltQZOutput.RemoveChild(aryFDNodes.Item(i))
            Next

            'put results back into tree in order
            cnt2 = aryTSNodes.Count
            ' Appending again places each group after the remaining children, such as datasetinfo.
            ' Within each group, elements keep their document order.
            For i = 0 To cnt2 - 1
                eltQZOutput.AppendChild(aryTSNodes.Item(i))
            Next
            cnt2 = aryFQNodes.Count
            For i = 0 To cnt2 - 1
                eltQZOutput.AppendChild(aryFQNodes.Item(i))
            Next
            cnt2 = aryFDNodes.Count
            For i = 0 To cnt2 - 1
                eltQZOutput.AppendChild(aryFDNodes.Item(i))
            Next

            'report both raw and formatted results
            eltReRun = eltQZOutput.CloneNode(True)
            strTemp = eltReRun.InnerText

            'copy to a re-usable raw output area
            eltQZOutput = mModelData.NewResultOutputElt("finalresults", IsNetworkDrive(mModelData.WorkingFolder))
            eltQZOutput = meltRawOutput.OwnerDocument.ImportNode(eltQZOutput, True)
            For Each eltChild In eltReRun.ChildNodes
                eltQZOutput.AppendChild(eltChild.CloneNode(True))
            Next
            meltRawOutput.AppendChild(eltQZOutput)

            ' The raw copy is added only when its text differs from finalresults. When the texts
            ' match, finalresults is the only child of meltRawOutput.
            If eltQZOutput.InnerText <> strTemp Then meltRawOutput.AppendChild(meltRawOutput.OwnerDocument.ImportNode(eltReRun, True))

            Summarize = meltRawOutput
        Catch ex As Exception
            ' The failure itself reaches the step's error message.
            Throw
        End Try

        ' The XPath is relative to meltRawOutput, so it finds the finalresults child appended
        ' above.
        SetIndexes(Summarize.SelectSingleNode("finalresults"))

        Return Summarize
    End Function

    ''' <summary>
    ''' Resets the error message and the record collection, then asks ModelData for a new output
    ''' element. The background image node is inserted before it in its parent, so
    ''' NewResultOutputElt must return an element that already has a parent.
    ''' </summary>
    Private Sub Initialize()
        lblLatelyDoing.Text = "Initializing"

        mstrErrorMessage = ""

        'define new collections
        mcolQZsToRun = New Specialized.OrderedDictionary

        meltRawOutput = mModelData.NewResultOutputElt("output", IsNetworkDrive(mModelData.WorkingFolder))
        meltRawOutput.ParentNode.InsertBefore(frmMain.DefInstance.GetBackgroundImage(meltRawOutput.OwnerDocument, "efm_stats_background"), meltRawOutput)

    End Sub

    ''' <summary>
    ''' Tag starts as the Integer 0 from Init_Now. Adding one moves to the next Case in the tick
    ''' handler.
    ''' </summary>
    Private Sub SetNextState()
        tmrStateMachine.Tag = tmrStateMachine.Tag + 1
    End Sub

    ''' <summary>
    ''' Guards the tick handler against re-entry. DoEvents inside a stage can dispatch another Tick
    ''' while that stage is still running, and without this flag the same stage would start again.
    ''' </summary>
    Private insideTick As Boolean = False

    Private Sub tmrStateMachine_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrStateMachine.Tick
        On Error GoTo ErrHandler

        If insideTick Then Exit Sub

        insideTick = True

        ' Each tick runs exactly one stage and then advances Tag, so the stages run in order 0 to
        ' 4, one tick apart.
        Select Case tmrStateMachine.Tag

            ' Values below 1 cover the starting stage 0.
            Case Is < 1
                Initialize()
                SetNextState()

            Case 1
                FindAndPopulateQZs()
                SetNextState()

            Case 2
                LoopThroughAll()

                SetNextState()

            Case 3
                PostProcess()


                SetNextState()

            Case 4

                mblnAllOK = True

                SetNextState()

            ' Reached after stage 4 or after a cancel sets Tag to 99. The timer is stopped first
            ' so that no further tick runs, and errors from Close are ignored.
            Case Else
                tmrStateMachine.Enabled = False
                On Error Resume Next

                'end the processing
                Me.Close()

        End Select
        insideTick = False
        Exit Sub

ErrHandler:
        ' The message names the label text and the stage that failed. For example, a failure in
        ' LoopThroughAll reports state 2 along with the criterion being evaluated.
        mstrErrorMessage = Err.Description & " (" & lblLatelyDoing.Text & " in state " & tmrStateMachine.Tag & ")"
        RaiseEvent StatusMessage(mstrErrorMessage, False)

        ' The steps stop here; Init_Now starts them again on the next load.
        tmrStateMachine.Enabled = False
        insideTick = False
        Me.Close()

    End Sub

    'populates the indexes totals
    Private Sub SetIndexes(ByRef elemsummary As XmlElement)

        ' Gets the list of index names from the index attribute of each item under ConfTrackDesc,
        ' or uses A to E when there are none. For every dataset whose reference attribute is not
        ' -1, it averages deltapercent × Confidence × deltafactor over the relationships that
        ' qualify. For example, 20 × 0.5 × 1 = 10 and 40 × 1 × -1 = -40 give (10 - 40) / 2 =
        ' -15.0.
        Dim i As Integer
        Dim j As Integer
        Dim dblTotal As Double
        Dim intCount As Integer
        Dim bolHasZeroFactor As Boolean
        Dim strIndexs() As String

        Dim docSummary As XmlDocument
        Dim eltIndexValue As Xml.XmlElement
        Dim eltTS As Xml.XmlElement    'dataanalysis element
        Dim eltIndexItem As Xml.XmlElement
        Dim strThisIndex As String
        Dim eltOptions As Xml.XmlElement
        Dim elemTS As Xml.XmlElement
        Dim elemdataset As Xml.XmlElement

        eltIndexItem = mModelData.ConfTrackDesc

        Dim nodes As Xml.XmlNodeList
        nodes = eltIndexItem.GetElementsByTagName("item")
        If nodes.Count = 0 Then
            ' ReDim with an upper bound of 4 gives five slots, A to E.
            ReDim strIndexs(4)
            strIndexs(0) = "A"
            strIndexs(1) = "B"
            strIndexs(2) = "C"
            strIndexs(3) = "D"
            strIndexs(4) = "E"
        Else
            ' i stays one behind j, so each item adds one slot to the array, starting at index 0.
            i = -1
            For j = 1 To nodes.Count
                eltIndexItem = nodes.Item(j - 1)
                i = i + 1
                ReDim Preserve strIndexs(i)
                strIndexs(i) = eltIndexItem.GetAttribute("index")
            Next
        End If

        'concentrate data results onto reference series
        For Each eltTS In elemsummary.SelectNodes("datasetinfo/dataset[@reference != -1]")

            For Each strThisIndex In strIndexs

                'find out which crit track confidence AND selected index
                For Each elemTS In elemsummary.SelectNodes("TSrelationship|FQrelationship|FDrelationship")
                    'get total # of entries to be concentrated
                    eltOptions = elemTS.SelectSingleNode("Options")
                    ' A relationship counts only if it lists this index, its TrackConfidence
                    ' converts to True through CBool in either case, and its TrackHypotheses is
                    ' exactly the lowercase text "true".
                    If IndexSelected(eltOptions.SelectSingleNode("IndexesSelected").InnerText, strThisIndex) And _
                        CBool(eltOptions.GetAttribute("TrackConfidence")) And eltOptions.GetAttribute("TrackHypotheses") = "true" Then

                        bolHasZeroFactor = False
                        For Each elemdataset In elemTS.SelectNodes("dataset")
                            ' If any non-reference dataset has a deltafactor of 0, this
                            ' relationship is left out of the index; the others still count. Val
                            ' of a missing attribute also gives 0.
                            If Val(elemdataset.GetAttribute("reference")) = 0 And Val(elemdataset.GetAttribute("deltafactor")) = 0 Then
                                bolHasZeroFactor = True
                            End If
                        Next
                        If bolHasZeroFactor Then
                            Continue For
                        End If

                        ' eltOptions is reused here to hold this relationship's dataset whose id
                        ' matches the current datasetinfo entry.
                        eltOptions = elemTS.SelectSingleNode("dataset[@id='" & eltTS.GetAttribute("id") & "']")
                        If Not Convert.IsDBNull(eltOptions.GetAttribute("deltapercent")) And Not Convert.IsDBNull(eltOptions.GetAttribute("deltafactor")) Then
                            intCount = intCount + 1
                            dblTotal = dblTotal + (Val(eltOptions.GetAttribute("deltapercent")) * Val(elemTS.SelectSingleNode("Options/Confidence").InnerText) * Val(eltOptions.GetAttribute("deltafactor")))
                        End If

                    End If
                Next

                docSummary = New Xml.XmlDocument
                eltIndexValue = docSummary.CreateElement("item")
                docSummary = Nothing
                eltIndexValue.SetAttribute("index", strThisIndex)

                ' With no qualifying relationships the value is "n/a". Otherwise the total is
                ' divided by the count and formatted with one decimal place in the current
                ' culture.
                If intCount = 0 Then
                    eltIndexValue.SetAttribute("value", "n/a")
                Else
                    dblTotal = dblTotal * (1 / (intCount))
                    eltIndexValue.SetAttribute("value", dblTotal.ToString("N1"))
                End If

                eltTS.AppendChild(eltTS.OwnerDocument.ImportNode(eltIndexValue.CloneNode(True), True))
                ' The totals are reset for each index after its item is written. Before the first
                ' index they are 0 because of the Dim.
                intCount = 0
                dblTotal = 0

            Next
        Next

    End Sub

    'returns whether the index is among those selected
    Private Function IndexSelected(ByRef strIndices As String, ByVal strIndex As String) As Boolean
        ' modMain.SplitItems fills strArray from strIndices. The comparison that follows ignores
        ' case.
        Dim strArray As String()
        Dim strArray2 As String()

        modMain.SplitItems(strIndices, strArray)
        strArray2 = Array.FindAll(strArray, Function(item) String.Equals(item, strIndex, StringComparison.OrdinalIgnoreCase))

        ' FindAll keeps every entry equal to strIndex, ignoring case. The result is True only for
        ' exactly one match. For example, "I" matches "I" but not "I27", and no match gives an
        ' upper bound of -1.
        Return strArray2.GetUpperBound(0) = 0

    End Function
End Class
