' A two-list dialog moves tags between an available list (lstTags) and a selected list
' (lstSelectedTags), with at most eight tags on the selected side. Each add or remove handler
' moves the items, may enable Apply and OK, and then calls UpdateCommandButtons to reset the move
' buttons from list counts and highlights. Apply rebuilds SelectedTags from the selected list,
' sets Applied and writes a formatted tag string into the active row of fgTags on
' frmManageGeoQueries' default instance. OK applies only when changes are pending, and Cancel only
' sets WasCancelled before closing.
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Win32
Imports Helpers.Gui
Partial Friend Class frmTagSelector
	Inherits System.Windows.Forms.Form

	Private Shared m_vb6FormDefInstance As frmTagSelector
	''' <summary>
	''' Set only while the DefInstance getter constructs a form, so the constructor knows to claim
	''' the shared slot itself.
	''' </summary>
	Private Shared m_InitializingDefInstance As Boolean

	Private visualControls() As String = New String() {"components", "ToolTipMain", "cmdCancel", "cmdApply", "cmdOK", "lstSelectedTags", "fraSelectedTags", "cmdRemoveAll", "cmdAddAll", "cmdRemove", "cmdAdd", "lstTags", "fraTagSelector", "listBoxHelper1"}

    ''' <summary>
    ''' Stays Nothing until the first Apply. Keys are fresh GUID strings, so duplicate tag texts
    ''' never collide, and entries keep the selected list's order.
    ''' </summary>
    Public SelectedTags As Collections.Specialized.OrderedDictionary
	Public WasCancelled As Boolean
	Public Applied As Boolean

	Public Shared Property DefInstance() As frmTagSelector
		Get
			' A disposed form is replaced by a new one, so the property never hands back a dead
			' instance.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmTagSelector()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmTagSelector)
			m_vb6FormDefInstance = Value
		End Set
	End Property

	''' <summary>
	''' Handles clauses already wire these events, so passing True would make each handler run
	''' twice.
	''' </summary>
	Public Sub ReLoadForm(ByVal addEvents As Boolean)
		If addEvents = True Then
			AddHandler Activated, AddressOf frmTagSelector_Activated
			AddHandler Load, AddressOf frmTagSelector_Load
			AddHandler Closed, AddressOf frmTagSelector_Closed
		End If
	End Sub

	Public Sub New()
		MyBase.New()
		' A second instance never takes over an existing default instance.
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				' The empty Catch means a failed reflection check just leaves the default instance
				' unset.
				Try
					'For the start-up form, the first instance created is the default instance.
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		ReLoadForm(False)
	End Sub

	Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        ' The cap is all-or-nothing. With 6 tags selected and 3 highlighted, 9 > 8, so nothing
        ' moves.
        If (lstSelectedTags.Items.Count + lstTags.SelectedItems.Count > 8) Then
            MessageBox.Show("You may not select more than eight tags.", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

		' Add the selected tags to the Selected Tags list
		Dim Index As Integer
		' Apply and OK light up only if something will actually move.
		If (lstTags.SelectedItems.Count > 0) Then
			cmdApply.Enabled = True
			cmdOK.Enabled = True
		End If

		' Walking backward keeps unvisited indexes valid after RemoveItem. Items land in reverse
		' order, so highlighted indexes 1 and 3 are added as 3, then 1.
		For Index = lstTags.Items.Count - 1 To 0 Step -1
			If (ListBoxHelper.GetSelected(Me.lstTags, Index)) Then
				lstSelectedTags.AddItem(lstTags.GetListItem(Index))

				lstTags.RemoveItem(Index)
			End If
		Next Index

		Call UpdateCommandButtons()
	End Sub

	Private Sub cmdAddAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddAll.Click
        ' Everything must fit. With 5 selected and 4 available, the whole move is refused even
        ' though 3 would fit.
        If (lstSelectedTags.Items.Count + lstTags.Items.Count > 8) Then
            MessageBox.Show("You may not select more than eight tags.", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

		cmdApply.Enabled = True
		cmdOK.Enabled = True
		' Repeatedly taking item 0 keeps the original order.
		Do While (lstTags.Items.Count > 0)
			lstSelectedTags.AddItem(lstTags.GetListItem(0))
			lstTags.RemoveItem(0)
		Loop

		Call UpdateCommandButtons()
	End Sub

	Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click
		' Each Apply discards the previous dictionary instead of merging into it.
		SelectedTags = New Specialized.OrderedDictionary
		For i As Integer = 0 To (lstSelectedTags.Items.Count - 1)
            SelectedTags.Add(Guid.NewGuid.ToString, lstSelectedTags.GetListItem(i))
		Next
		' Apply and OK stay disabled until another move marks the selection as changed.
		cmdApply.Enabled = False
		cmdOK.Enabled = False

		Applied = True

		With frmManageGeoQueries.DefInstance
			.fgTags.Cell(.fgTags.ActiveCell.Row, 2).Text = .FormTagsString(SelectedTags)
		End With
	End Sub

	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		' An earlier Apply is not undone, so Applied may still be True and the grid already
		' updated.
		WasCancelled = True
		Me.Close()
	End Sub

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		' Apply and OK are always toggled together, so this branch runs whenever OK was clickable.
		If (cmdApply.Enabled) Then cmdApply_Click(Me.cmdApply, New System.EventArgs())

		Me.Close()
	End Sub

	Private Sub cmdRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemove.Click
		Dim Index As Integer

		' Unlike Add, these are enabled even when nothing is highlighted.
		cmdApply.Enabled = True
		cmdOK.Enabled = True

		' Same backward walk as Add. Removing needs no cap check.
		For Index = lstSelectedTags.Items.Count - 1 To 0 Step -1
			If (ListBoxHelper.GetSelected(Me.lstSelectedTags, Index)) Then
				lstTags.AddItem(lstSelectedTags.GetListItem(Index))

				lstSelectedTags.RemoveItem(Index)
			End If
		Next Index

		Call UpdateCommandButtons()
	End Sub

	Private Sub cmdRemoveAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemoveAll.Click
		cmdApply.Enabled = True
		cmdOK.Enabled = True

		Do While (lstSelectedTags.Items.Count > 0)
			lstTags.AddItem(lstSelectedTags.GetListItem(0))
			lstSelectedTags.RemoveItem(0)
		Loop

		Call UpdateCommandButtons()
	End Sub

	Private Sub frmTagSelector_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		Call UpdateCommandButtons()
	End Sub

	Private Sub frmTagSelector_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Me.Icon = frmMain.DefInstance.Icon
		' Resetting on Load keeps flags from an earlier showing from carrying over.
		cmdApply.Enabled = False
		cmdOK.Enabled = False
		WasCancelled = False
		Applied = False

		Dim tooltip As String = "Deselecting a tag for an individual relationship "
		tooltip &= "will clear the geographical queries descriptions "
		tooltip &= "for that relationship."
        ToolTipMain.SetToolTip(cmdRemove, tooltip)
        ToolTipMain.SetToolTip(cmdRemoveAll, tooltip)

		Call UpdateCommandButtons()
	End Sub

	Private Sub lstSelectedTags_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstSelectedTags.SelectedIndexChanged
		Call UpdateCommandButtons()
	End Sub

	Private Sub lstSelectedTags_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstSelectedTags.DoubleClick
		' Double-clicking goes through the button handler, so highlighted items move together.
		cmdRemove_Click(Me.cmdRemove, New System.EventArgs())
	End Sub

	Private Sub lstTags_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstTags.SelectedIndexChanged
		Call UpdateCommandButtons()
	End Sub

	Private Sub lstTags_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstTags.DoubleClick
		' Double-clicking goes through cmdAdd_Click, so the eight-tag cap still applies.
		cmdAdd_Click(Me.cmdAdd, New System.EventArgs())
	End Sub

	Private Sub UpdateCommandButtons()
		' Add needs a highlighted item, while Add All needs only a non-empty list.
		If (lstTags.Items.Count > 0) Then
            cmdAdd.Enabled = (lstTags.SelectedItems.Count > 0)
			cmdAddAll.Enabled = True
		Else
			cmdAdd.Enabled = False
			cmdAddAll.Enabled = False
		End If

		' The same rule applies to the selected side for Remove and Remove All.
		If (lstSelectedTags.Items.Count > 0) Then
            cmdRemove.Enabled = (lstSelectedTags.SelectedItems.Count > 0)
			cmdRemoveAll.Enabled = True
		Else
			cmdRemove.Enabled = False
			cmdRemoveAll.Enabled = False
		End If
	End Sub

	Private Sub frmTagSelector_Closed(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed

	End Sub
End Class
