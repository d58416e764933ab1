''' <summary>
''' The terms of use. ShowFirstTime asks the user to accept them before the program starts;
''' ShowLicense shows them again, read only.
''' </summary>
Partial Public Class dlgLicenseAgreement
    Inherits System.Windows.Forms.Form

    Private mblnAccepted As Boolean

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Shows the terms with Accept and Decline. Accept returns to the caller; Decline, or
    ''' closing the window, ends the program before anything else opens.
    ''' </summary>
    Public Sub ShowFirstTime()
        cmdAccept.Visible = True
        cmdDecline.Visible = True
        cmdClose.Visible = False
        Me.AcceptButton = Nothing
        Me.CancelButton = cmdDecline
        mblnAccepted = False
        Me.ShowDialog()
        If Not mblnAccepted Then End
    End Sub

    ''' <summary>
    ''' Shows the same terms read only, with one Close button.
    ''' </summary>
    Public Sub ShowLicense()
        cmdAccept.Visible = False
        cmdDecline.Visible = False
        cmdClose.Visible = True
        Me.AcceptButton = cmdClose
        Me.CancelButton = cmdClose
        Me.ShowDialog()
    End Sub

    Private Sub dlgLicenseAgreement_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Text = My.Application.Info.Title & " - Terms of Use"
        CenterForm(Me)
    End Sub

    Private Sub cmdAccept_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAccept.Click
        mblnAccepted = True
        Me.Close()
    End Sub

    ' Decline closes without accepting, so ShowFirstTime then ends the program.
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDecline.Click, cmdClose.Click
        Me.Close()
    End Sub
End Class
