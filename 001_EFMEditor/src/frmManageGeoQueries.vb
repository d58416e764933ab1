' Edits the loaded model's project tags and the tags attached to each criterion, using a dialog
' that works only on copies. Load clones from frmMain the project tags, each criterion's tag list
' and the GeoEFM node, and shows one grid row per criterion. Add, Rename, Delete and the tag
' selector change only those copies and then enable Apply and OK. Apply writes the copies back in
' criterion order, stores the next tag ID, replaces the GeoEFM node and asks frmMain to refresh
' its tags. FindTag and FormTagsString serve both the ProjectTag dictionary and plain dictionaries
' of names.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Friend Class frmManageGeoQueries
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' The shared default instance handed out by DefInstance; Closed disposes it, so the next
	''' access builds a fresh form.
	''' </summary>
	Private Shared m_vb6FormDefInstance As frmManageGeoQueries
	''' <summary>
	''' Set only while DefInstance runs the constructor, so that New can register the form it is
	''' building as the default instance.
	''' </summary>
	Private Shared m_InitializingDefInstance As Boolean
	
	Private visualControls() As String = New String() {"components", "ToolTipMain", "cmdRename", "cmdDelete", "cmdAdd", "lblTags", "lblProjectTags", "fraProjectTags", "cmdOK", "cmdApply", "cmdCancel", "cmdSelectTags", "fgTags", "fraActivate"}
	
	''' <summary>
	''' Working copy of the project tags, keyed by fresh GUIDs, so lookups go by name through
	''' FindTag rather than by key.
	''' </summary>
	Private mProjectTags As Specialized.OrderedDictionary
	''' <summary>
	''' One entry per criterion, stored in criterion order and keyed by the lower-cased criterion
	''' name. Entry i-1 belongs to criterion i and to grid row i, because row 0 is the header.
	''' </summary>
	Private mRelationships As Specialized.OrderedDictionary
    Private _mGeoEFMTemp As EFMEngine.GeoEFM = Nothing
    Private mRelationship As EFMEngine.Criterion.Relationship = Nothing
    Private mGeoQueryTag As EFMEngine.GeoQueryTag
	''' <summary>
	''' Next ID to give a new project tag; Add increments it and Apply hands it back to the model.
	''' </summary>
	Private intNextID As Integer
	Private Const cGridColRelationship As Integer = 1
	Private Const cGridColSelectedTags As Integer = 2
	Private Const cGridColButton As Integer = 3
	
	Public Shared Property DefInstance() As frmManageGeoQueries
		Get
			' A disposed default instance is replaced as well, because the Closed handler disposes
			' the form on every close.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmManageGeoQueries()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmManageGeoQueries)
			m_vb6FormDefInstance = Value
		End Set
	End Property
	
	Public Sub ReLoadForm(ByVal addEvents As Boolean)
		If addEvents Then
			AddHandler Me.Load, AddressOf frmManageGeoQueries_Load
			AddHandler Me.Closed, AddressOf frmManageGeoQueries_Closed
		End If
	End Sub
	
	Public Sub New()
		MyBase.New()
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				' Any exception from the entry-point check is swallowed, so the form is still
				' built but is not registered as the default.
				Try 
					'For the startup form, the first instance created is the default instance.
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		' Passing False adds no handlers; Load and Closed are already wired through Handles, so
		' True would attach each of them a second time.
		ReLoadForm(False)
	End Sub
	
    Private Property mGeoEFMTemp() As EFMEngine.GeoEFM
        Get
            ' Builds the GeoEFM on first access, so Load can assign its node without creating the
            ' object first.
            If _mGeoEFMTemp Is Nothing Then
                _mGeoEFMTemp = New EFMEngine.GeoEFM
            End If
            Return _mGeoEFMTemp
        End Get
        Set(ByVal value As EFMEngine.GeoEFM)
            _mGeoEFMTemp = value
        End Set
    End Property
	
	Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click
		
		Dim Criterion As EFMEngine.Criterion
		Dim X As Integer
		
		frmMain.DefInstance.mobjEFM.LoadedModelData.ProjectTags = mProjectTags
		frmMain.DefInstance.mobjEFM.LoadedModelData.UpdateNextProjectTagID(intNextID)
		
		' Pairs criterion X with mRelationships entry X-1, which relies on Load having added the
		' relationships in the same criterion order.
		For X = 1 To frmMain.DefInstance.mobjEFM.LoadedModelData.CriterionCount
			Criterion = frmMain.DefInstance.mobjEFM.LoadedModelData.CriterionByIndex(X)
            mRelationship = CType(mRelationships.Item((X - 1)), EFMEngine.Criterion.Relationship)
            Criterion.GeoQueryTagsUpdate(mRelationship.GeoQueryTags)
		Next X
		' Gives the model a fresh clone so that later edits in this dialog cannot reach the
		' committed node.
		frmMain.DefInstance.mobjEFM.LoadedModelData.GeoEFMData.GeoEFMNode = mGeoEFMTemp.GeoEFMNode.CloneNode(True)
        ' Nothing is left to commit, so both buttons stay off until the next edit.
        cmdApply.Enabled = False
        cmdOK.Enabled = False
        cmdCancel.Focus()

		frmMain.DefInstance.RefreshCriterionTags()
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' Apply is enabled only while there are edits to commit, so OK commits only in that case
        ' before closing.
        If cmdApply.Enabled Then
            Call cmdApply_Click(cmdApply, New System.EventArgs())
        End If
        Me.Close()
	End Sub
	
	Private Sub cmdSelectTags_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelectTags.Click
		
		Dim SelectedTags As Specialized.OrderedDictionary
        Dim X As Integer
        Dim Names As String = ""
        Dim d As DictionaryEntry
		
        ' Grid row 1 holds the first relationship, so the active row minus one gives its position
        ' in mRelationships.
        mRelationship = CType(mRelationships.Item((fgTags.ActiveCell.Row - 1)), EFMEngine.Criterion.Relationship)
		
		If mProjectTags.Count = 0 Then
			MessageBox.Show("No project tags are available." & Environment.NewLine & "You must define these tags to select them for a relationship.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Exit Sub
		End If
		With frmTagSelector.DefInstance
			.lstSelectedTags.Items.Clear()
			' Holds the relationship's current tag names as values under throwaway GUID keys, so
			' FindTag can match them through its plain-string branch.
			SelectedTags = New Specialized.OrderedDictionary
            For Each d In mRelationship.GeoQueryTags
                mGeoQueryTag = CType(d.Value, EFMEngine.GeoQueryTag)
                .lstSelectedTags.Items.Add(mGeoQueryTag.Name)
                SelectedTags.Add(System.Guid.NewGuid.ToString, mGeoQueryTag.Name)
            Next d
            mGeoQueryTag = Nothing
			.lstTags.Items.Clear()
			' Offers only the project tags the relationship does not already have; FindTag returns
			' 0 or -1 when no match is found.
			For X = 1 To mProjectTags.Count
				If FindTag(mProjectTags.Item(X - 1).Name, SelectedTags) <= 0 Then
					.lstTags.Items.Add(mProjectTags.Item(X - 1).Name)
				End If
			Next X
			Call VB6.ShowForm(frmTagSelector.DefInstance, VB6.FormShowConstants.Modal, Me)
			' The dialog leaves the relationship unchanged only when it was cancelled without
			' having applied.
			If .WasCancelled And Not .Applied Then Exit Sub
			If Not cmdApply.Enabled Then
				cmdApply.Enabled = True
				cmdOK.Enabled = True
                cmdApply.Focus()
            End If
            If .SelectedTags IsNot Nothing Then
                If .SelectedTags.Count > 0 Then
                    ' Adds the chosen tags the relationship lacks, taking each ID from this
                    ' dialog's project tags.
                    For X = 1 To .SelectedTags.Count
                        ' Each chosen name comes from this dialog's project tags, so the FindTag
                        ' lookup below is expected to find it and supply its ID.
                        mGeoQueryTag = mRelationship.GeoQueryTags.GetByName(CStr(.SelectedTags.Item(X - 1)))
                        If mGeoQueryTag Is Nothing Then
                            mGeoQueryTag = New EFMEngine.GeoQueryTag
                            mGeoQueryTag.ID = mProjectTags.Item(FindTag(CStr(.SelectedTags.Item(X - 1)), mProjectTags) - 1).ID
                            mGeoQueryTag.Name = CStr(.SelectedTags.Item(X - 1))
                            mGeoQueryTag.TagDescription = ""
                            mGeoQueryTag.QueryESRI = ""
                            mRelationship.GeoQueryTags.Add(mGeoQueryTag)
                        End If
                    Next X
                    ' X moves forward only when a tag is kept, because Remove shifts later tags
                    ' down. For example, with tags A, B, C and only C chosen, A is removed at 1,
                    ' then B at 1, and C is kept.
                    X = 1
                    Do While X <= mRelationship.GeoQueryTags.Count
                        If FindTag(mRelationship.GeoQueryTags.Item(X).Name, .SelectedTags) <= 0 Then
                            mRelationship.GeoQueryTags.Remove(X)
                        Else
                            X = X + 1
                        End If
                    Loop
                Else
                    ' Every tag was deselected, so the loop removes at position 1 until the list
                    ' is empty.
                    X = 1
                    Do While X <= mRelationship.GeoQueryTags.Count
                        mRelationship.GeoQueryTags.Remove(X)
                    Loop
                End If
            End If
            ' Refreshes only the active row, which is the relationship just edited.
            fgTags.Cell(fgTags.ActiveCell.Row, cGridColSelectedTags).Text = mRelationship.GeoQueryTags.FormTagsString
        End With
        cmdApply.Enabled = True
        cmdOK.Enabled = True
        cmdApply.Focus()
        SelectedTags = Nothing
	End Sub
	
	Private Sub fgTags_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles fgTags.Click
		' The selector needs at least one project tag to offer.
		cmdSelectTags.Enabled = mProjectTags.Count > 0
	End Sub
	
	Private Sub fgTags_ColWidthChange(ByVal eventSender As System.Object, ByVal eventArgs As FlexCell.Grid.ColWidthChangeEventArgs) Handles fgTags.ColWidthChange
		' Keeps the fixed first column hidden even if the user drags it wider.
		fgTags.Column(0).Width = 0
	End Sub
	
	Private Sub frmManageGeoQueries_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Dim X As Integer
		
		Me.Icon = frmMain.DefInstance.Icon
		' Works on a clone so that Cancel or closing the form leaves the model's tags untouched.
		mProjectTags = frmMain.DefInstance.mobjEFM.LoadedModelData.ProjectTagsClone
		intNextID = frmMain.DefInstance.mobjEFM.LoadedModelData.GetNextProjectTagID
        lblProjectTags.Text = FormTagsString(mProjectTags)

		With fgTags
			cmdSelectTags.Enabled = False
			.DisplayFocusRect = False
			.ExtendLastCol = True
			.BoldFixedCell = False
			' Three columns: column 0 is fixed and hidden, column 1 shows the relationship name
			' and column 2 shows its tags.
			.Cols = 3
			.Rows = 1
			.FixedCols = 1
			
			.Column(0).Width = 0
			
			.Column(cGridColRelationship).Alignment = FlexCell.AlignmentEnum.LeftCenter
			.Column(cGridColSelectedTags).Alignment = FlexCell.AlignmentEnum.LeftCenter
			.Cell(0, cGridColRelationship).Alignment = FlexCell.AlignmentEnum.CenterCenter
			.Cell(0, cGridColSelectedTags).Alignment = FlexCell.AlignmentEnum.CenterCenter
			
			.Column(cGridColRelationship).CellType = FlexCell.CellTypeEnum.TextBox
			.Column(cGridColRelationship).Width = 120
			.Column(cGridColRelationship).Locked = True
			.Cell(0, cGridColRelationship).Text = "Relationship"
			
			.Column(cGridColSelectedTags).CellType = FlexCell.CellTypeEnum.TextBox
			.Column(cGridColSelectedTags).Width = 200
			.Column(cGridColSelectedTags).Locked = True
			.Cell(0, cGridColSelectedTags).Text = "Selected Tags"
		End With
		
		mRelationships = New Specialized.OrderedDictionary
		For X = 1 To frmMain.DefInstance.mobjEFM.LoadedModelData.CriterionCount
			mRelationship.index = X
			mRelationship.Name = frmMain.DefInstance.mobjEFM.LoadedModelData.CriterionByIndex(X).CriterionName
			mRelationship.GeoQueryTags = frmMain.DefInstance.mobjEFM.LoadedModelData.CriterionByIndex(X).GeoQueryTagsClone
			' OrderedDictionary rejects duplicate keys, so two criteria whose names differ only in
			' letter case would make this Add throw.
			mRelationships.Add(mRelationship.Name.ToLower, mRelationship)
			With fgTags
				' Each criterion adds one row, so criterion X lands in row X.
				.Rows = .Rows + 1
				.Cell(.Rows - 1, cGridColRelationship).Text = mRelationship.Name
				.Cell(.Rows - 1, cGridColSelectedTags).Text = mRelationship.GeoQueryTags.FormTagsString
			End With
		Next X
		mGeoEFMTemp.GeoEFMNode = frmMain.DefInstance.mobjEFM.LoadedModelData.GeoEFMData.GeoEFMNode.CloneNode(True)
        ' Load itself counts as no edit, so Apply and OK stay off until something changes.
        cmdApply.Enabled = False
        cmdOK.Enabled = False
        UpdateButtons()

	End Sub

    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click

        Dim NewName As String
        Dim iValue As Integer
        Dim projTag As EFMEngine.ProjectTag
        NewName = ""
        ' Asks again only while the name is taken and the user answers Yes; any other answer
        ' leaves without changes.
        Do
            With frmAdd.DefInstance
                .Text = "Add Tag"
                .txtName.Text = ""
                .txtName.SelectionStart = 0
                .txtName.SelectionLength = VB.Len(.txtName.Text)
                Call VB6.ShowForm(frmAdd.DefInstance, VB6.FormShowConstants.Modal, Me)
                NewName = .NewName
            End With
            ' An empty name means the dialog was cancelled.
            If NewName.Length = 0 Then Exit Sub     'User must have canceled the option dialog
            iValue = FindTag(NewName, mProjectTags)
            If iValue > 0 Then
                If (MessageBox.Show(" A tag exists with this name.  " & Environment.NewLine & "Would you like to enter a new name?", My.Application.Info.Title, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.Yes) Then Exit Sub
            Else
                projTag = New EFMEngine.ProjectTag
                projTag.Name = NewName
                ' Takes the next free ID and advances the counter, so tags added in one session
                ' get consecutive IDs.
                projTag.ID = intNextID
                intNextID = intNextID + 1
                mProjectTags.Add(System.Guid.NewGuid.ToString, projTag)
                lblProjectTags.Text = FormTagsString(mProjectTags)
                Exit Do
            End If
        Loop
        cmdApply.Enabled = True
        cmdOK.Enabled = True
        cmdApply.Focus()
        UpdateButtons()
    End Sub

    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        Dim I As Integer
        Dim X As Integer
        Dim Name As String = ""
        ' Using disposes the dialog when the block ends, even through the Exit Sub below, so the
        ' next DefInstance access builds a new one.
        Using frmDelete.DefInstance
            With frmDelete.DefInstance
                .Text = "Delete Tag"
                For I = 1 To mProjectTags.Count
                    .cboName.Items.Add(mProjectTags.Item(I - 1).Name)
                Next I
                .cboName.SelectedIndex = 0
                Call VB6.ShowForm(frmDelete.DefInstance, VB6.FormShowConstants.Modal, Me)
                Name = .DeleteName
                ' An empty name means the dialog was cancelled.
                If Name = "" Then Exit Sub
            End With
        End Using
        If MessageBox.Show("Deleting a project tag will remove that tag from all relationship tag lists.  Spatial layers and layer properties associated with that tag will also be removed for all relationships.  Continue with delete?", "Delete tags?", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.OK Then
            X = FindTag(Name, mProjectTags)
            If X > 0 Then
                mProjectTags.RemoveAt(X - 1)
                lblProjectTags.Text = FormTagsString(mProjectTags)
            End If
            For I = 1 To mRelationships.Count
                mRelationships.Item(I - 1).GeoQueryTags.RemoveByName(Name)
                fgTags.Cell(I, cGridColSelectedTags).Text = mRelationships.Item(I - 1).GeoQueryTags.FormTagsString
            Next I

        End If
        ' Apply and OK are enabled even when the user declines the confirmation.
        cmdApply.Enabled = True
        cmdOK.Enabled = True
        cmdApply.Focus()
        UpdateButtons()
    End Sub

    Private Sub cmdRename_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRename.Click
        Dim iValue As Integer
        Dim ID As Integer
        Dim tagObject As EFMEngine.ProjectTag
        Dim NewName As String
        Dim OldName As String
        Dim I As Integer
        Dim X As Integer
        ' Same retry rule as Add: another prompt only when the new name is taken and the user
        ' answers Yes.
        Do
            Using frmRename.DefInstance
                With frmRename.DefInstance
                    .Text = "Rename Tag"
                    For X = 1 To mProjectTags.Count
                        .cboExisting.Items.Add(mProjectTags.Item(X - 1).Name)
                    Next X
                    .cboExisting.SelectedIndex = 0
                    .txtName.Text = .cboExisting.Text
                    .txtName.SelectionStart = 0
                    .txtName.SelectionLength = VB.Len(.cboExisting.Text)
                    Call VB6.ShowForm(frmRename.DefInstance, VB6.FormShowConstants.Modal, Me)
                    NewName = .NewName
                    OldName = .OldName
                End With
            End Using
            ' An empty name means the dialog was cancelled.
            If NewName.Length = 0 Then Exit Sub     'User must have canceled the option dialog
            iValue = FindTag(NewName, mProjectTags)
            If iValue > 0 Then
                If (MessageBox.Show(" A project tag exists with this name.  " & Environment.NewLine & " Would you like to enter a new name? ", My.Application.Info.Title, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.Yes) Then Exit Sub
            Else
                Exit Do
            End If
        Loop
        iValue = FindTag(OldName, mProjectTags)
        If iValue > 0 Then
            ' Keeps the old ID and puts the renamed tag back at its old position. For example,
            ' renaming C in A, B, C gives iValue 3; after removal Count is 2, which equals
            ' iValue-1, so it is added at the end.
            ID = mProjectTags.Item(iValue - 1).ID
            mProjectTags.RemoveAt(iValue - 1)
            tagObject = New EFMEngine.ProjectTag
            tagObject.Name = NewName
            tagObject.ID = ID
            If (mProjectTags.Count = 0 Or iValue - 1 = mProjectTags.Count) Then
                mProjectTags.Add(System.Guid.NewGuid.ToString, tagObject)
            Else
                mProjectTags.Insert(iValue - 1, System.Guid.NewGuid.ToString, tagObject)
            End If
            lblProjectTags.Text = FormTagsString(mProjectTags)
        End If
        ' Renames the matching tag inside each relationship and refreshes only the rows that
        ' change.
        For I = 1 To mRelationships.Count
            mGeoQueryTag = CType(mRelationships.Item(I - 1).GeoQueryTags.GetByName(OldName), EFMEngine.GeoQueryTag)
            If mGeoQueryTag IsNot Nothing Then
                mGeoQueryTag.Name = NewName
                fgTags.Cell(I, cGridColSelectedTags).Text = mRelationships.Item(I - 1).GeoQueryTags.FormTagsString
            End If
        Next I
        '   Update GeoEFM
        mGeoEFMTemp.RenameElements("Tag", OldName, NewName)
        cmdApply.Enabled = True
        cmdOK.Enabled = True
        cmdApply.Focus()
    End Sub

    ''' <summary>
    ''' Joins the names with ", ", reading Name from ProjectTag entries and converting other values
    ''' with CStr. For example, values Roads and Rivers give "Roads, Rivers", and an empty
    ''' dictionary gives "".
    ''' </summary>
    Public Function FormTagsString(ByRef Tags As Specialized.OrderedDictionary) As String

        Dim X As Integer
        Dim TagsString As System.Text.StringBuilder = New System.Text.StringBuilder()
        TagsString = New System.Text.StringBuilder("")

        For X = 1 To Tags.Count
            If TypeOf Tags.Item((X - 1)) Is EFMEngine.ProjectTag Then
                If X = 1 Then
                    TagsString = New System.Text.StringBuilder(CType(Tags.Item((X - 1)), EFMEngine.ProjectTag).Name)
                Else
                    TagsString.Append(", " & Tags.Item((X - 1)).Name)
                End If
            Else
                If X = 1 Then
                    TagsString = New System.Text.StringBuilder(CStr(Tags.Item((X - 1))))
                Else
                    TagsString.Append(", " & CStr(Tags.Item((X - 1))))
                End If
            End If
        Next X
        FormTagsString = TagsString.ToString

    End Function

    ''' <summary>
    ''' Returns the 1-based position of the first entry whose name equals tagName, 0 when no entry
    ''' matches and -1 when the dictionary is empty. For example, searching B in A, B, C returns 2.
    ''' Callers test for &gt; 0 or &lt;= 0.
    ''' </summary>
    Private Function FindTag(ByVal tagName As String, ByRef Tags As Specialized.OrderedDictionary) As Integer

        Dim X As Integer

        FindTag = 0
        If (Tags Is Nothing) Or (Tags.Count <= 0) Then
            FindTag = -1
        Else
            For X = 1 To Tags.Count
                If TypeOf Tags.Item((X - 1)) Is EFMEngine.ProjectTag Then
                    If Tags.Item((X - 1)).Name = tagName Then
                        FindTag = X
                        Exit For
                    End If
                Else
                    If CStr(Tags.Item(X - 1)) = tagName Then
                        FindTag = X
                        Exit For
                    End If
                End If
            Next X
        End If

    End Function

    Private Sub frmManageGeoQueries_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        ' Drops the working copies; the form is then disposed, so reopening it reloads fresh data
        ' from the model.
        mProjectTags = Nothing
        mRelationships = Nothing
        mGeoQueryTag = Nothing
        mRelationship.GeoQueryTags = Nothing
        DefInstance.Dispose()
    End Sub

    ''' <summary>
    ''' Delete and Rename need at least one project tag, because their dialogs preselect the first
    ''' one.
    ''' </summary>
    Private Sub UpdateButtons()
        If mProjectTags.Count = 0 Then
            cmdDelete.Enabled = False
            cmdRename.Enabled = False
        Else
            cmdDelete.Enabled = True
            cmdRename.Enabled = True
        End If
    End Sub
End Class
