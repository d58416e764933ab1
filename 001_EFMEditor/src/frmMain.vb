' Holds the state of the main editor form: a shared default instance with its initialization flag,
' arrays that group controls of one kind, open and save dialogs, ordered collections of file
' names, flags that guard event handling and validation, and the fixed column numbering of the
' summary grid. Because the fields are private or public members of one partial class, every part
' of frmMain reads and writes the same values.
Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.VisualBasic.Compatibility
Imports DialogResult = System.Windows.Forms.DialogResult
Imports VB = Microsoft.VisualBasic
Imports ArrayDefinitionEntryStatus = EFMEngine.ArrayDefinitionEntry.arrayDefinitionStatus
Imports EFMEditor.Helpers
Imports EFMEditor.Helpers.Gui
Imports sysIO = System.IO
Imports EFMEngine

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared fields belong to the class rather than to any one form, so every caller sees the same
    ''' default instance and the same initializing flag.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmMain
    Private Shared m_InitializingDefInstance As Boolean

#Region "New"
    Private visualControls() As String
#End Region

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTipMain As System.Windows.Forms.ToolTip
    Public CommonDialog1Open As System.Windows.Forms.OpenFileDialog
    Public CommonDialog1Save As System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' Each array gathers several controls of one kind, so code can reach a given control by its
    ''' index instead of by a separate field name.
    ''' </summary>
    Public Label21() As System.Windows.Forms.Label
    Public Line2() As System.Windows.Forms.Label
    Public Line3() As System.Windows.Forms.Label
    Public cbIndex() As System.Windows.Forms.CheckBox
    Public cbOptions() As System.Windows.Forms.CheckBox
    Public cbStatisticalQueryWanted() As System.Windows.Forms.CheckBox
    Public cbTimeSeriesSpec() As System.Windows.Forms.CheckBox
    Public cboAction() As System.Windows.Forms.ComboBox
    Public cboConnectedLayer() As System.Windows.Forms.ComboBox
    Public cboPrimaryLayer() As System.Windows.Forms.ComboBox
    Public cmdDots() As System.Windows.Forms.Button
    Public fraQueries() As System.Windows.Forms.GroupBox
    Public lblDuration() As System.Windows.Forms.Label
    Public lblFileLocation() As System.Windows.Forms.Label
    Public lblInfo() As System.Windows.Forms.Label
    Public lblSeasonLimit() As System.Windows.Forms.Label
    Public lblStar() As System.Windows.Forms.Label
    Public lblWaterYearRange() As System.Windows.Forms.Label
    Public lblfrmto() As System.Windows.Forms.Label
    Public mnuArrays() As System.Windows.Forms.ToolStripMenuItem
    Public mnuFileMRU() As System.Windows.Forms.ToolStripMenuItem
    Public mnuPPfd() As System.Windows.Forms.ToolStripMenuItem
    Public mnuPPfdx() As System.Windows.Forms.ToolStripMenuItem
    Public mnuPPff() As System.Windows.Forms.ToolStripMenuItem
    Public mnuUnits() As System.Windows.Forms.ToolStripMenuItem
    Public optDurType() As System.Windows.Forms.RadioButton
    Public optHypoTrackValue() As System.Windows.Forms.RadioButton
    Public optRateCalcType() As System.Windows.Forms.RadioButton
    Public optRateParam() As System.Windows.Forms.RadioButton
    Public optTSanalysisType() As System.Windows.Forms.RadioButton
    Public txtDurationUserDef() As System.Windows.Forms.TextBox
    Public txtInfo() As System.Windows.Forms.TextBox
    Public txtSeasonLimit() As System.Windows.Forms.TextBox
    Public txtTag() As System.Windows.Forms.TextBox
    Public txtTagLabel() As System.Windows.Forms.TextBox
    Public txtTsWyRange() As System.Windows.Forms.TextBox
    Private listBoxComboBoxHelper1 As Helpers.Gui.ListControlHelper
    Private SSTab1PreviousTab As Integer
    ''' <summary>
    ''' Typed by the interface, so any object implementing IEFM can be held here.
    ''' </summary>
    Private _mobjEFM As IEFM

#Region "Private Class Variables"
    Private mblnDontSync As Boolean 'Used to prevent events from interfering with SSTabClick routines

    ''' <summary>
    ''' An OrderedDictionary keeps entries in the order they were added and rejects a duplicate key
    ''' with an ArgumentException, so each file can be listed at most once.
    ''' </summary>
    Private _mcolFilesToDelete As Collections.Specialized.OrderedDictionary
    Private mblnDeselectEnabled As Boolean 'use to determine enabled/disablity of mnuDeselect
    Private mGeoQueryTag As EFMEngine.GeoQueryTag

    ''' <summary>
    ''' Two separate flags let the form tell "not yet validated" apart from "validated and found
    ''' invalid".
    ''' </summary>
    Private mblnValid As Boolean
    Private mblnValidated As Boolean
    ''' <summary>
    ''' Also an OrderedDictionary, so entries can be read back by position in insertion order as
    ''' well as by key.
    ''' </summary>
    Private mMRUFiles As Collections.Specialized.OrderedDictionary
    Private mIsWATOutPut As Boolean
    Private mInitDir As String
    Private mInitSaveAsDir As String
    Private mstrSummaryDataXmlFilename As String
    Private mstrOutputXmlFilename As String
#End Region
#Region "Member Variables"

    Private Const cStarActive As Integer = 171
    Private Const cStarInactive As Integer = 182

#End Region

#Region "SummaryTable Members"

    'Summary table initialization
    Private Const cGridColRef As Integer = 1
    ''' <summary>
    ''' Summary grid columns are numbered without gaps from 1 through 17; adding a column means
    ''' renumbering every later constant so that no two share a number.
    ''' </summary>
    Private Const cGridColActive As Integer = 2
    Private Const cGridColIdentifier As Integer = 3
    Private Const cGridColFilename As Integer = 4
    Private Const cGridColPathA As Integer = 5
    Private Const cGridColPathB As Integer = 6
    Private Const cGridColPathF As Integer = 7
    Private Const cGridColStart As Integer = 8
    Private Const cGridColEnd As Integer = 9
    Private Const cGridColPathAStage As Integer = 10
    Private Const cGridColPathBStage As Integer = 11
    Private Const cGridColPathFStage As Integer = 12
    Private Const cGridColPathCFlow As Integer = 13
    Private Const cGridColPathCStage As Integer = 14
    Private Const cGridColRatingCurve As Integer = 15
    Private Const cGridColID As Integer = 16
    Private Const cGridColFullPath As Integer = 17
    ''' <summary>
    ''' Tied to cGridColFullPath, so it stays 17 only while that is the highest column; a column
    ''' added after it must become the new last column here.
    ''' </summary>
    Private Const cGridLastCol As Integer = cGridColFullPath


    Private Const cGridColWidth As Integer = 80

#End Region

    Private Const cstrDateFormat As String = "MM/DD/YYYY"

    Private isInitializingComponent As Boolean
    Private previousX As Integer
    Private previousY As Integer

End Class
