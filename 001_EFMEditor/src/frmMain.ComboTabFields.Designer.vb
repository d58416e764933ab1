Partial Class frmMain
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Private WithEvents _cboConnectedLayer_12 As System.Windows.Forms.ComboBox
    Private WithEvents _cboAction_13 As System.Windows.Forms.ComboBox
    Private WithEvents _cboConnectedLayer_13 As System.Windows.Forms.ComboBox
    Private WithEvents _cboAction_14 As System.Windows.Forms.ComboBox
    Private WithEvents _cboConnectedLayer_14 As System.Windows.Forms.ComboBox
    Private WithEvents _cboAction_5 As System.Windows.Forms.ComboBox
    Private WithEvents _cboConnectedLayer_5 As System.Windows.Forms.ComboBox
    Private WithEvents _cboAction_6 As System.Windows.Forms.ComboBox
    Private WithEvents _cboConnectedLayer_6 As System.Windows.Forms.ComboBox
    Private WithEvents _cboAction_7 As System.Windows.Forms.ComboBox
    Private WithEvents _cboConnectedLayer_7 As System.Windows.Forms.ComboBox
    Private WithEvents _cboAction_8 As System.Windows.Forms.ComboBox
    Private WithEvents _cboConnectedLayer_8 As System.Windows.Forms.ComboBox
    Private WithEvents _cboAction_9 As System.Windows.Forms.ComboBox
    Private WithEvents _cboConnectedLayer_9 As System.Windows.Forms.ComboBox
    Private WithEvents _cboConnectedLayer_4 As System.Windows.Forms.ComboBox
    Private WithEvents _cboAction_4 As System.Windows.Forms.ComboBox
    Private WithEvents _cboConnectedLayer_3 As System.Windows.Forms.ComboBox
    Private WithEvents _cboAction_3 As System.Windows.Forms.ComboBox
    Private WithEvents _cboConnectedLayer_2 As System.Windows.Forms.ComboBox
    Private WithEvents _cboAction_2 As System.Windows.Forms.ComboBox
    Private WithEvents _cboConnectedLayer_1 As System.Windows.Forms.ComboBox
    Private WithEvents _cboAction_1 As System.Windows.Forms.ComboBox
    Private WithEvents _cboConnectedLayer_0 As System.Windows.Forms.ComboBox
    Private WithEvents _cboAction_0 As System.Windows.Forms.ComboBox
    Private WithEvents _cboPrimaryLayer_0 As System.Windows.Forms.ComboBox
    Public WithEvents cboCombo As System.Windows.Forms.ComboBox
    Public WithEvents lblConnectedLayer As System.Windows.Forms.Label
    Public WithEvents lblAction As System.Windows.Forms.Label
    Public WithEvents lblPrimaryLayer As System.Windows.Forms.Label
    Public WithEvents lblCombo As System.Windows.Forms.Label
    Public WithEvents fraCombo As System.Windows.Forms.GroupBox
    Public WithEvents fraBoundingBox24 As System.Windows.Forms.Panel
    Private WithEvents _SSTab1_TabPage3 As System.Windows.Forms.TabPage
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    Public WithEvents Line1 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents shpBorder As Helpers.Gui.ShapeHelper
    Public WithEvents fraIntroHelp As System.Windows.Forms.Panel
#End Region 
End Class
