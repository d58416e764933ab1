Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "	
	''' <summary>
	''' Shared default instance of the form, built on first read so callers can use
	''' frmMain.DefInstance without creating the form themselves.
	''' </summary>
	Public Shared Property DefInstance() As frmMain
		Get
            ' A closed form is disposed, so reading the property after the window closes builds a
            ' fresh form with default state instead of returning the dead one.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' The flag is True only while this getter runs the constructor, which separates
                ' this path from a direct New frmMain.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmMain
                m_InitializingDefInstance = False
            End If
            ' Every caller gets the same object until the form is disposed or the setter replaces
            ' it.
            DefInstance = m_vb6FormDefInstance
		End Get
		Set
			' The old instance is not closed or disposed here; assigning Nothing makes the next
			' read build a new form.
			m_vb6FormDefInstance = Value
		End Set
	End Property
    Public WithEvents mnuFileNew As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileOpen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileSave As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileSaveAs As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileDiv6 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFileReport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileResults As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileDataSummary As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileDiv4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFileOpenArray As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileDiv0 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFilePrintPreview As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFilePrint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileMRUSep As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' The five recent-file slots are numbered from 1, not 0, so any code mapping a list index to a
    ''' slot must add one.
    ''' </summary>
    Private WithEvents _mnuFileMRU_1 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents _mnuFileMRU_2 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents _mnuFileMRU_3 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents _mnuFileMRU_4 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents _mnuFileMRU_5 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRecentProjects As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileDiv3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditFlowRegimeAdd As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditFlowRegimeRename As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditFlowRegimeReorder As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditFlowRegimeDelete As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditDiv1a As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuEditDeselect As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditFlowRegimes As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditRelationshipAdd As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditRelationshipRename As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditRelationshipReorder As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditRelationshipDuplicate As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditRelationshipDelete As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditDiv1c As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuEditRelationshipClearAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditRelationships As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditComboAdd As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditComboRename As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditComboReorder As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditComboDelete As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditComboDiv2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuEditComboConnectedLayerAdd As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditComboConnectedLayerDelete As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditComboConnectedLayer As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditCombo As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditDiv5a As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuEditGeoqueryTags As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditDiv6a As System.Windows.Forms.ToolStripSeparator
    Private WithEvents _mnuPPff_0 As System.Windows.Forms.ToolStripMenuItem
#End Region 
End Class
