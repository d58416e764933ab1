Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports UpgradeSupport.SafeNative
Friend Class frmMsgBox
    Inherits Form

    Private Shared m_vb6FormDefInstance As frmMsgBox
    Private Shared m_InitializingDefInstance As Boolean

    Private visualControls() As String = New String(5) {"components", "ToolTipMain", "_btnAction_0", "chkDontAsk", "lblMsg", "btnAction"}

    Public btnAction(0) As System.Windows.Forms.Button
    '------------------------------------------------------------------------------
    'MsgBox Form Version 2.0
    '
    'A two button message box.
    '--------------------------------------------------------------------------
    '
    'Revision History
    '--------------------
    'Version 1.1,9/26/2000,Removed timer, added detection of too many buttons.
    'Version 2.0,10/11/2000,Added checkbox and ShowDontAsk optional parameter.
    'Version 3.0,April 2008,Clean up and Do not ask feature
    '------------------------------------------------------------------------------
    '
    'Public Functions and Subroutines
    '----------------------------------
    'Msg(Prompt,Buttons,Title,MsgIcon,DefaultBtn,ShowDontAsk)as integer
    'MsgCstm(Prompt,Title,MsgIcon,DefaultBtn,ShowDontAsk,btnText(0),btnText(1)...btnText(n))as integer


    Public g_lBtnClicked As Integer
    Public g_bDontAsk As Boolean

    Const MB_ICONEXCLAMATION As Integer = &H30s
    Const MB_ICONHAND As Integer = &H10s
    Const MB_ICONINFORMATION As Integer = &H40s

    Const GWL_STYLE As Integer = (-16)
    Const WS_SYSMENU As Integer = &H80000

    Public Enum StandardIconEnum
        IDI_ASTERISK = 32516
        IDI_EXCLAMATION = 32515
        IDI_HAND = 32513
        IDI_QUESTION = 32514
    End Enum

    Public Enum eMsgIcon
        mbNone
        mbExclamation
        mbInformation
        mbCritical
        mbQuestion
    End Enum

    Public Enum eBtns
        mbOKOnly
        mbOKCancel
        mbAbortRetryIgnore
        mbYesNoCancel
        mbYesNo
        mbRetryCancel
    End Enum

    Public Shared Property DefInstance() As frmMsgBox
        Get
            ' A null or disposed default instance is replaced with a new form.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmMsgBox()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmMsgBox)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly().EntryPoint.DeclaringType Is Me.GetType() Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Handlers stay unattached here because the Handles clauses already wire Load, FormClosing
        ' and Closed. Passing True would run each of them twice.
        ReLoadForm(False)
    End Sub

    Public Sub ReLoadForm(ByVal addEvents As Boolean)
        InitializebtnAction()
        If addEvents Then
            AddHandler MyBase.Load, AddressOf frmMsgBox_Load
            AddHandler MyBase.FormClosing, AddressOf frmMsgBox_FormClosing
            AddHandler MyBase.Closed, AddressOf frmMsgBox_Closed
        End If
    End Sub

    Public Sub InitializebtnAction()
        ' Only the designer button is kept here. Further buttons are appended by LoadControl in
        ' SetBtns.
        ReDim btnAction(0)
        Me.btnAction(0) = _btnAction_0
    End Sub

    ''' <summary>
    ''' This returns the 1-based button number, for example Yes=1, No=2, Cancel=3 for mbYesNoCancel,
    ''' or 0 if the form closed without a click.
    ''' </summary>
    Public Function Msg(ByRef Prompt As String, Optional ByRef Buttons As eBtns = eBtns.mbOKOnly, Optional ByRef Title As String = "", Optional ByRef MsgIcon As eMsgIcon = eMsgIcon.mbNone, Optional ByRef DefaultBtn As Integer = 1, Optional ByRef ShowDontAsk As Boolean = False) As Integer
        Call SetTitleBar(Title)
        Call LoadIcon(MsgIcon)
        Call SetLabelWidth(Prompt, MsgIcon)
        Dim btnText() As String
        Select Case Buttons
            Case eBtns.mbOKOnly
                btnText = "Ok".Split(CChar(" "))
            Case eBtns.mbOKCancel
                btnText = "Ok|Cancel".Split(CChar("|"))
            Case eBtns.mbAbortRetryIgnore
                btnText = "Abort|Retry|Ignore".Split(CChar("|"))
            Case eBtns.mbYesNoCancel
                btnText = "Yes|No|Cancel".Split(CChar("|"))
            Case eBtns.mbYesNo
                btnText = "Yes|No".Split(CChar("|"))
            Case eBtns.mbRetryCancel
                btnText = "Retry|Cancel".Split(CChar("|"))
            Case Else
                btnText = "Ok".Split(CChar(" "))
        End Select
        Call SetBtns(btnText, MsgIcon)
        Call SetDontAsk(ShowDontAsk)
        ' PositionForm shows the dialog modally, so it must come after all layout. The result can
        ' only be read once it returns.
        Call PositionForm(DefaultBtn)
        Msg = g_lBtnClicked
    End Function

    Public Function MsgCstm(ByRef Prompt As String, ByRef Title As String, ByRef MsgIcon As eMsgIcon, ByRef DefaultBtn As Integer, ByRef ShowDontAsk As Boolean, ByVal ParamArray btnText() As Object) As Integer
        Dim i As Integer
        Dim strBtnText() As String
        Call SetTitleBar(Title)
        Call LoadIcon(MsgIcon)
        Call SetLabelWidth(Prompt, MsgIcon)
        ' Each ParamArray argument becomes a button text through CStr, and argument i returns i +
        ' 1.
        ReDim strBtnText(btnText.GetUpperBound(0))
        For i = 0 To btnText.GetUpperBound(0)
            strBtnText(i) = CStr(btnText(i))
        Next
        Call SetBtns(strBtnText, MsgIcon)
        Call SetDontAsk(ShowDontAsk)
        Call PositionForm(DefaultBtn)
        MsgCstm = g_lBtnClicked
    End Function

    Private Sub btnAction_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _btnAction_0.Click
        Dim Index As Integer = Array.IndexOf(Me.btnAction, eventSender)
        'Called when a user presses a button.
        g_lBtnClicked = Index + 1
        g_bDontAsk = CBool(chkDontAsk.CheckState)
        Me.Close()
    End Sub

    Private Sub frmMsgBox_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim l As Integer
        ' Clearing WS_SYSMENU removes the system menu and close box from the title bar, so the
        ' user is steered to one of the buttons.
        l = user32.GetWindowLong(Me.Handle.ToInt32, GWL_STYLE)
        l = l And Not WS_SYSMENU
        Call user32.SetWindowLong(Me.Handle.ToInt32, GWL_STYLE, l)
        ' Results are reset on every load so an instance used again does not report the previous
        ' click or checkbox state.
        g_lBtnClicked = 0
        g_bDontAsk = False
        Me.Font = VB6.FontChangeName(Me.Font, btnAction(0).Font.Name)
        lblMsg.Font = VB6.FontChangeName(lblMsg.Font, Me.Font.Name)
    End Sub

    'UPGRADE_WARNING: Event frmMsgBox.QueryUnload may need to be inverted. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A25650E9-328E-45EA-B068-C7D72D6B716C"'
    Private Sub frmMsgBox_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        On Error Resume Next 'Keep Unload Mode 0 from showing errors
        Helpers.Gui.ControlHelper.Cls(Me)
        Dim Ctrl As System.Windows.Forms.Control
        For Each Ctrl In Helpers.Gui.ContainerHelper.Controls(Me)
            'UPGRADE_NOTE: Object Ctrl may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
            Ctrl.Dispose()
            'UPGRADE_NOTE: Object Ctrl may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
            Ctrl = Nothing
        Next Ctrl
        On Error GoTo 0

        ' Cancel is written back unchanged, so this handler never stops the close.
        eventArgs.Cancel = Cancel

    End Sub

    Private Sub LoadIcon(ByRef MsgIcon As eMsgIcon)
        Dim hIcon As Integer
        ' The enum is tested as a Boolean: mbNone (0) means no icon, and any other value means an
        ' icon.
        If MsgIcon Then
            Select Case MsgIcon
                Case eMsgIcon.mbExclamation
                    hIcon = user32.LoadStandardIcon(0, StandardIconEnum.IDI_EXCLAMATION)
                    Call user32.MessageBeep(MB_ICONEXCLAMATION)
                Case eMsgIcon.mbInformation
                    hIcon = user32.LoadStandardIcon(0, StandardIconEnum.IDI_ASTERISK)
                    Call user32.MessageBeep(MB_ICONINFORMATION)
                Case eMsgIcon.mbCritical
                    hIcon = user32.LoadStandardIcon(0, StandardIconEnum.IDI_HAND)
                    Call user32.MessageBeep(MB_ICONHAND)
                ' Question shows an icon but plays no sound.
                Case eMsgIcon.mbQuestion
                    hIcon = user32.LoadStandardIcon(0, StandardIconEnum.IDI_QUESTION)
            End Select
            ' The icon is drawn into this form's background image, which keeps it through repaints,
            ' left of the label (780 twips) and above the buttons (900 twips).
            Me.BackgroundImage = New Bitmap(CInt(VB6.TwipsToPixelsX(780)), CInt(VB6.TwipsToPixelsY(900)))
            Me.BackgroundImageLayout = ImageLayout.None
            Using g As Graphics = Graphics.FromImage(Me.BackgroundImage)
                user32.DrawIcon(CInt(g.GetHdc()), 9, 10, hIcon)
                g.ReleaseHdc()
            End Using
        Else
            'UPGRADE_WARNING: Couldn't resolve default property of object Me.Cls. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            Helpers.Gui.ControlHelper.Cls(Me)
        End If
    End Sub

    Private Sub PositionForm(ByRef DefaultBtn As Integer)
        ' DefaultBtn is clamped to 1 through the button count, so 5 with three buttons becomes 3.
        ' Because it is ByRef, the caller's variable is changed too.
        If DefaultBtn > btnAction.Length Then
            DefaultBtn = btnAction.Length
        ElseIf DefaultBtn < 1 Then
            DefaultBtn = 1
        End If
        btnAction(DefaultBtn - 1).TabIndex = 0
        Me.ShowDialog()
    End Sub

    Private Sub SetBtns(ByRef btnText() As String, ByRef MsgIcon As eMsgIcon)
        'PURPOSE: find the free space under the label and create buttons in that area
        Dim Height As Integer
        Dim i, j As Integer
        Dim l As Integer
        Dim maxWidth As Double
        Dim w As Integer
        Dim lastBtn As Integer
        Dim btnWidth() As Integer
        Dim row() As Integer
        Dim maxRow As Integer
        Dim r As Integer
        Dim bestWidth As Integer
        ' Position the label in an empty space below it based on icon, size, & length
        Height = VB6.PixelsToTwipsY(lblMsg.Height) + VB6.PixelsToTwipsY(lblMsg.Top) * 2
        ' Height is a local measured in twips. With an icon, the button row starts at least 900
        ' twips down to clear it. At 15 twips per pixel, a label at top 16 px and 25 px tall gives
        ' 375 + 480 = 855, which is raised to 900.
        If Height < 900 And MsgIcon Then Height = 900
        btnAction(0).Top = VB6.TwipsToPixelsY(Height)
        maxWidth = VB6.PixelsToTwipsX(Me.Width)
        ' This sets the row width limit in twips: a quarter, a half or three quarters of the
        ' screen width, picked by the current form width. On a 1920 px screen (28800 twips), a
        ' 3330 twip form gets 7200.
        If maxWidth < VB6.PixelsToTwipsX(Screen.PrimaryScreen.Bounds.Width) / 4 Then
            bestWidth = VB6.PixelsToTwipsX(Screen.PrimaryScreen.Bounds.Width) / 4
        ElseIf maxWidth < VB6.PixelsToTwipsX(Screen.PrimaryScreen.Bounds.Width) / 2 Then
            bestWidth = VB6.PixelsToTwipsX(Screen.PrimaryScreen.Bounds.Width) / 2
        Else
            bestWidth = VB6.PixelsToTwipsX(Screen.PrimaryScreen.Bounds.Width) * 0.75
        End If

        ReDim btnWidth(0)
        ReDim row(0)
        lastBtn = btnText.GetUpperBound(0)
        For i = 0 To lastBtn
            ' Load new buttons in control array
            If i Then
                'UPGRADE_WARNING: Load has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88AAF326-81FA-4446-97DD-C1DDFB7B423B"'
                Helpers.Gui.ControlArrayHelper.LoadControl(Me, "btnAction", i)
                btnAction(i).Top = btnAction(i - 1).Top
                btnAction(i).Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(btnAction(i - 1).Left) + VB6.PixelsToTwipsX(btnAction(i - 1).Width) + 120)
            End If
            With btnAction(i)
                ' Adjust width
                Using g As Graphics = CreateGraphics()
                    .Width = g.MeasureString(btnText(i) + "WW", Font).Width
                End Using
                .Text = btnText(i)
                .Visible = True
                ' If this button is farther right than the maximum allowed and
                ' it is not the first button, move it to Left 120 twips of
                ' the first button and Top 120 twips under the bottommost button.
                If i > 0 AndAlso VB6.PixelsToTwipsX(.Width) + VB6.PixelsToTwipsX(.Left) + 120 > bestWidth Then
                    j = j + 1
                    ReDim Preserve btnWidth(j)
                    ReDim Preserve row(j)
                    .Left = btnAction(0).Left
                    .Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(btnAction(i - 1).Top) + VB6.PixelsToTwipsY(btnAction(i - 1).Height) + 120)
                    ' If the width of this lower button is the widest so far
                    If VB6.PixelsToTwipsX(btnAction(i - 1).Left) + VB6.PixelsToTwipsX(btnAction(i - 1).Width) > VB6.PixelsToTwipsX(btnAction(maxRow).Left) + VB6.PixelsToTwipsX(btnAction(maxRow).Width) Then
                        ' maxRow remembers the last button of the widest row so far, and that row
                        ' decides how wide the form must be.
                        maxRow = i - 1
                    End If
                End If
                ' btnWidth(j) adds each button's width plus a 120 twip gap across row j, and
                ' row(j) counts that row's buttons.
                btnWidth(j) = btnWidth(j) + VB6.PixelsToTwipsX(.Width) + 120
                row(j) = row(j) + 1
            End With
        Next
        w = VB6.PixelsToTwipsX(Me.Width)
        ' If maxRow is still 0, the last button is used as the end of the widest row.
        If maxRow = 0 Then maxRow = lastBtn
        ' The form only grows here, leaving a right margin equal to the first button's left
        ' offset.
        If VB6.PixelsToTwipsX(btnAction(maxRow).Left) + VB6.PixelsToTwipsX(btnAction(maxRow).Width) + VB6.PixelsToTwipsX(btnAction(0).Left) > w Then
            w = VB6.PixelsToTwipsX(btnAction(maxRow).Left) + VB6.PixelsToTwipsX(btnAction(maxRow).Width) + VB6.PixelsToTwipsX(btnAction(0).Left)
        End If
        Me.Width = VB6.TwipsToPixelsX(w)
        ' Adjust button position in case form width was increased above
        ' Position the button in each row horizontally one at a time
        For i = 0 To btnWidth.GetUpperBound(0)
            l = btnWidth(i) - 120
            ' The trailing 120 twip gap is dropped before centring. With a 3330 twip form and two
            ' 900 twip buttons, btnWidth is 2040, l is 1920 and the row starts at (3330 - 1920) /
            ' 2 - 30 = 675.
            l = (VB6.PixelsToTwipsX(Me.Width) - l) / 2 - 30
            For j = 0 To row(i) - 1
                If j Then
                    btnAction(r).Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(btnAction(r - 1).Left) + VB6.PixelsToTwipsX(btnAction(r - 1).Width) + 120)
                Else
                    btnAction(r).Left = VB6.TwipsToPixelsX(l)
                End If
                r = r + 1
            Next j
        Next i
    End Sub

    Private Sub SetDontAsk(ByRef ShowDontAsk As Boolean)
        Dim lastBtn As Integer
        ' The last button sits in the lowest row, so the checkbox and the form bottom are measured
        ' from it.
        lastBtn = btnAction.Length - 1
        If ShowDontAsk Then
            chkDontAsk.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkDontAsk.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(btnAction(lastBtn).Top) + VB6.PixelsToTwipsY(btnAction(lastBtn).Height) + 120)
            chkDontAsk.Visible = True
            ' Height here is the form's own Height, unlike the local of that name in SetBtns. 630
            ' twips are left under the lowest control.
            Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(chkDontAsk.Top) + VB6.PixelsToTwipsY(chkDontAsk.Height) + 630)
        Else
            chkDontAsk.Visible = False
            Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(btnAction(lastBtn).Top) + VB6.PixelsToTwipsY(btnAction(lastBtn).Height) + 630)
        End If
    End Sub

    Private Sub SetLabelWidth(ByRef Prompt As String, ByRef MsgIcon As eMsgIcon)
        lblMsg.Text = Prompt
        Using g As Graphics = CreateGraphics()
            lblMsg.Width = g.MeasureString(Prompt, Font).Width
        End Using
        If MsgIcon Then
            ' 780 twips leaves room for the icon on the left, and 180 twips is the margin when
            ' there is no icon.
            lblMsg.Left = VB6.TwipsToPixelsX(780)
        Else
            lblMsg.Left = VB6.TwipsToPixelsX(180)
        End If
        Me.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(lblMsg.Left) + VB6.PixelsToTwipsX(lblMsg.Width) + 240)
        ' The form is never narrower than 3330 twips.
        If VB6.PixelsToTwipsX(Me.Width) < 3330 Then Me.Width = VB6.TwipsToPixelsX(3330)
        Using g As Graphics = CreateGraphics()
            lblMsg.Height = g.MeasureString(Prompt, Font).Height
        End Using
        ' A prompt wider than three quarters of the screen has its label width capped there, its
        ' lines wrapped and its height grown to fit them, and the form takes the full screen width.
        If VB6.PixelsToTwipsX(lblMsg.Left) + VB6.PixelsToTwipsX(lblMsg.Width) + 240 > VB6.PixelsToTwipsX(Screen.PrimaryScreen.Bounds.Width) * 0.75 Then
            lblMsg.AutoSize = False
            lblMsg.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Screen.PrimaryScreen.Bounds.Width) * 0.75 - (VB6.PixelsToTwipsX(lblMsg.Left) + 120))
            lblMsg.Height = lblMsg.GetPreferredSize(New Size(lblMsg.Width, 0)).Height
            Me.Width = Screen.PrimaryScreen.Bounds.Width
        End If
    End Sub

    Private Sub SetTitleBar(ByRef Title As String)
        ' An empty title falls back to the application title.
        If Title.Length Then
            Me.Text = Title
        Else
            Me.Text = My.Application.Info.Title
        End If
    End Sub

    Private Sub frmMsgBox_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        ' Closing disposed the controls; disposing the form makes DefInstance build a fresh one.
        Me.Dispose()
    End Sub
End Class
