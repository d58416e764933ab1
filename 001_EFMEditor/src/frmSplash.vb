''' <summary>
''' The start-up screen: program title and version. A click or a key closes it, and CloseSoon
''' closes it shortly after from its timer.
''' </summary>
Partial Public Class frmSplash
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmSplash
    Private Shared m_InitializingDefInstance As Boolean

    Public Shared Property DefInstance() As frmSplash
        Get
            ' A closed splash is disposed, so the next access builds a fresh one.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmSplash()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmSplash)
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
            AddHandler Load, AddressOf frmSplash_Load
        End If
    End Sub

    ''' <summary>
    ''' Starts the timer that closes the splash a moment later.
    ''' </summary>
    Public Sub CloseSoon()
        tmrClose.Enabled = True
    End Sub

    Private Sub frmSplash_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        lblProductName.Text = My.Application.Info.Title
        lblDescription.Text = My.Settings.FileDescription
        lblVersion.Text = "Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision
    End Sub

    Private Sub frmSplash_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Me.Close()
    End Sub

    Private Sub frmSplash_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Click, lblProductName.Click, lblDescription.Click, lblVersion.Click
        Me.Close()
    End Sub

    Private Sub tmrClose_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrClose.Tick
        tmrClose.Enabled = False
        Me.Close()
    End Sub
End Class
