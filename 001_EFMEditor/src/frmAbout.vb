''' <summary>
''' Help > About: program title, version and description.
''' </summary>
Partial Public Class frmAbout
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmAbout
    Private Shared m_InitializingDefInstance As Boolean

    Public Shared Property DefInstance() As frmAbout
        Get
            ' A missing or disposed default instance is replaced with a new one, so the About form
            ' can be reopened after it has been closed and disposed.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmAbout()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmAbout)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        ' A form becomes the default instance here only while DefInstance is building it, so a
        ' form created elsewhere with New does not take that place.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            End If
        End If
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Load is already wired by Handles, so passing True would attach frmAbout_Load a second
        ' time and run it twice.
        ReLoadForm(False)
    End Sub

    Public Sub ReLoadForm(ByVal addEvents As Boolean)
        If addEvents Then
            AddHandler Load, AddressOf frmAbout_Load
        End If
    End Sub

    Private Sub frmAbout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Text = "About " & My.Application.Info.Title
        lblTitle.Text = My.Application.Info.Title
        lblVersion.Text = "Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision
        lblDescription.Text = My.Settings.FileDescription
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub
End Class
