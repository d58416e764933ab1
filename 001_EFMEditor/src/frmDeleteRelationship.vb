''' <summary>
''' Asks to confirm a delete. Callers set Text and lblPrompt, show it modally and read Button:
''' the caption of the button pressed, "Cancel" when the window is closed without one.
''' </summary>
Partial Public Class frmDeleteRelationship
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmDeleteRelationship
    Private Shared m_InitializingDefInstance As Boolean

    Private mstrButton As String = "Cancel"

    Public Shared Property DefInstance() As frmDeleteRelationship
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmDeleteRelationship()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmDeleteRelationship)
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
            AddHandler Load, AddressOf frmDeleteRelationship_Load
        End If
    End Sub

    Public ReadOnly Property Button() As String
        Get
            Button = mstrButton
        End Get
    End Property

    Private Sub frmDeleteRelationship_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The default instance is reused, so the last answer is cleared.
        mstrButton = "Cancel"
    End Sub

    Private Sub cmdButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click, cmdCancel.Click
        mstrButton = CType(eventSender, System.Windows.Forms.Button).Text
        Me.Close()
    End Sub
End Class
