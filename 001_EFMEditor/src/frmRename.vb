''' <summary>
''' Asks which entry to rename and its new name. Callers fill cboExisting, show it modally and
''' read NewName (empty when cancelled), OldName and Index (0-based) of the chosen entry.
''' </summary>
Partial Public Class frmRename
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmRename
    Private Shared m_InitializingDefInstance As Boolean

    Private mstrNewName As String = ""
    Private mstrOldName As String = ""
    Private mintIndex As Integer = -1

    Public Shared Property DefInstance() As frmRename
        Get
            ' Callers dispose it with Using, so the next access builds a fresh one.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmRename()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmRename)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            End If
        End If
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ReLoadForm(False)
    End Sub

    Public Sub ReLoadForm(ByVal addEvents As Boolean)
        If addEvents Then
            AddHandler cboExisting.SelectedIndexChanged, AddressOf cboExisting_SelectedIndexChanged
        End If
    End Sub

    Public ReadOnly Property NewName() As String
        Get
            NewName = mstrNewName
        End Get
    End Property

    Public ReadOnly Property OldName() As String
        Get
            OldName = mstrOldName
        End Get
    End Property

    Public ReadOnly Property Index() As Integer
        Get
            Index = mintIndex
        End Get
    End Property

    Private Sub cboExisting_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboExisting.SelectedIndexChanged
        ' The chosen entry's name is offered for editing.
        txtName.Text = cboExisting.Text
        txtName.SelectionStart = 0
        txtName.SelectionLength = Len(txtName.Text)
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        mstrNewName = txtName.Text
        mstrOldName = cboExisting.Text
        mintIndex = cboExisting.SelectedIndex
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        mstrNewName = ""
        Me.Close()
    End Sub
End Class
