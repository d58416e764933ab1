''' <summary>
''' Asks for a new name (or value). Callers set Text, txtName and Label5, show it modally and
''' read NewName: the text entered on OK, empty when cancelled.
''' </summary>
Partial Public Class frmAdd
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmAdd
    Private Shared m_InitializingDefInstance As Boolean

    Private mstrNewName As String = ""

    Public Shared Property DefInstance() As frmAdd
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmAdd()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmAdd)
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
            AddHandler VisibleChanged, AddressOf frmAdd_VisibleChanged
            AddHandler FormClosed, AddressOf frmAdd_FormClosed
        End If
    End Sub

    Public ReadOnly Property NewName() As String
        Get
            NewName = mstrNewName
        End Get
    End Property

    Private Sub frmAdd_VisibleChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.VisibleChanged
        ' The default instance is shown again for every prompt, so the last answer is cleared and
        ' the name box takes the keys.
        If Visible Then
            mstrNewName = ""
            ActiveControl = txtName
        End If
    End Sub

    Private Sub frmAdd_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' A caller may relabel the prompt ("Value:"); the next caller of the reused instance
        ' expects the default label.
        Label5.Text = "Name:"
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        mstrNewName = txtName.Text
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        mstrNewName = ""
        Me.Close()
    End Sub
End Class
