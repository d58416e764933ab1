' Acts as the COM-visible entry point to the EFM model. It holds one loaded ModelData with its
' source path and derived project name, and it loads, creates and saves that data. It runs
' computes in a frmCanceller form and re-raises that form's progress, messages and completion as
' its own events. The WAT-plan entry points open a project, cut its time-series records down to
' one, and rebuild each record from a FileLocations XML element; when the input is a DSS file they
' first resample flow and stage to daily means, or copy a paired rating curve, through HecDssFile
' calls. When a compute asks for output display, completion opens the editor form on its reports
' tab, and the class tracks one editor window at a time through a stored window handle.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Xml
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports Helpers
Imports EFMEditor
Imports EFMEngine
Imports System.IO

<ComVisible(True), _
Guid("27EBA11C-735C-4675-828A-B5E65ED9E6B1"), _
ClassInterface(ClassInterfaceType.None)> _
Partial Public Class EFM
    Implements EFMEditor.IEFM

    ''' <summary>
    ''' A new form is assigned on every Compute call, and because the field is declared WithEvents
    ''' the ComputeStatus, StatusMessage and YoImDone handlers below move to it. It stays Nothing
    ''' until the first compute, which cancelCompute and displayEFM test for.
    ''' </summary>
    Private WithEvents mobjfrmCanceller As frmCanceller

    Public Event StatusMessage(ByVal Message As String, ByVal Flash As Boolean)
    Public Event ComputeStatus(ByVal sngVal As Single)
    Public Event ComputeComplete()

    ''' <summary>
    ''' The loaded project. It is Nothing until openProject, createProject or SetModelData runs, and
    ''' several public members check it before doing anything.
    ''' </summary>
    Private mModelData As ModelData
    Private mobjCurrentCriterion As Criterion
    Private mcolCurrentCriterionTags As GeoQueryTags
    Private mobjCurrentCombo As ProjComboRel
    Private mstrSourcePathname As String = ""
    ''' <summary>
    ''' Always derived from the SourcePathname setter and never set directly; it is passed to the
    ''' canceller form as its ProjectName.
    ''' </summary>
    Private mProjectName As String = ""
    ''' <summary>
    ''' Window handle of the editor form opened by displayEFM; -1 means none has been opened, or the
    ''' last one was closed through closeApplication.
    ''' </summary>
    Private mHwndEFMeditor As Integer = -1

    ''' <summary>
    ''' Set by the compute entry points; when True, YoImDone opens the editor on its reports tab
    ''' after the compute.
    ''' </summary>
    Private mblnDisplayOutput As Boolean
    ''' <summary>
    ''' Passed to the canceller form as OutputDSSFile. Only the two WAT-plan rebuild entry points
    ''' set it, so Compute_WATPlan_Historical and plain Compute reuse whatever value the last of
    ''' those left.
    ''' </summary>
    Private mOutputDssFile As String = ""

    Public Property SourcePathname() As String Implements EFMEditor.IEFM.SourcePathname
        Get
            Return mstrSourcePathname
        End Get
        Set(ByVal Value As String)
            mstrSourcePathname = Value
            ' GetFileName drops the folder and Replace removes every ".efm", case-sensitively:
            ' "Runs\River.efm" gives "River", while "River.EFM" is left unchanged.
            mProjectName = Path.GetFileName(mstrSourcePathname).Replace(".efm", "")
        End Set
    End Property

    Public ReadOnly Property GetProjectName() As String Implements EFMEditor.IEFM.GetProjectName
        Get
            Return mProjectName
        End Get
    End Property
    Public Property LoadedModelData() As ModelData Implements EFMEditor.IEFM.LoadedModelData
        Get
            Return mModelData
        End Get
        Set(ByVal Value As ModelData)
            mModelData = Value
        End Set
    End Property

    ''' <summary>
    ''' Both accessors forward to ModelData.WorkingFolder. With no project loaded the getter returns
    ''' an empty string and the setter discards the value, each after raising the error message.
    ''' </summary>
    Public Property WorkingPath() As String Implements EFMEditor.IEFM.WorkingPath
        Get
            WorkingPath = String.Empty
            If mModelData Is Nothing Then
                RaiseEvent StatusMessage("Error: No project loaded.", False)
                Exit Property
            End If
            WorkingPath = mModelData.WorkingFolder
        End Get
        Set(ByVal Value As String)
            If mModelData Is Nothing Then
                RaiseEvent StatusMessage("Error: No project loaded.", False)
                Exit Property
            End If
            mModelData.WorkingFolder = Value
        End Set
    End Property

    ' Probably not needed
    Public Property CurrentCriterion() As Criterion Implements EFMEditor.IEFM.CurrentCriterion
        Get
            CurrentCriterion = mobjCurrentCriterion
        End Get
        Set(ByVal Value As Criterion)
            mobjCurrentCriterion = Value
        End Set
    End Property

    ' Probably not needed
    Public Property CurrentCriterionTags() As GeoQueryTags Implements EFMEditor.IEFM.CurrentCriterionTags
        Get
            CurrentCriterionTags = mcolCurrentCriterionTags
        End Get
        Set(ByVal Value As GeoQueryTags)
            mcolCurrentCriterionTags = Value
        End Set
    End Property

    ' Probably needed to set current project - to change project combination (may be needed)
    Public Property CurrentCombo() As ProjComboRel Implements EFMEditor.IEFM.CurrentCombo
        Get
            CurrentCombo = mobjCurrentCombo
        End Get
        Set(ByVal Value As ProjComboRel)
            mobjCurrentCombo = Value
        End Set
    End Property

    Public ReadOnly Property EFMVersion() As String
        Get
            EFMVersion = My.Application.Info.Version.Major & "." & _
                My.Application.Info.Version.Minor & "." & _
                My.Application.Info.Version.Revision
        End Get
    End Property

    ''' <summary>
    ''' Clears the current criterion and combination so they cannot refer to the previous model; the
    ''' criterion tags are left as they were. It assigns through the SourcePathname property rather
    ''' than the field, which keeps the project name in step.
    ''' </summary>
    Public Sub SetModelData(ByVal objModelData As ModelData, ByVal SourcePathnameIn As String) Implements EFMEditor.IEFM.SetModelData
        mobjCurrentCriterion = Nothing
        mobjCurrentCombo = Nothing
        mModelData = objModelData
        SourcePathname = SourcePathnameIn
    End Sub

    ''' <summary>
    ''' The whole file is read into a fresh ModelData before it is installed. If ReadFrom throws,
    ''' the previously loaded project, path and name stay in place and "Project opened" is not
    ''' raised.
    ''' </summary>
    Public Sub openProject(ByRef strPathName As String) Implements EFMEditor.IEFM.openProject
        Dim objModelData As New ModelData

        RaiseEvent StatusMessage("Opening project", False)

        objModelData.ReadFrom(strPathName)
        SetModelData(objModelData, strPathName)
        SourcePathname = strPathName

        RaiseEvent StatusMessage("Project opened", False)

    End Sub

    ''' <summary>
    ''' Installs an empty ModelData under the given path; nothing is written to disk until
    ''' SaveProject.
    ''' </summary>
    Public Sub createProject(ByRef strPathName As String) Implements EFMEditor.IEFM.createProject
        SetModelData(New ModelData, strPathName)
    End Sub

    ''' <summary>
    ''' Writes to the path given at open or create time; to save elsewhere, set SourcePathname
    ''' first.
    ''' </summary>
    Public Sub SaveProject() Implements EFMEditor.IEFM.SaveProject
        If (mModelData IsNot Nothing) Then
            mModelData.WriteTo(mstrSourcePathname)
        Else
            RaiseEvent StatusMessage("Error: No project loaded.", False)
            Exit Sub
        End If

        RaiseEvent StatusMessage("Project saved", False)
    End Sub

    ''' <summary>
    ''' Opens folder plus separator plus file and computes with the project's stored records as they
    ''' are, without rebuilding them from input files. mOutputDssFile is not changed here.
    ''' </summary>
    Public Sub Compute_WATPlan_Historical(ByRef EFMProjectFolder As String, ByRef EFMProjectFile As String, Optional ByRef blnDisplayOutput As Boolean = False, Optional ByRef blnHideCompute As Boolean = False) Implements EFMEditor.IEFM.Compute_WATPlan_Historical

        openProject(EFMProjectFolder & System.IO.Path.DirectorySeparatorChar & EFMProjectFile)
        mblnDisplayOutput = blnDisplayOutput

        Compute(blnHideCompute)

    End Sub

    ''' <summary>
    ''' Single-regime WAT compute: the record set is cut to one, that record is rebuilt from the
    ''' input file as the reference regime, and the compute always runs with output display on.
    ''' EndDateTime arrives as text and is parsed by CDate under the current culture.
    ''' </summary>
    Public Sub Compute_WATPlan(ByVal EFMProjectFolder As String, ByVal EFMProjectFile As String, ByVal StartDateTime As Date, ByVal EndDateTime As String, ByRef strFlowRegimeName As String, ByRef InputDSS_Txt_File As String, ByRef OutputDSSFile As String, ByRef DssPathNameFlow As String, ByRef DssPathNameStageRating As String, Optional ByRef blnHideCompute As Boolean = False) Implements EFMEditor.IEFM.Compute_WATPlan
        openProject(EFMProjectFolder & System.IO.Path.DirectorySeparatorChar & EFMProjectFile)
        ' Leaves at most one record, which CreateQZFromInput then rebuilds as record 1.
        RemoveAllQZData()
        ' blnStoreOutput is True only when an input is named and it differs from the output path.
        ' For example, input "a.dss" with output "b.dss" sets it, while equal paths or an empty
        ' input leave it False.
        Me.CreateQZFromInput(1, StartDateTime, CDate(EndDateTime), strFlowRegimeName, InputDSS_Txt_File, OutputDSSFile, DssPathNameFlow, DssPathNameStageRating, (Not (InputDSS_Txt_File = OutputDSSFile Or InputDSS_Txt_File = "")), True, True)
        ' The extension test is case-insensitive. With no output file and a DSS input, the
        ' canceller is pointed at the input, which already holds the daily series written by
        ' CreateQZFromInput; "Run.DSS" with "" gives "Run.DSS".
        If (OutputDSSFile = "" And InputDSS_Txt_File.Substring(Math.Max(InputDSS_Txt_File.Length - 4, 0)).ToLower = ".dss") Then
            mOutputDssFile = InputDSS_Txt_File
        Else
            mOutputDssFile = OutputDSSFile
        End If

        mblnDisplayOutput = True
        Compute(blnHideCompute)

    End Sub


    ''' <summary>
    ''' Each row of ArrRegimeInfo is one flow regime, in the order of Compute_WATPlan's arguments:
    ''' name, input file, output file, flow pathname, stage or rating pathname. The first row is
    ''' the reference. When the compute is done the output reports show.
    ''' </summary>
    Public Sub displayOutput_WATPLAN(ByVal EFMProjectFolder As String, ByVal EFMProjectFile As String, ByVal StartDateTime As Date, ByVal EndDateTime As String, ByRef ArrRegimeInfo(,) As String, Optional ByRef blnHideCompute As Boolean = False) Implements EFMEditor.IEFM.displayOutput_WATPLAN
        Dim i As Integer

        openProject(EFMProjectFolder & System.IO.Path.DirectorySeparatorChar & EFMProjectFile)
        RemoveAllQZData()
        ' Row i fills record i + 1. With one record left after RemoveAllQZData, row 0 reuses
        ' record 1, and each later row first creates its record by naming it.
        For i = 0 To ArrRegimeInfo.GetUpperBound(0)
            ' Naming a record one past the count adds it.
            If i + 1 > mModelData.TimeSeriesRecordFileCount Then mModelData.TimeSeriesIdentifier(i + 1) = ArrRegimeInfo(i, 0)
            ' Only row 0 is flagged as the reference. Each row decides on its own whether to copy
            ' into its output file, using the same rule as Compute_WATPlan.
            Me.CreateQZFromInput(i + 1, StartDateTime, CDate(EndDateTime), ArrRegimeInfo(i, 0), ArrRegimeInfo(i, 1), ArrRegimeInfo(i, 2), ArrRegimeInfo(i, 3), ArrRegimeInfo(i, 4), (Not (ArrRegimeInfo(i, 1) = ArrRegimeInfo(i, 2) Or ArrRegimeInfo(i, 1) = "")), (i = 0), True)
        Next
        ' Unlike Compute_WATPlan, there is no fallback to the input file here: an empty output in
        ' row 0 gives the canceller an empty OutputDSSFile.
        mOutputDssFile = ArrRegimeInfo(0, 2)

        mblnDisplayOutput = True
        Compute(blnHideCompute)
    End Sub

    ''' <summary>
    ''' Rebuilds QZ record lngIndex. It builds the record's FileLocations element; for a DSS input
    ''' it resamples the flow record and the stage or rating record into the files; it then fills in
    ''' day-aligned dates and passes the element to ReadSpecsFrom. For any other input, only the
    ''' identifier, file name, flags and dates are set.
    ''' </summary>
    Private Sub CreateQZFromInput(ByRef lngIndex As Integer, ByVal StartDateTime As Date, ByVal EndDateTime As Date, ByRef strFlowRegimeName As String, ByRef InputDSS_Txt_File As String, ByRef OutputDSSFile As String, ByRef DssPathNameFlow As String, Optional ByRef DssPathNameStageRating As String = "", Optional ByRef blnStoreOutput As Boolean = False, Optional ByRef isRef As Boolean = False, Optional ByRef isActive As Boolean = True)

        Dim StartDT As Date
        Dim EndDT As Date
        Dim elemFileLocation As XmlElement
        Dim pnFlow As clsDom2Dss.typPathname = New clsDom2Dss.typPathname
        Dim pnStageRating As clsDom2Dss.typPathname = New clsDom2Dss.typPathname

        elemFileLocation = Me.CreateElementFileLocation(lngIndex, strFlowRegimeName, InputDSS_Txt_File, isRef, isActive)
        ' In this branch both pathnames must split into at least seven fields on "/"; see
        ' GetPathNameFromPath.
        If (InputDSS_Txt_File.Substring(Math.Max(InputDSS_Txt_File.Length - 4, 0)).ToLower = ".dss") Then

            pnFlow = Me.GetPathNameFromPath(DssPathNameFlow)
            pnStageRating = Me.GetPathNameFromPath(DssPathNameStageRating)

            ' The parts are recorded before StoreWATToRTS runs. That call changes pnFlow's E part
            ' to "1DAY" through ByRef, which does not matter here because the element keeps no E
            ' parts.
            Me.SetPathFromDssPathNames(elemFileLocation, pnFlow, pnStageRating)

            Me.StoreWATToRTS(InputDSS_Txt_File, OutputDSSFile, pnFlow, StartDateTime, EndDateTime, blnStoreOutput)

            ' The choice follows the stage pathname's C part as recorded in the element: a
            ' "FLOW-STAGE" rating curve is paired data and is copied as is, and anything else is
            ' resampled like the flow.
            If (Me.IsRatingCurve(elemFileLocation) = False) Then
                Me.StoreWATToRTS(InputDSS_Txt_File, OutputDSSFile, pnStageRating, StartDateTime, EndDateTime, blnStoreOutput)
            Else
                Me.StoreWATToPD(InputDSS_Txt_File, OutputDSSFile, pnStageRating, blnStoreOutput)
            End If
        End If

        StartDT = StartDateTime
        EndDT = EndDateTime
        ' Example: start 3/5 06:00 and end 3/10 12:00 align to 3/5 00:00 and 3/11 00:00, so the
        ' element reads 3/5 to 3/10, the last whole day covered. An end already at midnight, 3/10
        ' 00:00, stays as it is and gives 3/9.
        Me.AlignDates(StartDT, EndDT)


        Me.SetFileLocationDates(elemFileLocation, StartDT, EndDT.AddDays(-1))

        ' displayOutput_WATPLAN names records past the current count before calling here, so the
        ' record at lngIndex exists at this point.
        mModelData.QZData(lngIndex).ReadSpecsFrom(elemFileLocation)
    End Sub

    ''' <summary>
    ''' Copies a paired-data record, such as a rating curve, unchanged from the input file to the
    ''' output file, and only when copying was asked for and the files differ; unlike the
    ''' time-series path, nothing is written back into the input. PDRead fills the ordinate count,
    ''' units, types, values and labels that PDStore then writes.
    ''' </summary>
    Private Function StoreWATToPD(ByRef InputDSSFile As String, ByRef OutputDSSFile As String, ByRef pn As clsDom2Dss.typPathname, ByRef blnStoreOutput As Boolean)
        Dim strC1unit As String
        Dim strC1type As String
        Dim strC2unit As String
        Dim strC2type As String
        Dim sngValues() As Single
        Dim lngNord As Integer
        Dim strClabel() As String

        If ((blnStoreOutput = True) And (InputDSSFile <> OutputDSSFile)) Then
            Me.PDRead(InputDSSFile, pn, lngNord, strC1unit, strC1type, strC2unit, strC2type, sngValues, strClabel)
            Me.PDStore(OutputDSSFile, pn, lngNord, strC1unit, strC1type, strC2unit, strC2type, sngValues, strClabel)
        End If

    End Function

    ''' <summary>
    ''' Resamples one record to daily means over the day-aligned window and, when copying was asked
    ''' for and the files differ, also stores it in the output file. pn is ByRef, so the caller's
    ''' pathname comes back with E part "1DAY".
    ''' </summary>
    Private Function StoreWATToRTS(ByRef InputDSSFile As String, ByRef OutputDSSFile As String, ByRef pn As clsDom2Dss.typPathname, ByRef StartDateTime As Date, ByRef EndDateTime As Date, ByRef blnStoreOutput As Boolean)

        'Takes the WAT output and aligns dates using day interval.
        Dim datStartDT As Date
        Dim datEndDT As Date

        Dim strUnits As String
        Dim strType As String

        Dim sngValues() As Single

        datStartDT = StartDateTime
        datEndDT = EndDateTime
        Me.AlignDates(datStartDT, datEndDT)

        ' Alignment matters here. Unaligned, 3/5 06:00 to 3/10 12:00 counts 5 days and reads from
        ' 06:00; aligned, it counts 6 days starting at midnight.
        Me.TransFormSeries1Day(InputDSSFile, pn, datStartDT, datEndDT, sngValues, strUnits, strType)

        ' The daily series is written back into the input file under its daily pathname, replacing
        ' the record there. Its data type is always stored as "PER-AVG".
        Me.RTSStore(InputDSSFile, pn, datStartDT, sngValues, strUnits, "PER-AVG")

        ' Uses the series computed above, so the output copy matches the input copy value for
        ' value.
        If ((blnStoreOutput = True) And (InputDSSFile <> OutputDSSFile)) Then
            Me.RTSStore(OutputDSSFile, pn, datStartDT, sngValues, strUnits, "PER-AVG")
        End If

    End Function
    ''' <summary>
    ''' Reads the record at its own interval over the aligned dates and gives the mean of each
    ''' day's values, leaving out missing ones (-901). The pathname becomes the daily one.
    ''' </summary>
    Private Sub TransFormSeries1Day(ByRef dssFileName As String, ByRef pn As clsDom2Dss.typPathname, ByRef startDate As Date, ByRef endDate As Date, ByRef values() As Single, ByRef units As String, ByRef dataType As String)
        ' Values per day come from the E part: 1HOUR gives 1440 \ 60 = 24, 15MIN gives 96, and
        ' 1DAY gives 1. Every interval that Interval accepts divides 1440 exactly, and an
        ' unsupported E part raises an error there before anything is read.
        Dim intPerDay As Integer = 1440 \ Interval(pn.e)
        ' DateDiff counts midnights crossed, so aligned dates give whole days: 3/5 00:00 to 3/11
        ' 00:00 is 6 days, and with hourly data the raw buffer holds 144 values.
        Dim intDays As Integer = CInt(DateDiff("d", startDate, endDate))
        ' The buffer is sized here, before RTSRead fills it. When start equals end, intDays is 0,
        ' so both the buffer and the result array are empty.
        Dim sngRaw(intDays * intPerDay - 1) As Single
        Dim i, j, n As Integer
        Dim sngSum As Single

        Me.RTSRead(dssFileName, pn, startDate, sngRaw, units, dataType)
        ReDim values(intDays - 1)
        For i = 0 To intDays - 1
            sngSum = 0
            n = 0
            For j = i * intPerDay To (i + 1) * intPerDay - 1
                If sngRaw(j) <> -901.0F Then
                    sngSum += sngRaw(j)
                    n += 1
                End If
            Next
            ' Example: hourly values 2, 4, -901 and twenty-one values of 6 give 132 / 23, about
            ' 5.74. A day of 24 missing values stays -901 instead of dividing by zero.
            values(i) = IIf(n = 0, -901.0F, sngSum / n)
        Next
        ' The E part is changed only after the read, because RTSRead needs the original interval.
        ' Because pn is ByRef, RTSStore later writes under this daily pathname.
        pn.e = "1DAY"
    End Sub

    ''' <summary>
    ''' Deletes record 1 repeatedly until one record remains; with one or no records it does
    ''' nothing. A project must be loaded, since mModelData is used without a check.
    ''' </summary>
    Private Sub RemoveAllQZData()
        With Me.mModelData
            Do While .TimeSeriesRecordFileCount > 1
                .TimeSeriesDelete(1)
            Loop

        End With

    End Sub
    ''' <summary>
    ''' Opens the file by name on each call and returns ZSPD's result, which StoreWATToPD does not
    ''' read.
    ''' </summary>
    Private Function PDStore(ByRef InputDSSFile As String, ByRef pn As clsDom2Dss.typPathname, ByRef lngNord As Integer, ByRef strC1unit As String, ByRef strC1type As String, ByRef strC2unit As String, ByRef strC2type As String, ByRef sngValues() As Single, ByRef strClabel() As String) As Integer
        Dim lngWFID As Integer
        PDStore = 0
        Dim objDssFile As New HecDssFile
        Using objDssFile
            With objDssFile
                lngWFID = .ZOPEN(InputDSSFile)
                .SuppressErrors = True
                PDStore = .ZSPD(.FormPathname(pn), lngNord, 1, 1, strC1unit, strC1type, strC2unit, strC2type, sngValues, strClabel, 0, lngWFID)
            End With
        End Using
    End Function

    ''' <summary>
    ''' Read counterpart of PDStore: the ByRef arguments come back filled from the record, ready to
    ''' pass unchanged to PDStore.
    ''' </summary>
    Private Function PDRead(ByRef InputDSSFile As String, ByRef pn As clsDom2Dss.typPathname, ByRef lngNord As Integer, ByRef strC1unit As String, ByRef strC1type As String, ByRef strC2unit As String, ByRef strC2type As String, ByRef sngValues() As Single, ByRef strClabel() As String) As Integer
        Dim lngWFID As Integer
        PDRead = 0
        Dim objDssFile As New HecDssFile
        Using objDssFile
            With objDssFile
                lngWFID = .ZOPEN(InputDSSFile)
                .SuppressErrors = True
                PDRead = .ZRPD(.FormPathname(pn), lngNord, 1, 1, strC1unit, strC1type, strC2unit, strC2type, sngValues, strClabel, 0, lngWFID)
            End With
        End Using
    End Function

    ''' <summary>
    ''' Writes a regular time series that starts at datStarting, with the given units and type; in
    ''' this file pn's E part is always "1DAY" by the time this is called.
    ''' </summary>
    Private Sub RTSStore(ByRef InputDSSFile As String, ByRef pn As clsDom2Dss.typPathname, ByRef datStarting As Date, ByRef sngValues() As Single, ByRef strUnits As String, ByRef strType As String)

        Dim objDssFile As HecDssFile
        Dim lngWFID As Integer

        objDssFile = New HecDssFile
        Using objDssFile
            With objDssFile
                lngWFID = .ZOPEN(InputDSSFile)
                .SuppressErrors = True
                .ZSRTS(.FormPathname(pn), datStarting, sngValues, strUnits, strType, 0, lngWFID)
                .ZCLOSE()
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Fills sngValues from datStarting onward; the caller sizes the array first, and the units and
    ''' type come back through the ByRef arguments.
    ''' </summary>
    Private Sub RTSRead(ByRef InputDSSFile As String, ByRef pn As clsDom2Dss.typPathname, ByRef datStarting As Date, ByRef sngValues() As Single, ByRef strUnits As String, ByRef strType As String)

        Dim objDssFile As New HecDssFile
        Dim lngWFID As Integer
        Using objDssFile
            With objDssFile
                lngWFID = .ZOPEN(InputDSSFile)
                .SuppressErrors = True
                .ZRRTS(.FormPathname(pn), datStarting, sngValues, strUnits, strType, 0, lngWFID)
                .ZCLOSE()
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Hands the loaded model, project name and output file to a new canceller form. When hidden,
    ''' the form is kept off screen and Init_Now is called; otherwise it is brought to the
    ''' foreground and shown. Completion is reported through YoImDone.
    ''' </summary>
    Public Sub Compute(Optional ByRef blnHideCompute As Boolean = False) Implements EFMEditor.IEFM.Compute
        If mModelData Is Nothing Then
            RaiseEvent StatusMessage("Error: No project loaded.", False)
        Else

            mobjfrmCanceller = New frmCanceller
            With mobjfrmCanceller
                .ModelData = mModelData
                .ProjectName = mProjectName
                .OutputDSSFile = mOutputDssFile
                If blnHideCompute = True Then
                    .Hide()
                    .Init_Now()
                Else
                    Call UpgradeSupport.SafeNative.user32.SetForegroundWindow(.Handle.ToInt32)
                    .Show()
                End If

            End With
        End If
    End Sub

    Public Sub cancelCompute() Implements EFMEditor.IEFM.cancelCompute
        If mModelData Is Nothing Then
            RaiseEvent StatusMessage("Error: No project loaded.", False)
            Exit Sub
        End If

        RaiseEvent StatusMessage("Canceling Compute", False)
        ' Tag 99 tells the canceller's state machine to cancel. Before the first compute there is
        ' no canceller and nothing to cancel.
        If mobjfrmCanceller IsNot Nothing Then mobjfrmCanceller.tmrStateMachine.Tag = 99 'set State machine to Canceling
    End Sub

    ''' <summary>
    ''' Opens the editor on tab 0. editAlternative uses tab 1, and a finished compute with display
    ''' on uses tab 2, the reports.
    ''' </summary>
    Public Sub displayApplication() Implements EFMEditor.IEFM.displayApplication
        If mModelData Is Nothing Then
            RaiseEvent StatusMessage("Error: No project loaded.", False)
            Exit Sub
        Else
            displayEFM(0)
        End If
    End Sub

    Public Sub editAlternative() Implements EFMEditor.IEFM.editAlternative
        If mModelData Is Nothing Then
            RaiseEvent StatusMessage("Error: No project loaded.", False)
            Exit Sub
        Else
            displayEFM(1)
        End If
    End Sub

    ''' <summary>
    ''' Opens a new editor form only when no window is found at the stored handle. Otherwise it
    ''' offers to close the open editor and opens nothing either way, so a second call is needed
    ''' after closing. A form instance is created on every call, even when it is not shown.
    ''' </summary>
    Private Sub displayEFM(ByRef intTab As Integer)

        Dim frmMain As New frmMain

        ' GetWindow returns 0 for the initial -1 or for a handle whose window is gone, so a stale
        ' handle left by an editor the user closed also leads into this branch.
        If UpgradeSupport.SafeNative.user32.GetWindow(mHwndEFMeditor, GW_HWNDFIRST) = 0 Then

            With frmMain
                RaiseEvent StatusMessage("Starting EFMEditor", False)
                .mobjEFM = Me

                .SetModelData(mModelData, mstrSourcePathname)

                Call UpgradeSupport.SafeNative.user32.SetForegroundWindow(.Handle.ToInt32)

                ' Stored for closeApplication and for the open check above.
                mHwndEFMeditor = .Handle.ToInt32

                Helpers.Gui.SSTabHelper.SetSelectedIndex(.SSTab1, intTab)

                ' Inside the With block, frmMain names the local instance, not the form type, so
                ' IsWATOutput and HideMenus act on this new editor.
                If (intTab = 2) Then
                    'Show Output Reports
                    If (mblnDisplayOutput = True) Then
                        'If one-button compute then don't show computes window & hide all but reports
                        frmMain.IsWATOutput = True
                        frmMain.HideMenus()
                    Else
                        frmMain.IsWATOutput = False
                    End If

                    ' Shows the canceller's last output XML report; before any compute there is no
                    ' canceller, and the browser gets a blank page.
                    If mobjfrmCanceller Is Nothing Then
                        .brwReports.Navigate(New System.Uri("about:blank"))
                    Else
                        .brwReports.Navigate(New System.Uri(mobjfrmCanceller.LastOutputXMLFilename))
                    End If
                End If
                Call UpgradeSupport.SafeNative.user32.ShowWindow(.Handle.ToInt32, SW_SHOW)
                RaiseEvent StatusMessage("EFMEditor Started", False)
            End With
        Else

            ' Answering No leaves the open editor as it is.
            If MessageBox.Show(My.Application.Info.ProductName & " is already open. Do you wish to close it?", My.Application.Info.ProductName & " loaded.", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                closeApplication()
                Exit Sub
            End If

        End If

    End Sub

    ''' <summary>
    ''' SendMessage waits until the editor has handled WM_CLOSE, so the handle is reset only after
    ''' that.
    ''' </summary>
    Public Sub closeApplication() Implements EFMEditor.IEFM.closeApplication
        If mHwndEFMeditor <> -1 AndAlso UpgradeSupport.SafeNative.user32.GetWindow(mHwndEFMeditor, GW_HWNDFIRST) <> 0 Then
            ' The handle is reset so the next displayEFM opens a fresh editor.
            Call UpgradeSupport.SafeNative.user32.SendMessage(mHwndEFMeditor, WM_CLOSE, 0, 0)
            RaiseEvent StatusMessage("Closing EFMEditor", False)
            mHwndEFMeditor = -1
        End If

    End Sub

    ''' <summary>
    ''' Passes the canceller's progress value straight through to ComputeStatus.
    ''' </summary>
    Private Sub mobjfrmCanceller_ComputeStatus(ByVal sngPercent As Single) Handles mobjfrmCanceller.ComputeStatus
        RaiseEvent ComputeStatus(sngPercent)
    End Sub

    ''' <summary>
    ''' Forwarded with Flash always False; the canceller's own flag is dropped.
    ''' </summary>
    Private Sub mobjfrmCanceller_StatusMessage(ByVal Message As String, ByVal Flash As Boolean) Handles mobjfrmCanceller.StatusMessage
        RaiseEvent StatusMessage(Message, False)
    End Sub

    ''' <summary>
    ''' Builds a detached FileLocations element in a throwaway XmlDocument. It carries the
    ''' attributes active, reference and ID, with the booleans written as lowercase "true" or
    ''' "false", then the children Identifier, TimeSeriesRecordFile and an empty DSSinfo, which
    ''' SetPathFromDssPathNames and SetFileLocationDates fill in later.
    ''' </summary>
    Private Function CreateElementFileLocation(ByRef intTSID As Integer, ByRef strIdentifier As String, ByRef strTimeSeriesRecordFile As String, ByRef isRef As Boolean, ByRef isActive As Boolean) As XmlElement
        Dim elem As XmlElement
        Dim elemFileLocation As XmlElement = Nothing

        Dim doc As New XmlDocument()
        elemFileLocation = doc.CreateElement("FileLocations")
        With elemFileLocation
            .SetAttribute("active", CStr(isActive).ToLower)
            .SetAttribute("reference", CStr(isRef).ToLower)
            .SetAttribute("ID", CStr(intTSID))

            elem = doc.CreateElement("Identifier")
            elem.InnerText = strIdentifier
            .AppendChild(elem)

            elem = doc.CreateElement("TimeSeriesRecordFile")
            elem.InnerText = strTimeSeriesRecordFile
            .AppendChild(elem)

            .AppendChild(doc.CreateElement("DSSinfo"))

        End With

        CreateElementFileLocation = elemFileLocation
    End Function


    ''' <summary>
    ''' Splits on "/" and takes fields 1 to 6, because a DSS pathname starts with a slash:
    ''' "/RIVER/GAGE1/FLOW/01JAN2000/1HOUR/RUN1/" gives an empty field 0, then A = RIVER through F =
    ''' RUN1. A string with fewer than seven fields raises IndexOutOfRangeException.
    ''' </summary>
    Private Function GetPathNameFromPath(ByRef strDssRecPathName As String) As clsDom2Dss.typPathname
        Dim DssRecSplit() As String

        GetPathNameFromPath = New clsDom2Dss.typPathname
        DssRecSplit = strDssRecPathName.Split("/")

        GetPathNameFromPath.a = DssRecSplit(1)
        GetPathNameFromPath.b = DssRecSplit(2)
        GetPathNameFromPath.c = DssRecSplit(3)
        GetPathNameFromPath.d = DssRecSplit(4)
        GetPathNameFromPath.e = DssRecSplit(5)
        GetPathNameFromPath.f = DssRecSplit(6)

    End Function

    ''' <summary>
    ''' Records the A, B, C and F parts of the flow and stage pathnames as attribute pairs; D and E
    ''' are not kept. starting and ending are created blank here and overwritten later by
    ''' SetFileLocationDates.
    ''' </summary>
    Private Sub SetPathFromDssPathNames(ByRef elemFileLocation As XmlElement, ByRef pn As clsDom2Dss.typPathname, ByRef pnstage As clsDom2Dss.typPathname)
        Dim elemDSSinfo As XmlElement

        elemDSSinfo = elemFileLocation.SelectSingleNode("DSSinfo")

        With elemDSSinfo
            .SetAttribute("starting", "")
            .SetAttribute("ending", "")
            .SetAttribute("ApartFlow", pn.a)
            .SetAttribute("ApartStage", pnstage.a)

            .SetAttribute("BpartFlow", pn.b)
            .SetAttribute("BpartStage", pnstage.b)

            .SetAttribute("FpartFlow", pn.f)
            .SetAttribute("FpartStage", pnstage.f)

            .SetAttribute("CpartFlow", pn.c)
            .SetAttribute("CpartStage", pnstage.c)

            ' Exact, case-sensitive match. IsRatingCurve later reads this attribute back, so it is
            ' always written, as either "true" or "false".
            If pnstage.c = "FLOW-STAGE" Then
                .SetAttribute("RatingCurve", "true")
            Else
                .SetAttribute("RatingCurve", "false")
            End If
        End With
    End Sub

    Private Sub SetFileLocationDates(ByRef elemFileLocation As XmlElement, ByRef datStartDate As Date, ByRef datEndDate As Date)
        Dim elemDSSinfo As XmlElement

        elemDSSinfo = elemFileLocation.SelectSingleNode("DSSinfo")

        With elemDSSinfo
            .SetAttribute("starting", Helpers.Utils.DateTimeHelper.ToString(datStartDate))
            .SetAttribute("ending", Helpers.Utils.DateTimeHelper.ToString(datEndDate))
        End With
    End Sub


    ''' <summary>
    ''' Option Strict Off converts the attribute text "true" or "false" to Boolean. A missing
    ''' attribute gives an empty string, which does not convert, so call this only after
    ''' SetPathFromDssPathNames.
    ''' </summary>
    Private Function IsRatingCurve(ByRef elemFileLocation As XmlElement) As Boolean
        Dim elemDSSinfo As XmlElement

        elemDSSinfo = elemFileLocation.SelectSingleNode("DSSinfo")

        IsRatingCurve = elemDSSinfo.GetAttribute("RatingCurve")

    End Function

    ''' <summary>
    ''' Matches after trimming, but case-sensitively, so "1Hour" is rejected. Unknown parts raise
    ''' error 5 with the part in the description.
    ''' </summary>
    Private Function Interval(ByRef strEPart As String) As Integer
        ' Returns the interval of the QZ time series in minutes

        Interval = 0
        Select Case strEPart.Trim
            Case "1DAY"
                Interval = 1440
            Case "12HOUR"
                Interval = 720
            Case "8HOUR"
                Interval = 480
            Case "6HOUR"
                Interval = 360
            Case "4HOUR"
                Interval = 240
            Case "3HOUR"
                Interval = 180
            Case "2HOUR"
                Interval = 120
            Case "1HOUR"
                Interval = 60
            Case "30MIN"
                Interval = 30
            Case "20MIN"
                Interval = 20
            Case "15MIN"
                Interval = 15
            Case "10MIN"
                Interval = 10
            Case "5MIN"
                Interval = 5
            Case "4MIN"
                Interval = 4
            Case "3MIN"
                Interval = 3
            Case "2MIN"
                Interval = 2
            Case "1MIN"
                Interval = 1
            Case Else
                Err.Raise(5, Description:="Interval not supported: " & strEPart)
        End Select
    End Function

    ''' <summary>
    ''' Moves StartDate back to midnight of its day and EndDate forward to the next midnight unless
    ''' it already falls on one, so the window covers whole days: 3/10 12:00 becomes 3/11 00:00,
    ''' while 3/10 00:00 stays. The round trip parses text with CDate, so it follows the current
    ''' culture's date order.
    ''' </summary>
    Private Sub AlignDates(ByRef StartDate As Date, ByRef EndDate As Date)

        StartDate = CDate(Helpers.Utils.StringsHelper.Format(StartDate, "MM/DD/YYYY 00:00:00"))

        ' DateDiff in minutes counts minute boundaries crossed, so an end of 00:00:30 counts as
        ' midnight and is not moved.
        If DateDiff("n", EndDate, CDate(Helpers.Utils.StringsHelper.Format(EndDate, "MM/DD/YYYY 00:00:00"))) <> 0 Then EndDate = CDate(Helpers.Utils.StringsHelper.Format(EndDate.AddDays(1), "MM/DD/YYYY 00:00:00"))

    End Sub

    ''' <summary>
    ''' ComputeComplete is raised first; the editor then opens on the reports tab only when the last
    ''' compute entry point set output display on.
    ''' </summary>
    Private Sub mobjfrmCanceller_YoImDone() Handles mobjfrmCanceller.YoImDone
        RaiseEvent ComputeComplete()
        If mblnDisplayOutput = True Then
            displayEFM(2)
        End If
    End Sub
End Class
