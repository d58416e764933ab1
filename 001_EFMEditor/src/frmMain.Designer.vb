Partial Class frmMain
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Private WithEvents _mnuPPff_1 As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents _mnuPPff_2 As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents _mnuPPff_3 As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents _mnuPPff_4 As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents _mnuPPff_5 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuPPffx As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents _mnuPPfd_0 As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents _mnuPPfd_1 As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents _mnuPPfd_2 As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents _mnuPPfdx_0 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuPP As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents _mnuArrays_0 As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents _mnuArrays_1 As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents _mnuArrays_2 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuArraysFormat As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents _mnuUnits_0 As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents _mnuUnits_1 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEditUnitSystem As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuDiv6b As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuHandleMissingData As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEditMissingDataIdentifiers As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEditDiv7 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuEditRefresh As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuActivatePlotter As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuPlot As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuHelpQuickStart As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuHelpDiv1 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuHelpInstallDemo As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuHelpDiv2 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuViewTerms As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuHelpDiv3 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuHelpAbout As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	Public WithEvents tmrFlashCancel As System.Windows.Forms.Timer
	Public WithEvents msg As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents refresh_Renamed As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents StatusBar1 As System.Windows.Forms.StatusStrip
    Public WithEvents cmdOpenDSS As Button
    Public WithEvents fgTSGrid As FlexCell.Grid
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Private WithEvents _txtInfo_3 As System.Windows.Forms.TextBox
    Public WithEvents txtWorkingFolder As TextBox
    Public WithEvents txtEFMPathname As TextBox
    Public WithEvents cmdBrowseWorkingFolder As Button
    Private WithEvents _txtInfo_2 As TextBox
    Private WithEvents _txtInfo_0 As TextBox
    Private WithEvents _txtInfo_1 As TextBox
    Private WithEvents _lblInfo_3 As Label
    Private WithEvents _lblFileLocation_0 As Label
    Public WithEvents Label18 As Label
    Private WithEvents _lblInfo_2 As Label
    Private WithEvents _lblInfo_0 As Label
    Private WithEvents _lblInfo_1 As Label
    Public WithEvents fraModelInfo As GroupBox
    Public WithEvents fraBoundingBox2 As Panel
    Private WithEvents _SSTab1_TabPage0 As TabPage
    Public WithEvents Label5 As Label
    Public WithEvents lblDescription As Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTipMain = New System.Windows.Forms.ToolTip(Me.components)
		Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuFileSave = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuFileSaveAs = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuFileDiv6 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuFileReport = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuFileResults = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuFileDataSummary = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuFileDiv4 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuFileOpenArray = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuFileDiv0 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuFilePrintPreview = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuFileMRUSep = New System.Windows.Forms.ToolStripSeparator
		Me._mnuFileMRU_1 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnuFileMRU_2 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnuFileMRU_3 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnuFileMRU_4 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnuFileMRU_5 = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuRecentProjects = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuFileDiv3 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditFlowRegimeAdd = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditFlowRegimeRename = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditFlowRegimeReorder = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditFlowRegimeDelete = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditDiv1a = New System.Windows.Forms.ToolStripSeparator
		Me.mnuEditDeselect = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditFlowRegimes = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditRelationshipAdd = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditRelationshipRename = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditRelationshipReorder = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditRelationshipDuplicate = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditRelationshipDelete = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditDiv1c = New System.Windows.Forms.ToolStripSeparator
		Me.mnuEditRelationshipClearAll = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditRelationships = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditComboAdd = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditComboRename = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditComboReorder = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditComboDelete = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditComboDiv2 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuEditComboConnectedLayerAdd = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditComboConnectedLayerDelete = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditComboConnectedLayer = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditCombo = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditDiv5a = New System.Windows.Forms.ToolStripSeparator
		Me.mnuEditGeoqueryTags = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditDiv6a = New System.Windows.Forms.ToolStripSeparator
		Me._mnuPPff_0 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnuPPff_1 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnuPPff_2 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnuPPff_3 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnuPPff_4 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnuPPff_5 = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuPPffx = New System.Windows.Forms.ToolStripMenuItem
		Me._mnuPPfd_0 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnuPPfd_1 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnuPPfd_2 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnuPPfdx_0 = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuPP = New System.Windows.Forms.ToolStripMenuItem
		Me._mnuArrays_0 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnuArrays_1 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnuArrays_2 = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuArraysFormat = New System.Windows.Forms.ToolStripMenuItem
		Me._mnuUnits_0 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnuUnits_1 = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditUnitSystem = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDiv6b = New System.Windows.Forms.ToolStripSeparator
		Me.mnuHandleMissingData = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditMissingDataIdentifiers = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditDiv7 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuEditRefresh = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuActivatePlotter = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuPlot = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuHelpQuickStart = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuHelpDiv1 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuHelpInstallDemo = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuHelpDiv2 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuViewTerms = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuHelpDiv3 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip
		Me.tmrFlashCancel = New System.Windows.Forms.Timer(Me.components)
		Me.msg = New System.Windows.Forms.ToolStripStatusLabel
		Me.refresh_Renamed = New System.Windows.Forms.ToolStripStatusLabel
		Me.StatusBar1 = New System.Windows.Forms.StatusStrip
		Me.cmdOpenDSS = New System.Windows.Forms.Button
		Me.fgTSGrid = New FlexCell.Grid
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me._txtInfo_3 = New System.Windows.Forms.TextBox
		Me.txtWorkingFolder = New System.Windows.Forms.TextBox
		Me.txtEFMPathname = New System.Windows.Forms.TextBox
		Me.cmdBrowseWorkingFolder = New System.Windows.Forms.Button
		Me._txtInfo_2 = New System.Windows.Forms.TextBox
		Me._txtInfo_0 = New System.Windows.Forms.TextBox
		Me._txtInfo_1 = New System.Windows.Forms.TextBox
		Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog
		Me.CommonDialog1Save = New System.Windows.Forms.SaveFileDialog
		Me._lblInfo_3 = New System.Windows.Forms.Label
		Me._lblFileLocation_0 = New System.Windows.Forms.Label
		Me.Label18 = New System.Windows.Forms.Label
		Me._lblInfo_2 = New System.Windows.Forms.Label
		Me._lblInfo_0 = New System.Windows.Forms.Label
		Me._lblInfo_1 = New System.Windows.Forms.Label
		Me.fraModelInfo = New System.Windows.Forms.GroupBox
		Me.fraBoundingBox2 = New System.Windows.Forms.Panel
		Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage
		Me.Label5 = New System.Windows.Forms.Label
		Me.lblDescription = New System.Windows.Forms.Label
		Me.cmbCriterionSelector = New System.Windows.Forms.ComboBox
		Me.txtCriterionDescription = New System.Windows.Forms.TextBox
		Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
		Me._optDurType_0 = New System.Windows.Forms.RadioButton
		Me._optDurType_1 = New System.Windows.Forms.RadioButton
		Me._optDurType_2 = New System.Windows.Forms.RadioButton
		Me._optDurType_3 = New System.Windows.Forms.RadioButton
		Me.Text2 = New System.Windows.Forms.TextBox
		Me.Text1 = New System.Windows.Forms.TextBox
		Me._cbTimeSeriesSpec_5 = New System.Windows.Forms.CheckBox
		Me._cbTimeSeriesSpec_4 = New System.Windows.Forms.CheckBox
		Me.txtLookupFlow = New System.Windows.Forms.TextBox
		Me.lblCountPeaksUnits = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.lblLookupUnits = New System.Windows.Forms.Label
		Me._fraQueries_2 = New System.Windows.Forms.GroupBox
		Me._txtTag_7 = New System.Windows.Forms.TextBox
		Me._txtTag_6 = New System.Windows.Forms.TextBox
		Me._txtTag_5 = New System.Windows.Forms.TextBox
		Me._txtTag_4 = New System.Windows.Forms.TextBox
		Me._txtTag_3 = New System.Windows.Forms.TextBox
		Me._txtTag_2 = New System.Windows.Forms.TextBox
		Me._txtTag_1 = New System.Windows.Forms.TextBox
		Me._txtTag_0 = New System.Windows.Forms.TextBox
		Me._txtTagLabel_7 = New System.Windows.Forms.TextBox
		Me._cmdDots_7 = New System.Windows.Forms.Button
		Me._txtTagLabel_6 = New System.Windows.Forms.TextBox
		Me._cmdDots_6 = New System.Windows.Forms.Button
		Me._txtTagLabel_5 = New System.Windows.Forms.TextBox
		Me._cmdDots_5 = New System.Windows.Forms.Button
		Me._txtTagLabel_4 = New System.Windows.Forms.TextBox
		Me._cmdDots_4 = New System.Windows.Forms.Button
		Me._txtTagLabel_3 = New System.Windows.Forms.TextBox
		Me._cmdDots_3 = New System.Windows.Forms.Button
		Me._txtTagLabel_2 = New System.Windows.Forms.TextBox
		Me._cmdDots_2 = New System.Windows.Forms.Button
		Me._txtTagLabel_1 = New System.Windows.Forms.TextBox
		Me._cmdDots_1 = New System.Windows.Forms.Button
		Me._txtTagLabel_0 = New System.Windows.Forms.TextBox
		Me._cmdDots_0 = New System.Windows.Forms.Button
		Me._fraQueries_1 = New System.Windows.Forms.GroupBox
		Me._optTSanalysisType_1 = New System.Windows.Forms.RadioButton
		Me._optTSanalysisType_0 = New System.Windows.Forms.RadioButton
		Me.fraTSspecOptionLasso = New System.Windows.Forms.Panel
		Me._optRateCalcType_0 = New System.Windows.Forms.RadioButton
		Me._optRateCalcType_1 = New System.Windows.Forms.RadioButton
		Me._optRateCalcType_2 = New System.Windows.Forms.RadioButton
		Me.Frame3 = New System.Windows.Forms.Panel
		Me._txtDurationUserDef_1 = New System.Windows.Forms.TextBox
		Me._txtDurationUserDef_0 = New System.Windows.Forms.TextBox
		Me.cmbDurationValues = New System.Windows.Forms.ComboBox
		Me.cmbDuration = New System.Windows.Forms.ComboBox
		Me._lblDuration_1 = New System.Windows.Forms.Label
		Me._lblDuration_0 = New System.Windows.Forms.Label
		Me.Frame2 = New System.Windows.Forms.Panel
		Me.txtTsWyIndividual = New System.Windows.Forms.TextBox
		Me._cbTimeSeriesSpec_3 = New System.Windows.Forms.CheckBox
		Me._cbTimeSeriesSpec_2 = New System.Windows.Forms.CheckBox
		Me._txtTsWyRange_0 = New System.Windows.Forms.TextBox
		Me._cbTimeSeriesSpec_1 = New System.Windows.Forms.CheckBox
		Me.cmbExceedancePct = New System.Windows.Forms.ComboBox
		Me._optRateParam_0 = New System.Windows.Forms.RadioButton
		Me._optRateParam_1 = New System.Windows.Forms.RadioButton
		Me.cmbPriorCrit = New System.Windows.Forms.ComboBox
		Me._txtTsWyRange_1 = New System.Windows.Forms.TextBox
		Me.cbSeasonWanted = New System.Windows.Forms.CheckBox
		Me.txtDuration = New System.Windows.Forms.TextBox
		Me.cmbRateOfChangeDays = New System.Windows.Forms.ComboBox
		Me._cbStatisticalQueryWanted_1 = New System.Windows.Forms.CheckBox
		Me._cbStatisticalQueryWanted_2 = New System.Windows.Forms.CheckBox
		Me.txtRateOfChangeValue = New System.Windows.Forms.TextBox
		Me._txtSeasonLimit_1 = New System.Windows.Forms.TextBox
		Me._txtSeasonLimit_2 = New System.Windows.Forms.TextBox
		Me._cbTimeSeriesSpec_0 = New System.Windows.Forms.CheckBox
		Me.lblTimeSeriesSpecs = New System.Windows.Forms.Label
		Me._Line3_0 = New System.Windows.Forms.Label
		Me._Line2_0 = New System.Windows.Forms.Label
		Me.lblIndividualWaterYear = New System.Windows.Forms.Label
		Me._Label21_1 = New System.Windows.Forms.Label
		Me.lblExYear = New System.Windows.Forms.Label
		Me._lblWaterYearRange_0 = New System.Windows.Forms.Label
		Me.Label8 = New System.Windows.Forms.Label
		Me.lblratedays = New System.Windows.Forms.Label
		Me._lblfrmto_0 = New System.Windows.Forms.Label
		Me._lblfrmto_1 = New System.Windows.Forms.Label
		Me.lblRateParm = New System.Windows.Forms.Label
		Me._lblSeasonLimit_0 = New System.Windows.Forms.Label
		Me._lblSeasonLimit_1 = New System.Windows.Forms.Label
		Me._fraQueries_0 = New System.Windows.Forms.GroupBox
		Me.fraBoundingBox = New System.Windows.Forms.Panel
		Me._cbOptions_0 = New System.Windows.Forms.CheckBox
		Me._optHypoTrackValue_0 = New System.Windows.Forms.RadioButton
		Me._cbOptions_1 = New System.Windows.Forms.CheckBox
		Me._cbOptions_2 = New System.Windows.Forms.CheckBox
		Me._optHypoTrackValue_1 = New System.Windows.Forms.RadioButton
		Me._optHypoTrackValue_2 = New System.Windows.Forms.RadioButton
		Me.cmdHypoCurveEdit = New System.Windows.Forms.Button
		Me._cbIndex_0 = New System.Windows.Forms.CheckBox
		Me._cbIndex_1 = New System.Windows.Forms.CheckBox
		Me._cbIndex_2 = New System.Windows.Forms.CheckBox
		Me._cbIndex_3 = New System.Windows.Forms.CheckBox
		Me.cmdConfDescriptions = New System.Windows.Forms.Button
		Me._cbIndex_4 = New System.Windows.Forms.CheckBox
		Me._lblWaterYearRange_2 = New System.Windows.Forms.Label
		Me._lblStar_1 = New System.Windows.Forms.Label
		Me._lblStar_2 = New System.Windows.Forms.Label
		Me._lblStar_3 = New System.Windows.Forms.Label
		Me._lblStar_4 = New System.Windows.Forms.Label
		Me._lblStar_5 = New System.Windows.Forms.Label
		Me.fraOptions = New System.Windows.Forms.GroupBox
		Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage
		Me.brwReports = New System.Windows.Forms.WebBrowser
		Me._SSTab1_TabPage2 = New System.Windows.Forms.TabPage
		Me._cboAction_10 = New System.Windows.Forms.ComboBox
		Me._cboConnectedLayer_10 = New System.Windows.Forms.ComboBox
		Me._cboAction_11 = New System.Windows.Forms.ComboBox
		Me._cboConnectedLayer_11 = New System.Windows.Forms.ComboBox
		Me._cboAction_12 = New System.Windows.Forms.ComboBox
		Me._cboConnectedLayer_12 = New System.Windows.Forms.ComboBox
		Me._cboAction_13 = New System.Windows.Forms.ComboBox
		Me._cboConnectedLayer_13 = New System.Windows.Forms.ComboBox
		Me._cboAction_14 = New System.Windows.Forms.ComboBox
		Me._cboConnectedLayer_14 = New System.Windows.Forms.ComboBox
		Me._cboAction_5 = New System.Windows.Forms.ComboBox
		Me._cboConnectedLayer_5 = New System.Windows.Forms.ComboBox
		Me._cboAction_6 = New System.Windows.Forms.ComboBox
		Me._cboConnectedLayer_6 = New System.Windows.Forms.ComboBox
		Me._cboAction_7 = New System.Windows.Forms.ComboBox
		Me._cboConnectedLayer_7 = New System.Windows.Forms.ComboBox
		Me._cboAction_8 = New System.Windows.Forms.ComboBox
		Me._cboConnectedLayer_8 = New System.Windows.Forms.ComboBox
		Me._cboAction_9 = New System.Windows.Forms.ComboBox
		Me._cboConnectedLayer_9 = New System.Windows.Forms.ComboBox
		Me._cboConnectedLayer_4 = New System.Windows.Forms.ComboBox
		Me._cboAction_4 = New System.Windows.Forms.ComboBox
		Me._cboConnectedLayer_3 = New System.Windows.Forms.ComboBox
		Me._cboAction_3 = New System.Windows.Forms.ComboBox
		Me._cboConnectedLayer_2 = New System.Windows.Forms.ComboBox
		Me._cboAction_2 = New System.Windows.Forms.ComboBox
		Me._cboConnectedLayer_1 = New System.Windows.Forms.ComboBox
		Me._cboAction_1 = New System.Windows.Forms.ComboBox
		Me._cboConnectedLayer_0 = New System.Windows.Forms.ComboBox
		Me._cboAction_0 = New System.Windows.Forms.ComboBox
		Me._cboPrimaryLayer_0 = New System.Windows.Forms.ComboBox
		Me.cboCombo = New System.Windows.Forms.ComboBox
		Me.lblConnectedLayer = New System.Windows.Forms.Label
		Me.lblAction = New System.Windows.Forms.Label
		Me.lblPrimaryLayer = New System.Windows.Forms.Label
		Me.lblCombo = New System.Windows.Forms.Label
		Me.fraCombo = New System.Windows.Forms.GroupBox
		Me.fraBoundingBox24 = New System.Windows.Forms.Panel
		Me._SSTab1_TabPage3 = New System.Windows.Forms.TabPage
		Me.SSTab1 = New System.Windows.Forms.TabControl
		Me.Line1 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.shpBorder = New Helpers.Gui.ShapeHelper
		Me.fraIntroHelp = New System.Windows.Forms.Panel
		Me.listBoxComboBoxHelper1 = New Helpers.Gui.ListControlHelper(Me.components)
		Me.MainMenu1.SuspendLayout()
		Me.StatusBar1.SuspendLayout()
		Me.SSTab1.SuspendLayout()
		Me._SSTab1_TabPage0.SuspendLayout()
		Me.fraBoundingBox2.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.fraModelInfo.SuspendLayout()
		Me._SSTab1_TabPage1.SuspendLayout()
		Me.fraBoundingBox.SuspendLayout()
		Me._fraQueries_2.SuspendLayout()
		Me._fraQueries_1.SuspendLayout()
		Me._fraQueries_0.SuspendLayout()
		Me.fraTSspecOptionLasso.SuspendLayout()
		Me.Frame3.SuspendLayout()
		Me.Frame2.SuspendLayout()
		Me.fraOptions.SuspendLayout()
		Me._SSTab1_TabPage2.SuspendLayout()
		Me._SSTab1_TabPage3.SuspendLayout()
		Me.fraBoundingBox24.SuspendLayout()
		Me.fraCombo.SuspendLayout()
		Me.fraIntroHelp.SuspendLayout()
		CType(Me.listBoxComboBoxHelper1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'MainMenu1
		'
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuPlot, Me.mnuHelp})
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.Size = New System.Drawing.Size(729, 24)
		Me.MainMenu1.TabIndex = 0
		'
		'mnuFile
		'
		Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.mnuFileSave, Me.mnuFileSaveAs, Me.mnuFileDiv6, Me.mnuFileReport, Me.mnuFileResults, Me.mnuFileDataSummary, Me.mnuFileDiv4, Me.mnuFileOpenArray, Me.mnuFileDiv0, Me.mnuFilePrintPreview, Me.mnuFilePrint, Me.mnuFileMRUSep, Me.mnuRecentProjects, Me.mnuFileDiv3, Me.mnuExit})
		Me.mnuFile.Name = "mnuFile"
		Me.mnuFile.Text = "&File"
		'
		'mnuFileNew
		'
		Me.mnuFileNew.Name = "mnuFileNew"
		Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
		Me.mnuFileNew.Text = "&New"
		'
		'mnuFileOpen
		'
		Me.mnuFileOpen.Name = "mnuFileOpen"
		Me.mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
		Me.mnuFileOpen.Text = "&Open..."
		'
		'mnuFileSave
		'
		Me.mnuFileSave.Name = "mnuFileSave"
		Me.mnuFileSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
		Me.mnuFileSave.Text = "&Save"
		'
		'mnuFileSaveAs
		'
		Me.mnuFileSaveAs.Name = "mnuFileSaveAs"
		Me.mnuFileSaveAs.Text = "Save &As..."
		'
		'mnuFileDiv6
		'
		Me.mnuFileDiv6.Name = "mnuFileDiv6"
		'
		'mnuFileReport
		'
		Me.mnuFileReport.Name = "mnuFileReport"
		Me.mnuFileReport.Text = "&Report"
		'
		'mnuFileResults
		'
		Me.mnuFileResults.Name = "mnuFileResults"
		Me.mnuFileResults.Text = "Res&ults"
		'
		'mnuFileDataSummary
		'
		Me.mnuFileDataSummary.Name = "mnuFileDataSummary"
		Me.mnuFileDataSummary.Text = "Data su&mmary"
		'
		'mnuFileDiv4
		'
		Me.mnuFileDiv4.Name = "mnuFileDiv4"
		'
		'mnuFileOpenArray
		'
		Me.mnuFileOpenArray.Name = "mnuFileOpenArray"
		Me.mnuFileOpenArray.Text = "Open arra&y..."
		'
		'mnuFileDiv0
		'
		Me.mnuFileDiv0.Name = "mnuFileDiv0"
		'
		'mnuFilePrintPreview
		'
		Me.mnuFilePrintPreview.Name = "mnuFilePrintPreview"
		Me.mnuFilePrintPreview.Text = "Print pre&view"
		'
		'mnuFilePrint
		'
		Me.mnuFilePrint.Name = "mnuFilePrint"
		Me.mnuFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
		Me.mnuFilePrint.Text = "&Print"
		'
		'mnuFileMRUSep
		'
		Me.mnuFileMRUSep.Name = "mnuFileMRUSep"
		'
		'mnuRecentProjects
		'
		Me.mnuRecentProjects.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnuFileMRU_1, Me._mnuFileMRU_2, Me._mnuFileMRU_3, Me._mnuFileMRU_4, Me._mnuFileMRU_5})
		Me.mnuRecentProjects.Name = "mnuRecentProjects"
		Me.mnuRecentProjects.Text = "Recent pro&jects"
		'
		'_mnuFileMRU_1
		'
		Me._mnuFileMRU_1.Name = "_mnuFileMRU_1"
		Me._mnuFileMRU_1.Text = "&1 "
		'
		'_mnuFileMRU_2
		'
		Me._mnuFileMRU_2.Name = "_mnuFileMRU_2"
		Me._mnuFileMRU_2.Text = "&2 "
		'
		'_mnuFileMRU_3
		'
		Me._mnuFileMRU_3.Name = "_mnuFileMRU_3"
		Me._mnuFileMRU_3.Text = "&3 "
		'
		'_mnuFileMRU_4
		'
		Me._mnuFileMRU_4.Name = "_mnuFileMRU_4"
		Me._mnuFileMRU_4.Text = "&4 "
		'
		'_mnuFileMRU_5
		'
		Me._mnuFileMRU_5.Name = "_mnuFileMRU_5"
		Me._mnuFileMRU_5.Text = "&5 "
		'
		'mnuFileDiv3
		'
		Me.mnuFileDiv3.Name = "mnuFileDiv3"
		'
		'mnuExit
		'
		Me.mnuExit.Name = "mnuExit"
		Me.mnuExit.Text = "E&xit"
		'
		'mnuEdit
		'
		Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditFlowRegimes, Me.mnuEditRelationships, Me.mnuEditCombo, Me.mnuEditDiv5a, Me.mnuEditGeoqueryTags, Me.mnuEditDiv6a, Me.mnuPP, Me.mnuArraysFormat, Me.mnuEditUnitSystem, Me.mnuDiv6b, Me.mnuHandleMissingData, Me.mnuEditMissingDataIdentifiers, Me.mnuEditDiv7, Me.mnuEditRefresh})
		Me.mnuEdit.Name = "mnuEdit"
		Me.mnuEdit.Text = "&Edit"
		'
		'mnuEditFlowRegimes
		'
		Me.mnuEditFlowRegimes.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditFlowRegimeAdd, Me.mnuEditFlowRegimeRename, Me.mnuEditFlowRegimeReorder, Me.mnuEditFlowRegimeDelete, Me.mnuEditDiv1a, Me.mnuEditDeselect})
		Me.mnuEditFlowRegimes.Name = "mnuEditFlowRegimes"
		Me.mnuEditFlowRegimes.Text = "&Flow regimes"
		'
		'mnuEditFlowRegimeAdd
		'
		Me.mnuEditFlowRegimeAdd.Name = "mnuEditFlowRegimeAdd"
		Me.mnuEditFlowRegimeAdd.Text = "&Add..."
		'
		'mnuEditFlowRegimeRename
		'
		Me.mnuEditFlowRegimeRename.Name = "mnuEditFlowRegimeRename"
		Me.mnuEditFlowRegimeRename.Text = "Re&name..."
		'
		'mnuEditFlowRegimeReorder
		'
		Me.mnuEditFlowRegimeReorder.Name = "mnuEditFlowRegimeReorder"
		Me.mnuEditFlowRegimeReorder.Text = "Re&order..."
		'
		'mnuEditFlowRegimeDelete
		'
		Me.mnuEditFlowRegimeDelete.Name = "mnuEditFlowRegimeDelete"
		Me.mnuEditFlowRegimeDelete.Text = "&Delete..."
		'
		'mnuEditDiv1a
		'
		Me.mnuEditDiv1a.Name = "mnuEditDiv1a"
		'
		'mnuEditDeselect
		'
		Me.mnuEditDeselect.Name = "mnuEditDeselect"
		Me.mnuEditDeselect.Text = "D&eselect"
		'
		'mnuEditRelationships
		'
		Me.mnuEditRelationships.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditRelationshipAdd, Me.mnuEditRelationshipRename, Me.mnuEditRelationshipReorder, Me.mnuEditRelationshipDuplicate, Me.mnuEditRelationshipDelete, Me.mnuEditDiv1c, Me.mnuEditRelationshipClearAll})
		Me.mnuEditRelationships.Name = "mnuEditRelationships"
		Me.mnuEditRelationships.Text = "&Relationships"
		'
		'mnuEditRelationshipAdd
		'
		Me.mnuEditRelationshipAdd.Name = "mnuEditRelationshipAdd"
		Me.mnuEditRelationshipAdd.Text = "&Add..."
		'
		'mnuEditRelationshipRename
		'
		Me.mnuEditRelationshipRename.Name = "mnuEditRelationshipRename"
		Me.mnuEditRelationshipRename.Text = "Re&name..."
		'
		'mnuEditRelationshipReorder
		'
		Me.mnuEditRelationshipReorder.Name = "mnuEditRelationshipReorder"
		Me.mnuEditRelationshipReorder.Text = "Re&order..."
		'
		'mnuEditRelationshipDuplicate
		'
		Me.mnuEditRelationshipDuplicate.Name = "mnuEditRelationshipDuplicate"
		Me.mnuEditRelationshipDuplicate.Text = "D&uplicate..."
		'
		'mnuEditRelationshipDelete
		'
		Me.mnuEditRelationshipDelete.Name = "mnuEditRelationshipDelete"
		Me.mnuEditRelationshipDelete.Text = "&Delete..."
		'
		'mnuEditDiv1c
		'
		Me.mnuEditDiv1c.Name = "mnuEditDiv1c"
		'
		'mnuEditRelationshipClearAll
		'
		Me.mnuEditRelationshipClearAll.Name = "mnuEditRelationshipClearAll"
		Me.mnuEditRelationshipClearAll.Text = "&Clear all"
		'
		'mnuEditCombo
		'
		Me.mnuEditCombo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditComboAdd, Me.mnuEditComboRename, Me.mnuEditComboReorder, Me.mnuEditComboDelete, Me.mnuEditComboDiv2, Me.mnuEditComboConnectedLayer})
		Me.mnuEditCombo.Name = "mnuEditCombo"
		Me.mnuEditCombo.Text = "&Combo relationships"
		'
		'mnuEditComboAdd
		'
		Me.mnuEditComboAdd.Name = "mnuEditComboAdd"
		Me.mnuEditComboAdd.Text = "&Add..."
		'
		'mnuEditComboRename
		'
		Me.mnuEditComboRename.Name = "mnuEditComboRename"
		Me.mnuEditComboRename.Text = "Re&name..."
		'
		'mnuEditComboReorder
		'
		Me.mnuEditComboReorder.Name = "mnuEditComboReorder"
		Me.mnuEditComboReorder.Text = "Re&order..."
		'
		'mnuEditComboDelete
		'
		Me.mnuEditComboDelete.Name = "mnuEditComboDelete"
		Me.mnuEditComboDelete.Text = "&Delete..."
		'
		'mnuEditComboDiv2
		'
		Me.mnuEditComboDiv2.Name = "mnuEditComboDiv2"
		'
		'mnuEditComboConnectedLayer
		'
		Me.mnuEditComboConnectedLayer.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditComboConnectedLayerAdd, Me.mnuEditComboConnectedLayerDelete})
		Me.mnuEditComboConnectedLayer.Name = "mnuEditComboConnectedLayer"
		Me.mnuEditComboConnectedLayer.Text = "&Connected layer"
		'
		'mnuEditComboConnectedLayerAdd
		'
		Me.mnuEditComboConnectedLayerAdd.Name = "mnuEditComboConnectedLayerAdd"
		Me.mnuEditComboConnectedLayerAdd.Text = "&Add"
		'
		'mnuEditComboConnectedLayerDelete
		'
		Me.mnuEditComboConnectedLayerDelete.Name = "mnuEditComboConnectedLayerDelete"
		Me.mnuEditComboConnectedLayerDelete.Text = "&Delete"
		'
		'mnuEditDiv5a
		'
		Me.mnuEditDiv5a.Name = "mnuEditDiv5a"
		'
		'mnuEditGeoqueryTags
		'
		Me.mnuEditGeoqueryTags.Name = "mnuEditGeoqueryTags"
		Me.mnuEditGeoqueryTags.Text = "&Geoquery tags..."
		'
		'mnuEditDiv6a
		'
		Me.mnuEditDiv6a.Name = "mnuEditDiv6a"
		'
		'mnuPP
		'
		Me.mnuPP.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPPffx, Me._mnuPPfdx_0})
		Me.mnuPP.Name = "mnuPP"
		Me.mnuPP.Text = "&Plotting position"
		'
		'mnuPPffx
		'
		Me.mnuPPffx.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnuPPff_0, Me._mnuPPff_1, Me._mnuPPff_2, Me._mnuPPff_3, Me._mnuPPff_4, Me._mnuPPff_5})
		Me.mnuPPffx.Name = "mnuPPffx"
		Me.mnuPPffx.Text = "Flow &frequency"
		'
		'_mnuPPff_0
		'
		Me._mnuPPff_0.Name = "_mnuPPff_0"
		Me._mnuPPff_0.Text = "&Weibull"
		'
		'_mnuPPff_1
		'
		Me._mnuPPff_1.Name = "_mnuPPff_1"
		Me._mnuPPff_1.Text = "&Filliben"
		'
		'_mnuPPff_2
		'
		Me._mnuPPff_2.Name = "_mnuPPff_2"
		Me._mnuPPff_2.Text = "&Hazen"
		'
		'_mnuPPff_3
		'
		Me._mnuPPff_3.Name = "_mnuPPff_3"
		Me._mnuPPff_3.Text = "&Blom"
		'
		'_mnuPPff_4
		'
		Me._mnuPPff_4.Name = "_mnuPPff_4"
		Me._mnuPPff_4.Text = "&Cunnane"
		'
		'_mnuPPff_5
		'
		Me._mnuPPff_5.Name = "_mnuPPff_5"
		Me._mnuPPff_5.Text = "&Gringorten"
		'
		'_mnuPPfdx_0
		'
		Me._mnuPPfdx_0.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnuPPfd_0, Me._mnuPPfd_1, Me._mnuPPfd_2})
		Me._mnuPPfdx_0.Name = "_mnuPPfdx_0"
		Me._mnuPPfdx_0.Text = "Flow &duration"
		'
		'_mnuPPfd_0
		'
		Me._mnuPPfd_0.Name = "_mnuPPfd_0"
		Me._mnuPPfd_0.Text = "&Weibull"
		'
		'_mnuPPfd_1
		'
		Me._mnuPPfd_1.Name = "_mnuPPfd_1"
		Me._mnuPPfd_1.Text = "&Beta distribution (Kimball)"
		'
		'_mnuPPfd_2
		'
		Me._mnuPPfd_2.Name = "_mnuPPfd_2"
		Me._mnuPPfd_2.Text = "&Gringorten"
		'
		'mnuArraysFormat
		'
		Me.mnuArraysFormat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnuArrays_0, Me._mnuArrays_1, Me._mnuArrays_2})
		Me.mnuArraysFormat.Name = "mnuArraysFormat"
		Me.mnuArraysFormat.Text = "&Arrays format"
		'
		'_mnuArrays_0
		'
		Me._mnuArrays_0.Name = "_mnuArrays_0"
		Me._mnuArrays_0.Text = "App&1"
		'
		'_mnuArrays_1
		'
		Me._mnuArrays_1.Name = "_mnuArrays_1"
		Me._mnuArrays_1.Text = "All &single"
		'
		'_mnuArrays_2
		'
		Me._mnuArrays_2.Name = "_mnuArrays_2"
		Me._mnuArrays_2.Text = "All &double"
		'
		'mnuEditUnitSystem
		'
		Me.mnuEditUnitSystem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnuUnits_0, Me._mnuUnits_1})
		Me.mnuEditUnitSystem.Name = "mnuEditUnitSystem"
		Me.mnuEditUnitSystem.Text = "&Unit system"
		'
		'_mnuUnits_0
		'
		Me._mnuUnits_0.Name = "_mnuUnits_0"
		Me._mnuUnits_0.Text = "&SI (metric)"
		'
		'_mnuUnits_1
		'
		Me._mnuUnits_1.Name = "_mnuUnits_1"
		Me._mnuUnits_1.Text = "&U.S. customary"
		'
		'mnuDiv6b
		'
		Me.mnuDiv6b.Name = "mnuDiv6b"
		'
		'mnuHandleMissingData
		'
		Me.mnuHandleMissingData.Name = "mnuHandleMissingData"
		Me.mnuHandleMissingData.Text = "&Handle missing data"
		'
		'mnuEditMissingDataIdentifiers
		'
		Me.mnuEditMissingDataIdentifiers.Name = "mnuEditMissingDataIdentifiers"
		Me.mnuEditMissingDataIdentifiers.Text = "&Missing data identifiers..."
		'
		'mnuEditDiv7
		'
		Me.mnuEditDiv7.Name = "mnuEditDiv7"
		'
		'mnuEditRefresh
		'
		Me.mnuEditRefresh.Name = "mnuEditRefresh"
		Me.mnuEditRefresh.ShortcutKeys = System.Windows.Forms.Keys.F5
		Me.mnuEditRefresh.Text = "Re&fresh"
		'
		'mnuPlot
		'
		Me.mnuPlot.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuActivatePlotter})
		Me.mnuPlot.Name = "mnuPlot"
		Me.mnuPlot.Text = "&Plot"
		'
		'mnuActivatePlotter
		'
		Me.mnuActivatePlotter.Name = "mnuActivatePlotter"
		Me.mnuActivatePlotter.Text = "&Activate Plotter"
		'
		'mnuHelp
		'
		Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpQuickStart, Me.mnuHelpDiv1, Me.mnuHelpInstallDemo, Me.mnuHelpDiv2, Me.mnuViewTerms, Me.mnuHelpDiv3, Me.mnuHelpAbout})
		Me.mnuHelp.Name = "mnuHelp"
		Me.mnuHelp.Text = "&Help"
		'
		'mnuHelpQuickStart
		'
		Me.mnuHelpQuickStart.Name = "mnuHelpQuickStart"
		Me.mnuHelpQuickStart.Text = "&Quick Start"
		'
		'mnuHelpDiv1
		'
		Me.mnuHelpDiv1.Name = "mnuHelpDiv1"
		'
		'mnuHelpInstallDemo
		'
		Me.mnuHelpInstallDemo.Name = "mnuHelpInstallDemo"
		Me.mnuHelpInstallDemo.Text = "&Install Demo"
		'
		'mnuHelpDiv2
		'
		Me.mnuHelpDiv2.Name = "mnuHelpDiv2"
		'
		'mnuViewTerms
		'
		Me.mnuViewTerms.Name = "mnuViewTerms"
		Me.mnuViewTerms.Text = "&View Terms"
		'
		'mnuHelpDiv3
		'
		Me.mnuHelpDiv3.Name = "mnuHelpDiv3"
		'
		'mnuHelpAbout
		'
		Me.mnuHelpAbout.Name = "mnuHelpAbout"
		Me.mnuHelpAbout.Text = "&About"
		'
		'tmrFlashCancel
		'
		Me.tmrFlashCancel.Interval = 2000
		'
		'StatusBar1
		'
		Me.StatusBar1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msg, Me.refresh_Renamed})
		Me.StatusBar1.Location = New System.Drawing.Point(0, 638)
		Me.StatusBar1.Name = "StatusBar1"
		Me.StatusBar1.Size = New System.Drawing.Size(729, 22)
		Me.StatusBar1.TabIndex = 37
		'
		'msg
		'
		Me.msg.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
		Me.msg.Name = "msg"
		Me.msg.Size = New System.Drawing.Size(650, 17)
		Me.msg.Spring = True
		Me.msg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'refresh_Renamed
		'
		Me.refresh_Renamed.Enabled = False
		Me.refresh_Renamed.Name = "refresh_Renamed"
		Me.refresh_Renamed.Size = New System.Drawing.Size(64, 17)
		Me.refresh_Renamed.Text = "Refresh"
		'
		'SSTab1
		'
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage2)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage3)
		Me.SSTab1.Location = New System.Drawing.Point(0, 24)
		Me.SSTab1.Name = "SSTab1"
		Me.SSTab1.SelectedIndex = 0
		Me.SSTab1.Size = New System.Drawing.Size(729, 614)
		'
		'fgTSGrid
		'
		Me.fgTSGrid.Location = New System.Drawing.Point(8, 18)
		Me.fgTSGrid.Name = "fgTSGrid"
		Me.fgTSGrid.Size = New System.Drawing.Size(642, 268)
		Me.fgTSGrid.TabIndex = 59
		'
		'cmdBrowseWorkingFolder
		'
		Me.cmdBrowseWorkingFolder.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdBrowseWorkingFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdBrowseWorkingFolder.Location = New System.Drawing.Point(611, 166)
		Me.cmdBrowseWorkingFolder.Name = "cmdBrowseWorkingFolder"
		Me.cmdBrowseWorkingFolder.Size = New System.Drawing.Size(22, 20)
		Me.cmdBrowseWorkingFolder.TabIndex = 126
		Me.cmdBrowseWorkingFolder.Text = "..."
		Me.cmdBrowseWorkingFolder.Visible = False
		'
		'_txtInfo_2
		'
		Me._txtInfo_2.AcceptsReturn = True
		Me._txtInfo_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtInfo_2.Location = New System.Drawing.Point(128, 94)
		Me._txtInfo_2.MaxLength = 0
		Me._txtInfo_2.Multiline = True
		Me._txtInfo_2.Name = "_txtInfo_2"
		Me._txtInfo_2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me._txtInfo_2.Size = New System.Drawing.Size(479, 45)
		Me._txtInfo_2.TabIndex = 5
		'
		'_cbOptions_1
		'
		Me._cbOptions_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cbOptions_1.Location = New System.Drawing.Point(11, 39)
		Me._cbOptions_1.Name = "_cbOptions_1"
		Me._cbOptions_1.Size = New System.Drawing.Size(230, 19)
		Me._cbOptions_1.TabIndex = 78
		Me._cbOptions_1.Text = "&Hypothesis tracking - increased flow will"
		'
		'_optHypoTrackValue_0
		'
		Me._optHypoTrackValue_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optHypoTrackValue_0.Location = New System.Drawing.Point(20, 63)
		Me._optHypoTrackValue_0.Name = "_optHypoTrackValue_0"
		Me._optHypoTrackValue_0.Size = New System.Drawing.Size(40, 18)
		Me._optHypoTrackValue_0.TabIndex = 77
		Me._optHypoTrackValue_0.TabStop = True
		Me._optHypoTrackValue_0.Text = "help"
		'
		'_optHypoTrackValue_1
		'
		Me._optHypoTrackValue_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optHypoTrackValue_1.Location = New System.Drawing.Point(60, 63)
		Me._optHypoTrackValue_1.Name = "_optHypoTrackValue_1"
		Me._optHypoTrackValue_1.Size = New System.Drawing.Size(38, 18)
		Me._optHypoTrackValue_1.TabIndex = 76
		Me._optHypoTrackValue_1.TabStop = True
		Me._optHypoTrackValue_1.Text = "hurt"
		'
		'_optHypoTrackValue_2
		'
		Me._optHypoTrackValue_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optHypoTrackValue_2.Location = New System.Drawing.Point(98, 64)
		Me._optHypoTrackValue_2.Name = "_optHypoTrackValue_2"
		Me._optHypoTrackValue_2.Size = New System.Drawing.Size(15, 17)
		Me._optHypoTrackValue_2.TabIndex = 75
		Me._optHypoTrackValue_2.TabStop = True
		'
		'_cbOptions_2
		'
		Me._cbOptions_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cbOptions_2.Location = New System.Drawing.Point(11, 85)
		Me._cbOptions_2.Name = "_cbOptions_2"
		Me._cbOptions_2.Size = New System.Drawing.Size(118, 19)
		Me._cbOptions_2.TabIndex = 74
		Me._cbOptions_2.Text = "&Confidence tracking"
		Me.MainMenuStrip = Me.MainMenu1
		Me.InitializePropertiesTabAndQueryFrames()
		Me.InitializeStatisticalQueriesFrame()
		Me.InitializeOptionsTablesAndComboTabs()
		Me.InitializeIntroPanelAndForm()
	End Sub
#End Region
End Class
