''' <summary>
''' Edits the description of a geographical query tag. The caller sets txtTagDescription, shows
''' it modally and reads TagDescription: the text on OK, empty when cancelled.
''' </summary>
Partial Public Class frmGeoQueries
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmGeoQueries
    Private Shared m_InitializingDefInstance As Boolean

    Private mstrTagDescription As String = ""

    Public Shared Property DefInstance() As frmGeoQueries
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmGeoQueries()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmGeoQueries)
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
            AddHandler Load, AddressOf frmGeoQueries_Load
        End If
    End Sub

    Public ReadOnly Property TagDescription() As String
        Get
            TagDescription = mstrTagDescription
        End Get
    End Property

    Private Sub frmGeoQueries_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The default instance is reused for every tag, so the last answer is cleared.
        mstrTagDescription = ""
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        mstrTagDescription = txtTagDescription.Text
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        mstrTagDescription = ""
        Me.Close()
    End Sub
End Class
