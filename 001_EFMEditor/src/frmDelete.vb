''' <summary>
''' Asks which entry to delete. Callers fill cboName, show it modally and read DeleteName: the
''' chosen entry on OK, empty when cancelled.
''' </summary>
Partial Public Class frmDelete
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmDelete
    Private Shared m_InitializingDefInstance As Boolean

    Private mstrDeleteName As String = ""

    Public Shared Property DefInstance() As frmDelete
        Get
            ' Callers dispose it with Using, so the next access builds a fresh one.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmDelete()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmDelete)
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
            AddHandler cmdOK.Click, AddressOf cmdOK_Click
        End If
    End Sub

    Public ReadOnly Property DeleteName() As String
        Get
            DeleteName = mstrDeleteName
        End Get
    End Property

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        mstrDeleteName = cboName.Text
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        mstrDeleteName = ""
        Me.Close()
    End Sub
End Class
