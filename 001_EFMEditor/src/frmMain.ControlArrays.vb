' Builds the main form and gathers its indexed control groups into arrays so that code can address
' controls by index. The constructor sizes the arrays, clears the file and path state, sets the
' default instance, runs InitializeComponent, then calls ReLoadForm(False) and frmMain_Load in
' that order. ReLoadForm calls one Initialize method per group. Each method re-creates its array
' and fills it from the individually named controls that InitializeComponent created, so
' ReLoadForm must run after InitializeComponent. Some slots stay Nothing where no control with
' that suffix exists, for example index 0 of mnuFileMRU, lblStar, txtSeasonLimit and Label21.
Option Strict Off
Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Setup order matters here. Arrays and state are reset first, then the default instance is
    ''' chosen, then the designer controls are built, then arrays are filled, and frmMain_Load runs
    ''' last, when every array slot that has a control is already set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' visualControls lists names of the form's components, including both the underscored
        ' single controls such as _txtTag_0 and the array fields such as txtTag that group them.
        visualControls = New String() {"components", "ToolTipMain", "mnuFileNew", "mnuFileOpen", "mnuFileSave", "mnuFileSaveAs", "mnuFileDiv6", "mnuFileReport", "mnuFileResults", "mnuFileDataSummary", _
            "mnuFileDiv4", "mnuFileOpenArray", "mnuFileDiv0", "mnuFilePrintPreview", "mnuFilePrint", "mnuFileMRUSep", "_mnuFileMRU_1", "_mnuFileMRU_2", "_mnuFileMRU_3", "_mnuFileMRU_4", _
            "_mnuFileMRU_5", "mnuRecentProjects", "mnuFileDiv3", "mnuExit", "mnuFile", "mnuEditFlowRegimeAdd", "mnuEditFlowRegimeRename", "mnuEditFlowRegimeReorder", "mnuEditFlowRegimeDelete", "mnuEditDiv1a", _
            "mnuEditDeselect", "mnuEditFlowRegimes", "mnuEditRelationshipAdd", "mnuEditRelationshipRename", "mnuEditRelationshipReorder", "mnuEditRelationshipDuplicate", "mnuEditRelationshipDelete", "mnuEditDiv1c", "mnuEditRelationshipClearAll", "mnuEditRelationships", _
            "mnuEditComboAdd", "mnuEditComboRename", "mnuEditComboReorder", "mnuEditComboDelete", "mnuEditComboDiv2", "mnuEditComboConnectedLayerAdd", "mnuEditComboConnectedLayerDelete", "mnuEditComboConnectedLayer", "mnuEditCombo", "mnuEditDiv5a", _
            "mnuEditGeoqueryTags", "mnuEditDiv6a", "_mnuPPff_0", "_mnuPPff_1", "_mnuPPff_2", "_mnuPPff_3", "_mnuPPff_4", "_mnuPPff_5", "mnuPPffx", "_mnuPPfd_0", _
            "_mnuPPfd_1", "_mnuPPfd_2", "_mnuPPfdx_0", "mnuPP", "_mnuArrays_0", "_mnuArrays_1", "_mnuArrays_2", "mnuArraysFormat", "_mnuUnits_0", "_mnuUnits_1", _
            "mnuEditUnitSystem", "mnuDiv6b", "mnuHandleMissingData", "mnuEditMissingDataIdentifiers", "mnuEditDiv7", "mnuEditRefresh", "mnuEdit", "mnuActivatePlotter", "mnuPlot", "mnuHelpQuickStart", _
            "mnuHelpDiv1", "mnuHelpInstallDemo", "mnuHelpDiv2", "mnuViewTerms", "mnuHelpDiv3", "mnuHelpAbout", "mnuHelp", "MainMenu1", "tmrFlashCancel", "msg", _
            "refresh_Renamed", "StatusBar1", "lblTooltip", "Picture1", "txtInstall", "cmdOpenDSS", "fgTSGrid", "Frame1", "_txtInfo_3", "txtWorkingFolder", _
            "txtEFMPathname", "cmdBrowseWorkingFolder", "_txtInfo_2", "_txtInfo_0", "_txtInfo_1", "CommonDialog1Open", "CommonDialog1Save", "_lblInfo_3", "_lblFileLocation_0", "Label18", _
            "_lblInfo_2", "_lblInfo_0", "_lblInfo_1", "fraModelInfo", "fraBoundingBox2", "_SSTab1_TabPage0", "Label5", "lblDescription", "cmbCriterionSelector", "txtCriterionDescription", _
            "ImageList1", "_optDurType_0", "_optDurType_1", "_optDurType_2", "_optDurType_3", "Text2", "Text1", "_cbTimeSeriesSpec_5", "_cbTimeSeriesSpec_4", "txtLookupFlow", _
            "lblCountPeaksUnits", "Label4", "lblLookupUnits", "_fraQueries_2", "_txtTag_7", "_txtTag_6", "_txtTag_5", "_txtTag_4", "_txtTag_3", "_txtTag_2", _
            "_txtTag_1", "_txtTag_0", "_txtTagLabel_7", "_cmdDots_7", "_txtTagLabel_6", "_cmdDots_6", "_txtTagLabel_5", "_cmdDots_5", "_txtTagLabel_4", "_cmdDots_4", _
            "_txtTagLabel_3", "_cmdDots_3", "_txtTagLabel_2", "_cmdDots_2", "_txtTagLabel_1", "_cmdDots_1", "_txtTagLabel_0", "_cmdDots_0", "_fraQueries_1", "_optTSanalysisType_1", _
            "_optTSanalysisType_0", "fraTSspecOptionLasso", "_optRateCalcType_0", "_optRateCalcType_1", "_optRateCalcType_2", "Frame3", "_txtDurationUserDef_1", "_txtDurationUserDef_0", "cmbDurationValues", "cmbDuration", _
            "_lblDuration_1", "_lblDuration_0", "Frame2", "txtTsWyIndividual", "_cbTimeSeriesSpec_3", "_cbTimeSeriesSpec_2", "_txtTsWyRange_0", "_cbTimeSeriesSpec_1", "cmbExceedancePct", "_optRateParam_0", _
            "_optRateParam_1", "cmbPriorCrit", "_txtTsWyRange_1", "cbSeasonWanted", "txtDuration", "cmbRateOfChangeDays", "_cbStatisticalQueryWanted_1", "_cbStatisticalQueryWanted_2", "txtRateOfChangeValue", "_txtSeasonLimit_1", _
            "_txtSeasonLimit_2", "_cbTimeSeriesSpec_0", "lblTimeSeriesSpecs", "_Line3_0", "_Line2_0", "lblIndividualWaterYear", "_Label21_1", "lblExYear", "_lblWaterYearRange_0", "Label8", _
            "lblratedays", "_lblfrmto_0", "_lblfrmto_1", "lblRateParm", "_lblSeasonLimit_0", "_lblSeasonLimit_1", "_fraQueries_0", "fraBoundingBox", "_cbOptions_0", "_optHypoTrackValue_0", _
            "_cbOptions_1", "_cbOptions_2", "_optHypoTrackValue_1", "_optHypoTrackValue_2", "cmdHypoCurveEdit", "_cbIndex_0", "_cbIndex_1", "_cbIndex_2", "_cbIndex_3", "cmdConfDescriptions", _
            "_cbIndex_4", "_lblWaterYearRange_2", "_lblStar_1", "_lblStar_2", "_lblStar_3", "_lblStar_4", "_lblStar_5", "fraOptions", "_SSTab1_TabPage1", "brwReports", _
            "_SSTab1_TabPage2", "_cboAction_10", "_cboConnectedLayer_10", "_cboAction_11", "_cboConnectedLayer_11", "_cboAction_12", "_cboConnectedLayer_12", "_cboAction_13", "_cboConnectedLayer_13", "_cboAction_14", _
            "_cboConnectedLayer_14", "_cboAction_5", "_cboConnectedLayer_5", "_cboAction_6", "_cboConnectedLayer_6", "_cboAction_7", "_cboConnectedLayer_7", "_cboAction_8", "_cboConnectedLayer_8", "_cboAction_9", _
            "_cboConnectedLayer_9", "_cboConnectedLayer_4", "_cboAction_4", "_cboConnectedLayer_3", "_cboAction_3", "_cboConnectedLayer_2", "_cboAction_2", "_cboConnectedLayer_1", "_cboAction_1", "_cboConnectedLayer_0", _
            "_cboAction_0", "_cboPrimaryLayer_0", "cboCombo", "lblConnectedLayer", "lblAction", "lblPrimaryLayer", "lblCombo", "fraCombo", "fraBoundingBox24", "_SSTab1_TabPage3", _
            "SSTab1", "Line1", "Label3", "Label2", "shpBorder", "fraIntroHelp", "Label21", "Line2", "Line3", "cbIndex", _
            "cbOptions", "cbStatisticalQueryWanted", "cbTimeSeriesSpec", "cboAction", "cboConnectedLayer", "cboPrimaryLayer", "cmdDots", "fraQueries", "lblDuration", "lblFileLocation", _
            "lblInfo", "lblSeasonLimit", "lblStar", "lblWaterYearRange", "lblfrmto", "mnuArrays", "mnuFileMRU", "mnuPPfd", "mnuPPfdx", "mnuPPff", _
            "mnuUnits", "optDurType", "optHypoTrackValue", "optRateCalcType", "optRateParam", "optTSanalysisType", "txtDurationUserDef", "txtInfo", "txtSeasonLimit", "txtTag", _
            "txtTagLabel", "txtTsWyRange", "listBoxComboBoxHelper1"}
        ' Each ReDim takes the highest control index as its upper bound, so ReDim Label21(1) gives
        ' two slots, 0 and 1, both Nothing. The matching Initialize method repeats the same bound,
        ' so a maintainer who adds a control to a group must raise the bound in both places or the
        ' assignment there throws IndexOutOfRangeException.
        ReDim Label21(1)
        ReDim Line2(0)
        ReDim Line3(0)
        ReDim cbIndex(4)
        ReDim cbOptions(2)
        ReDim cbStatisticalQueryWanted(2)
        ReDim cbTimeSeriesSpec(5)
        ReDim cboAction(14)
        ReDim cboConnectedLayer(14)
        ReDim cboPrimaryLayer(0)
        ReDim cmdDots(7)
        ReDim fraQueries(2)
        ReDim lblDuration(1)
        ReDim lblFileLocation(0)
        ReDim lblInfo(3)
        ReDim lblSeasonLimit(1)
        ReDim lblStar(5)
        ReDim lblWaterYearRange(2)
        ReDim lblfrmto(1)
        ReDim mnuArrays(2)
        ReDim mnuFileMRU(5)
        ReDim mnuPPfd(2)
        ReDim mnuPPfdx(0)
        ReDim mnuPPff(5)
        ReDim mnuUnits(1)
        ReDim optDurType(3)
        ReDim optHypoTrackValue(2)
        ReDim optRateCalcType(2)
        ReDim optRateParam(1)
        ReDim optTSanalysisType(1)
        ReDim txtDurationUserDef(1)
        ReDim txtInfo(3)
        ReDim txtSeasonLimit(2)
        ReDim txtTag(7)
        ReDim txtTagLabel(7)
        ReDim txtTsWyRange(1)
        ' Module-level document and file state starts cleared, before InitializeComponent or
        ' frmMain_Load can read it.
        mobjEFM = Nothing
        mcolFilesToDelete = Nothing
        mInitDir = ""
        mInitSaveAsDir = ""
        mstrSummaryDataXmlFilename = ""
        mstrOutputXmlFilename = ""

        ' Only the first qualifying instance becomes the default instance, because later
        ' constructions find m_vb6FormDefInstance already set and skip this block.
        If m_vb6FormDefInstance Is Nothing Then
            ' When m_InitializingDefInstance is True, this instance is taken as the default
            ' without the entry-point test.
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' Assembly.EntryPoint is Nothing when there is no entry method, and then reading
                ' DeclaringType throws. The empty Catch absorbs that, and any reflection failure,
                ' leaving the default instance unset instead of failing construction.
                Try
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        ' The form becomes the default only when the program's entry method is
                        ' declared on this form's own type.
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If

        'This call is required by the Windows Form Designer.
        isInitializingComponent = True
        ' isInitializingComponent is True exactly while InitializeComponent runs. If that call
        ' throws, the flag stays True and the exception leaves the constructor before the arrays
        ' are filled.
        Me.InitializeComponent()
        isInitializingComponent = False
        ' This call must follow InitializeComponent, since the underscored controls it copies into
        ' the arrays are Nothing until then. False skips handler wiring here.
        ReLoadForm(False)
        ' frmMain_Load is called directly as the last step, so it sees populated arrays and the
        ' cleared file state from above.
        frmMain_Load()
    End Sub

#End Region
    ''' <summary>
    ''' Each Initialize call touches only its own array, so their order among themselves does not
    ''' affect the result. The method can be called again to rebuild every array from the current
    ''' underscored controls.
    ''' </summary>
    Public Sub ReLoadForm(ByVal addEvents As Boolean)
        InitializetxtTsWyRange()
        InitializetxtTagLabel()
        InitializetxtTag()
        InitializetxtSeasonLimit()
        InitializetxtInfo()
        InitializetxtDurationUserDef()
        InitializeoptTSanalysisType()
        InitializeoptRateParam()
        InitializeoptRateCalcType()
        InitializeoptHypoTrackValue()
        InitializeoptDurType()
        InitializemnuUnits()
        InitializemnuPPff()
        InitializemnuPPfdx()
        InitializemnuPPfd()
        InitializemnuFileMRU()
        InitializemnuArrays()
        Initializelblfrmto()
        InitializelblWaterYearRange()
        InitializelblStar()
        InitializelblSeasonLimit()
        InitializelblInfo()
        InitializelblFileLocation()
        InitializelblDuration()
        InitializefraQueries()
        InitializecmdDots()
        InitializecboPrimaryLayer()
        InitializecboConnectedLayer()
        InitializecboAction()
        InitializecbTimeSeriesSpec()
        InitializecbStatisticalQueryWanted()
        InitializecbOptions()
        InitializecbIndex()
        InitializeLine3()
        InitializeLine2()
        InitializeLabel21()
        ' The tab index is read after the arrays are rebuilt and becomes the starting value of
        ' SSTab1PreviousTab.
        SSTab1PreviousTab = SSTab1.SelectedIndex
        ' AddHandler adds a further delegate on every call, so calling ReLoadForm(True) twice
        ' would run frmMain_Resize, frmMain_Closing and frmMain_KeyDown twice per event.
        If addEvents Then
            AddHandler Me.Resize, AddressOf Me.frmMain_Resize
            AddHandler Me.Closing, AddressOf Me.frmMain_Closing
            AddHandler Me.KeyDown, AddressOf Me.frmMain_KeyDown
        End If
    End Sub


    ''' <summary>
    ''' ReDim discards the previous array and creates a new one of Nothing entries, and the two
    ''' slots are then filled by suffix. This pattern repeats in every Initialize method below.
    ''' </summary>
    Public Sub InitializetxtTsWyRange()
        ReDim txtTsWyRange(1)
        txtTsWyRange(0) = _txtTsWyRange_0
        txtTsWyRange(1) = _txtTsWyRange_1
    End Sub

    ''' <summary>
    ''' Slot n holds _txtTagLabel_n for n from 0 to 7. Together with txtTag and cmdDots, it forms
    ''' eight index-aligned rows, so index 3 in each refers to the controls with suffix 3.
    ''' </summary>
    Public Sub InitializetxtTagLabel()
        ReDim txtTagLabel(7)
        txtTagLabel(7) = _txtTagLabel_7
        txtTagLabel(6) = _txtTagLabel_6
        txtTagLabel(5) = _txtTagLabel_5
        txtTagLabel(4) = _txtTagLabel_4
        txtTagLabel(3) = _txtTagLabel_3
        txtTagLabel(2) = _txtTagLabel_2
        txtTagLabel(1) = _txtTagLabel_1
        txtTagLabel(0) = _txtTagLabel_0
    End Sub
    Public Sub InitializetxtTag()
        ReDim txtTag(7)
        txtTag(7) = _txtTag_7
        txtTag(6) = _txtTag_6
        txtTag(5) = _txtTag_5
        txtTag(4) = _txtTag_4
        txtTag(3) = _txtTag_3
        txtTag(2) = _txtTag_2
        txtTag(1) = _txtTag_1
        txtTag(0) = _txtTag_0
    End Sub
    ''' <summary>
    ''' Only slots 1 and 2 are filled, and txtSeasonLimit(0) stays Nothing. A loop starting at
    ''' LBound would meet Nothing at index 0.
    ''' </summary>
    Public Sub InitializetxtSeasonLimit()
        ReDim txtSeasonLimit(2)
        txtSeasonLimit(1) = _txtSeasonLimit_1
        txtSeasonLimit(2) = _txtSeasonLimit_2
    End Sub

    ''' <summary>
    ''' All four slots, 0 to 3, are filled, and the assignment order has no effect on the result.
    ''' </summary>
    Public Sub InitializetxtInfo()
        ReDim txtInfo(3)
        txtInfo(3) = _txtInfo_3
        txtInfo(2) = _txtInfo_2
        txtInfo(0) = _txtInfo_0
        txtInfo(1) = _txtInfo_1
    End Sub
    ''' <summary>
    ''' Two user-defined duration boxes, indexes 0 and 1.
    ''' </summary>
    Public Sub InitializetxtDurationUserDef()
        ReDim txtDurationUserDef(1)
        txtDurationUserDef(1) = _txtDurationUserDef_1
        txtDurationUserDef(0) = _txtDurationUserDef_0
    End Sub
    ''' <summary>
    ''' Both slots, 0 and 1, are filled.
    ''' </summary>
    Public Sub InitializeoptTSanalysisType()
        ReDim optTSanalysisType(1)
        optTSanalysisType(1) = _optTSanalysisType_1
        optTSanalysisType(0) = _optTSanalysisType_0
    End Sub
    ''' <summary>
    ''' Slots 0 and 1 are filled, in index order.
    ''' </summary>
    Public Sub InitializeoptRateParam()
        ReDim optRateParam(1)
        optRateParam(0) = _optRateParam_0
        optRateParam(1) = _optRateParam_1
    End Sub
    ''' <summary>
    ''' Three rate-calculation options, indexes 0 to 2.
    ''' </summary>
    Public Sub InitializeoptRateCalcType()
        ReDim optRateCalcType(2)
        optRateCalcType(0) = _optRateCalcType_0
        optRateCalcType(1) = _optRateCalcType_1
        optRateCalcType(2) = _optRateCalcType_2
    End Sub
    ''' <summary>
    ''' Three options, indexes 0 to 2, all filled.
    ''' </summary>
    Public Sub InitializeoptHypoTrackValue()
        ReDim optHypoTrackValue(2)
        optHypoTrackValue(0) = _optHypoTrackValue_0
        optHypoTrackValue(1) = _optHypoTrackValue_1
        optHypoTrackValue(2) = _optHypoTrackValue_2
    End Sub
    ''' <summary>
    ''' Four duration-type options, indexes 0 to 3.
    ''' </summary>
    Public Sub InitializeoptDurType()
        ReDim optDurType(3)
        optDurType(0) = _optDurType_0
        optDurType(1) = _optDurType_1
        optDurType(2) = _optDurType_2
        optDurType(3) = _optDurType_3
    End Sub
    ''' <summary>
    ''' Two unit-system menu items, indexes 0 and 1.
    ''' </summary>
    Public Sub InitializemnuUnits()
        ReDim mnuUnits(1)
        mnuUnits(0) = _mnuUnits_0
        mnuUnits(1) = _mnuUnits_1
    End Sub
    ''' <summary>
    ''' All six slots, 0 to 5, hold menu items.
    ''' </summary>
    Public Sub InitializemnuPPff()

        ReDim mnuPPff(5)
        mnuPPff(0) = _mnuPPff_0
        mnuPPff(1) = _mnuPPff_1
        mnuPPff(2) = _mnuPPff_2
        mnuPPff(3) = _mnuPPff_3
        mnuPPff(4) = _mnuPPff_4
        mnuPPff(5) = _mnuPPff_5
    End Sub
    ''' <summary>
    ''' A one-slot array, so index 0 is the only valid index.
    ''' </summary>
    Public Sub InitializemnuPPfdx()
        ReDim mnuPPfdx(0)
        mnuPPfdx(0) = _mnuPPfdx_0
    End Sub
    ''' <summary>
    ''' Three menu items, indexes 0 to 2.
    ''' </summary>
    Public Sub InitializemnuPPfd()
        ReDim mnuPPfd(2)
        mnuPPfd(0) = _mnuPPfd_0
        mnuPPfd(1) = _mnuPPfd_1
        mnuPPfd(2) = _mnuPPfd_2
    End Sub
    ''' <summary>
    ''' Recent-file items occupy indexes 1 to 5, and mnuFileMRU(0) stays Nothing. Code that walks
    ''' the list should start at 1.
    ''' </summary>
    Public Sub InitializemnuFileMRU()
        ReDim mnuFileMRU(5)
        mnuFileMRU(1) = _mnuFileMRU_1
        mnuFileMRU(2) = _mnuFileMRU_2
        mnuFileMRU(3) = _mnuFileMRU_3
        mnuFileMRU(4) = _mnuFileMRU_4
        mnuFileMRU(5) = _mnuFileMRU_5
    End Sub
    ''' <summary>
    ''' Three menu items, indexes 0 to 2.
    ''' </summary>
    Public Sub InitializemnuArrays()
        ReDim mnuArrays(2)
        mnuArrays(0) = _mnuArrays_0
        mnuArrays(1) = _mnuArrays_1
        mnuArrays(2) = _mnuArrays_2
    End Sub
    ''' <summary>
    ''' Two labels, indexes 0 and 1.
    ''' </summary>
    Public Sub Initializelblfrmto()
        ReDim lblfrmto(1)
        lblfrmto(0) = _lblfrmto_0
        lblfrmto(1) = _lblfrmto_1
    End Sub
    ''' <summary>
    ''' Only indexes 0 and 2 are filled, and lblWaterYearRange(1) stays Nothing, so code must not
    ''' assume the slots are contiguous.
    ''' </summary>
    Public Sub InitializelblWaterYearRange()
        ReDim lblWaterYearRange(2)
        lblWaterYearRange(2) = _lblWaterYearRange_2
        lblWaterYearRange(0) = _lblWaterYearRange_0
    End Sub
    ''' <summary>
    ''' Indexes 1 to 5 are filled, and lblStar(0) stays Nothing.
    ''' </summary>
    Public Sub InitializelblStar()
        ReDim lblStar(5)
        lblStar(1) = _lblStar_1
        lblStar(2) = _lblStar_2
        lblStar(3) = _lblStar_3
        lblStar(4) = _lblStar_4
        lblStar(5) = _lblStar_5
    End Sub
    ''' <summary>
    ''' Two labels, indexes 0 and 1.
    ''' </summary>
    Public Sub InitializelblSeasonLimit()
        ReDim lblSeasonLimit(1)
        lblSeasonLimit(0) = _lblSeasonLimit_0
        lblSeasonLimit(1) = _lblSeasonLimit_1
    End Sub
    ''' <summary>
    ''' All four slots are filled, matching txtInfo index for index.
    ''' </summary>
    Public Sub InitializelblInfo()
        ReDim lblInfo(3)
        lblInfo(3) = _lblInfo_3
        lblInfo(2) = _lblInfo_2
        lblInfo(0) = _lblInfo_0
        lblInfo(1) = _lblInfo_1
    End Sub
    ''' <summary>
    ''' Single label at index 0.
    ''' </summary>
    Public Sub InitializelblFileLocation()
        ReDim lblFileLocation(0)
        lblFileLocation(0) = _lblFileLocation_0
    End Sub
    ''' <summary>
    ''' Both slots, 0 and 1, are filled.
    ''' </summary>
    Public Sub InitializelblDuration()
        ReDim lblDuration(1)
        lblDuration(1) = _lblDuration_1
        lblDuration(0) = _lblDuration_0
    End Sub
    ''' <summary>
    ''' Three query frames, indexes 0 to 2, are all filled.
    ''' </summary>
    Public Sub InitializefraQueries()
        ReDim fraQueries(2)
        fraQueries(2) = _fraQueries_2
        fraQueries(1) = _fraQueries_1
        fraQueries(0) = _fraQueries_0
    End Sub
    ''' <summary>
    ''' Eight buttons, indexes 0 to 7, aligned by index with txtTag and txtTagLabel.
    ''' </summary>
    Public Sub InitializecmdDots()
        ReDim cmdDots(7)
        cmdDots(7) = _cmdDots_7
        cmdDots(6) = _cmdDots_6
        cmdDots(5) = _cmdDots_5
        cmdDots(4) = _cmdDots_4
        cmdDots(3) = _cmdDots_3
        cmdDots(2) = _cmdDots_2
        cmdDots(1) = _cmdDots_1
        cmdDots(0) = _cmdDots_0
    End Sub
    ''' <summary>
    ''' Single combo at index 0.
    ''' </summary>
    Public Sub InitializecboPrimaryLayer()
        ReDim cboPrimaryLayer(0)
        cboPrimaryLayer(0) = _cboPrimaryLayer_0
    End Sub
    ''' <summary>
    ''' All fifteen slots, 0 to 14, are filled. The assignments run out of index order, but each
    ''' slot is set exactly once, so the result is the same.
    ''' </summary>
    Public Sub InitializecboConnectedLayer()
        ReDim cboConnectedLayer(14)
        cboConnectedLayer(10) = _cboConnectedLayer_10
        cboConnectedLayer(11) = _cboConnectedLayer_11
        cboConnectedLayer(12) = _cboConnectedLayer_12
        cboConnectedLayer(13) = _cboConnectedLayer_13
        cboConnectedLayer(14) = _cboConnectedLayer_14
        cboConnectedLayer(5) = _cboConnectedLayer_5
        cboConnectedLayer(6) = _cboConnectedLayer_6
        cboConnectedLayer(7) = _cboConnectedLayer_7
        cboConnectedLayer(8) = _cboConnectedLayer_8
        cboConnectedLayer(9) = _cboConnectedLayer_9
        cboConnectedLayer(4) = _cboConnectedLayer_4
        cboConnectedLayer(3) = _cboConnectedLayer_3
        cboConnectedLayer(2) = _cboConnectedLayer_2
        cboConnectedLayer(1) = _cboConnectedLayer_1
        cboConnectedLayer(0) = _cboConnectedLayer_0
    End Sub
    ''' <summary>
    ''' All fifteen slots, 0 to 14, are filled. cboAction(n) and cboConnectedLayer(n) come from
    ''' controls with the same suffix n, so the two arrays pair up by index.
    ''' </summary>
    Public Sub InitializecboAction()
        ReDim cboAction(14)

        cboAction(10) = _cboAction_10
        cboAction(11) = _cboAction_11
        cboAction(12) = _cboAction_12
        cboAction(13) = _cboAction_13
        cboAction(14) = _cboAction_14
        cboAction(5) = _cboAction_5
        cboAction(6) = _cboAction_6
        cboAction(7) = _cboAction_7
        cboAction(8) = _cboAction_8
        cboAction(9) = _cboAction_9
        cboAction(4) = _cboAction_4
        cboAction(3) = _cboAction_3
        cboAction(2) = _cboAction_2
        cboAction(1) = _cboAction_1
        cboAction(0) = _cboAction_0
    End Sub
    ''' <summary>
    ''' Six check boxes, indexes 0 to 5, all filled.
    ''' </summary>
    Public Sub InitializecbTimeSeriesSpec()

        ReDim cbTimeSeriesSpec(5)
        cbTimeSeriesSpec(5) = _cbTimeSeriesSpec_5
        cbTimeSeriesSpec(4) = _cbTimeSeriesSpec_4
        cbTimeSeriesSpec(3) = _cbTimeSeriesSpec_3
        cbTimeSeriesSpec(2) = _cbTimeSeriesSpec_2
        cbTimeSeriesSpec(1) = _cbTimeSeriesSpec_1
        cbTimeSeriesSpec(0) = _cbTimeSeriesSpec_0

    End Sub
    ''' <summary>
    ''' Only slots 1 and 2 are filled, and cbStatisticalQueryWanted(0) stays Nothing.
    ''' </summary>
    Public Sub InitializecbStatisticalQueryWanted()
        ReDim cbStatisticalQueryWanted(2)
        cbStatisticalQueryWanted(1) = _cbStatisticalQueryWanted_1
        cbStatisticalQueryWanted(2) = _cbStatisticalQueryWanted_2
    End Sub
    ''' <summary>
    ''' Three check boxes, indexes 0 to 2.
    ''' </summary>
    Public Sub InitializecbOptions()
        ReDim cbOptions(2)
        cbOptions(0) = _cbOptions_0
        cbOptions(1) = _cbOptions_1
        cbOptions(2) = _cbOptions_2
    End Sub
    ''' <summary>
    ''' Five check boxes, indexes 0 to 4.
    ''' </summary>
    Public Sub InitializecbIndex()
        ReDim cbIndex(4)
        cbIndex(0) = _cbIndex_0
        cbIndex(1) = _cbIndex_1
        cbIndex(2) = _cbIndex_2
        cbIndex(3) = _cbIndex_3
        cbIndex(4) = _cbIndex_4
    End Sub
    ''' <summary>
    ''' Single-slot array holding _Line3_0.
    ''' </summary>
    Public Sub InitializeLine3()
        ReDim Line3(0)
        Line3(0) = _Line3_0
    End Sub
    ''' <summary>
    ''' Single-slot array holding _Line2_0.
    ''' </summary>
    Public Sub InitializeLine2()
        ReDim Line2(0)
        Line2(0) = _Line2_0
    End Sub
    ''' <summary>
    ''' Label21 has two slots, but only index 1 is filled, and Label21(0) stays Nothing.
    ''' </summary>
    Public Sub InitializeLabel21()
        ReDim Label21(1)

        Label21(1) = _Label21_1
    End Sub

    ''' <summary>
    ''' As a WithEvents field, any handlers declared with Handles on mobjfrmCanceller attach when it
    ''' is assigned and detach when it is reassigned or set to Nothing.
    ''' </summary>
    Private WithEvents mobjfrmCanceller As frmCanceller

End Class
