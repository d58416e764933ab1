' Connects the main editor form's controls to an IEFM engine held in mobjEFM, which is created by
' reflection the first time it is read. SetModelData passes a loaded ModelData to the engine and
' then fills the criterion and combo lists, the info boxes, the time-series grid and the option
' menus from it. mblnDontSync stays set until all of that is filled, and then SyncControls runs.
' The grid fgTSGrid has a header row 0 and one row per time-series file; its handlers keep the
' open button, column widths, Tab navigation and tooltips in step with each row's filename.
' Changing the combo saves the current combo before loading the chosen one; changing the criterion
' first validates the relationship controls and puts back the old choice if validation cancels.
Option Strict Off
Option Explicit On


Imports EFMEngine
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports Helpers.Gui
Imports Microsoft.VisualBasic.Compatibility

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lazily creates the engine on first read. The type is resolved by its assembly-qualified
    ''' name, so the EFMEditorLib assembly is loaded by name at runtime. If the type cannot be
    ''' found, Type.GetType returns Nothing and Activator.CreateInstance throws. Assigning Nothing
    ''' through the setter makes the next read build a fresh instance.
    ''' </summary>
    Public Property mobjEFM() As IEFM
        Get

            If _mobjEFM Is Nothing Then
                Dim objType As Type
                objType = Type.GetType(Reflection.Assembly.CreateQualifiedName("EFMEditorLib", _
                    "EFMEditorLib.EFM"))
                _mobjEFM = CType(Activator.CreateInstance(objType), IEFM)
            End If

            mobjEFM = _mobjEFM

        End Get
        Set(ByVal value As IEFM)
            _mobjEFM = value
        End Set
    End Property

    ''' <summary>
    ''' Created on first read, so callers never see Nothing; being ordered, entries come back in the
    ''' order they were added.
    ''' </summary>
    Private Property mcolFilesToDelete() As Specialized.OrderedDictionary
        Get
            If _mcolFilesToDelete Is Nothing Then
                _mcolFilesToDelete = New Specialized.OrderedDictionary
            End If

            Return _mcolFilesToDelete
        End Get
        Set(ByVal value As Specialized.OrderedDictionary)
            _mcolFilesToDelete = value
        End Set
    End Property

    Public WriteOnly Property IsWATOutput() As Boolean
        Set(ByVal IsWAT As Boolean)
            mIsWATOutPut = IsWAT
        End Set
    End Property

    ''' <summary>
    ''' Falls back to the user's Documents folder while no source file is set. Otherwise it uses the
    ''' absolute directory of the source file. A relative source such as "data\model.xml" resolves
    ''' against the process's current directory to give the full path of "data".
    ''' </summary>
    Public ReadOnly Property WorkingFolder() As String
        Get
            Dim strResult As String = String.Empty

            If strResult.Length = 0 Then
                If (VB.Len(mobjEFM.SourcePathname) = 0) Then

                    strResult = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                Else
                    strResult = Path.GetFullPath(Path.GetDirectoryName(mobjEFM.SourcePathname))
                End If
            End If

            Return strResult
        End Get
    End Property
    ''' <summary>
    ''' Row 0 of fgTSGrid is the header, so the count of files is Rows - 1; for example, Rows = 4
    ''' means 3 files.
    ''' </summary>
    Private Property NumFilesVisible() As Integer
        Get
            NumFilesVisible = fgTSGrid.Rows - 1
        End Get
        Set(ByVal Value As Integer)
            Dim blnRefIsSet As Boolean

            ' A value of zero still keeps one empty data row, so the grid never shrinks to the
            ' header alone.
            If Value = 0 Then Value = 1

            ' Sync is suppressed while rows and the reference flag change, then SyncControls runs
            ' once at the end. Exactly one row is marked "1" in the reference column when none
            ' was: if no row is marked, row 1 becomes the reference.
            mblnDontSync = True
            fgTSGrid.Rows = Value + 1
            'Checks to see that a row is marked as the reference
            'If none is, the first row is
            If fgTSGrid.Rows > 1 Then
                Dim lngRow As Integer
                For lngRow = 1 To fgTSGrid.Rows - 1
                    blnRefIsSet = blnRefIsSet Or (fgTSGrid.Cell(lngRow, cGridColRef).Text = "1")
                Next

                If Not blnRefIsSet Then fgTSGrid.Cell(1, cGridColRef).Text = "1"

            End If
            mblnDontSync = False
            SyncControls()
        End Set
    End Property
    ''' <summary>
    ''' Shows star Index as active or inactive by swapping the label's character between the
    ''' cStarActive and cStarInactive codes.
    ''' </summary>
    Private WriteOnly Property StarActive(ByVal Index As Integer) As Boolean
        Set(ByVal Value As Boolean)
            If Value Then
                lblStar(Index).Text = Chr(cStarActive).ToString
            Else
                lblStar(Index).Text = Chr(cStarInactive).ToString
            End If
        End Set
    End Property
    ''' <summary>
    ''' Scans the stars from 5 down to 1 and returns the highest one that shows the active
    ''' character. If no star is active, the loop runs out and the result is 0.
    ''' </summary>
    Private ReadOnly Property CurrentStarLevel() As Integer
        Get
            'Last Star equals Active Star

            For CurrentStarLevel = 5 To 1 Step -1
                If lblStar(CurrentStarLevel).Text = Chr(cStarActive).ToString Then Exit For
            Next CurrentStarLevel

        End Get
    End Property

    ''' <summary>
    ''' Copies the pathname parts, dates, stage parts and rating-curve flag stored on row i's model
    ''' data into the grid cells of row i. When i is beyond the visible rows, or the row has no
    ''' data, nothing is written.
    ''' </summary>
    Private Sub SyncPathnameParts(ByVal i As Integer)
        Dim objZF As QZData
        Dim strTmp As String = ""

        If i <= NumFilesVisible Then objZF = mobjEFM.LoadedModelData.QZData(i)

        If (objZF Is Nothing) Then
            GoTo AllDone
        End If

        With objZF.DSSInfo
            ' Concatenating with "" turns a Nothing attribute into an empty cell rather than
            ' failing.
            fgTSGrid.Cell(i, cGridColPathA).Text = "" & .GetAttribute("ApartFlow")
            fgTSGrid.Cell(i, cGridColPathB).Text = "" & .GetAttribute("BpartFlow")
            fgTSGrid.Cell(i, cGridColPathF).Text = "" & .GetAttribute("FpartFlow")
            strTmp = "" & .GetAttribute("starting")

            ' Only text that parses as a date is reformatted with cstrDateFormat; anything else
            ' leaves the cell blank, for both start and end.
            fgTSGrid.Cell(i, cGridColStart).Text = If(IsDate(strTmp), StringsHelper.Format(CDate(strTmp), cstrDateFormat), "")

            strTmp = "" & .GetAttribute("ending")
            fgTSGrid.Cell(i, cGridColEnd).Text = If(IsDate(strTmp), StringsHelper.Format(CDate(strTmp), cstrDateFormat), "")

            fgTSGrid.Cell(i, cGridColPathCFlow).Text = "" & .GetAttribute("CpartFlow")

            fgTSGrid.Cell(i, cGridColPathCStage).Text = "" & .GetAttribute("CpartStage")

            fgTSGrid.Cell(i, cGridColPathAStage).Text = "" & .GetAttribute("ApartStage")

            fgTSGrid.Cell(i, cGridColPathBStage).Text = "" & .GetAttribute("BpartStage")


            fgTSGrid.Cell(i, cGridColPathFStage).Text = "" & .GetAttribute("FpartStage")

            ' A DBNull rating-curve attribute is shown as "0".
            fgTSGrid.Cell(i, cGridColRatingCurve).Text = CStr(IIf(Convert.IsDBNull(.GetAttribute("RatingCurve")), "0", .GetAttribute("RatingCurve")))
        End With
AllDone:
        objZF = Nothing
    End Sub

    ''' <summary>
    ''' Pushes objModelData into the engine and rebuilds every screen element from the engine's
    ''' LoadedModelData. Report browser and output file names are reset first so nothing from a
    ''' previous project remains. mblnDontSync is held True while controls are filled, so their
    ''' change events do not sync half-loaded state.
    ''' </summary>
    Public Sub SetModelData(ByVal objModelData As ModelData, ByVal SourcePathname As String)
        Dim idx As Integer
        Dim i As Integer
        Dim vPosition As Object

        mblnDontSync = True

        'Clear the report browser
        brwReports.Navigate(New Uri("about:blank"))

        'Set the summary data file to empty
        mstrSummaryDataXmlFilename = ""
        mstrOutputXmlFilename = ""

        'Fill in the Screen Elements and populate it(Me) with our objModelData data
        'Set EFM's Source Pathname and it will load
        'the correct db file and objModelData
        mobjEFM.SetModelData(objModelData, SourcePathname)

        'Fill in the cmbCriterionSelector
        mobjEFM.LoadedModelData.PopulateCombobox(cmbCriterionSelector)

        'Fill in the cboCombo
        mobjEFM.LoadedModelData.PopulateProjComboRelbox(cboCombo)

        ' Len is used as a condition: any non-empty source path counts as True and replaces the
        ' model's working folder with that path's directory. With an empty path, the model's own
        ' WorkingFolder is kept and passed to the engine.
        If VB.Len(mobjEFM.SourcePathname) Then objModelData.WorkingFolder = Path.GetDirectoryName(mobjEFM.SourcePathname)
        mobjEFM.WorkingPath = objModelData.WorkingFolder

        With mobjEFM.LoadedModelData
            'Fill in the Info(i)
            For idx = 0 To UBound(txtInfo)
                txtInfo(idx).Text = mobjEFM.LoadedModelData.Info(idx)
            Next

            'Add the First Row of the grid.  This will add the
            '# and Input Filename number of rows necessary
            fgTSGrid.Rows = 1
            ' The grid is cut back to the header row first, so the new rows come only from this
            ' model's file count.
            TSGridAddRows(mobjEFM.LoadedModelData.TimeSeriesRecordFileCount)

            ' Each plotting-position menu item is checked only when the model's enum value matches
            ' it, so at most one item per menu shows a check.
            TSGridUpdate()

            cmdOpenDSS.Enabled = False

            ' Settings the UseSI Menu
            mnuUnits(0).Checked = .UseSI
            mnuUnits(1).Checked = Not mnuUnits(0).Checked

            ' Enumerated
            mnuPPff(0).Checked = .PlottingPositionMethodFF = QZData.enuPlotPosns.Weibull
            mnuPPff(1).Checked = .PlottingPositionMethodFF = QZData.enuPlotPosns.filliben
            mnuPPff(2).Checked = .PlottingPositionMethodFF = QZData.enuPlotPosns.hazan
            mnuPPff(3).Checked = .PlottingPositionMethodFF = QZData.enuPlotPosns.blom
            mnuPPff(4).Checked = .PlottingPositionMethodFF = QZData.enuPlotPosns.cunnane
            mnuPPff(5).Checked = .PlottingPositionMethodFF = QZData.enuPlotPosns.Gringorten

            'Added Beta Distrib Kimball
            mnuPPfd(0).Checked = .PlottingPositionMethodFD = QZData.enuPlotPosns.Weibull
            mnuPPfd(1).Checked = .PlottingPositionMethodFD = QZData.enuPlotPosns.BetaDistributionKimball
            mnuPPfd(2).Checked = .PlottingPositionMethodFD = QZData.enuPlotPosns.Gringorten

            'Sets the Arrays menu
            mnuArrays(0).Checked = .ArraysFormat = QZData.enuArraysFormat.App1
            mnuArrays(1).Checked = .ArraysFormat = QZData.enuArraysFormat.AllSingle
            mnuArrays(2).Checked = .ArraysFormat = QZData.enuArraysFormat.AllDouble

            'Sets the Handle Missing Data menu
            mnuHandleMissingData.Checked = .CheckMissing

        End With

        UpdateUnitsCaptions()

        'Display that the SetModelData was successful
        SetMessage("Opened " & SourcePathname, False)

        'Set the Index to 0 to display data
        'If we do not do this then the screen will be blank
        'and not know which Criterion to display
        If cmbCriterionSelector.Items.Count > 0 Then cmbCriterionSelector.SelectedIndex = 0
        ' Setting index 0 raises the selection handlers, which load the first criterion and combo
        ' into the controls.
        If cboCombo.Items.Count > 0 Then cboCombo.SelectedIndex = 0

        'May not be necessary
        mblnDontSync = False

        'Not One Criterion, since each element needs to be synced
        SyncControls()

        ' Runs after mblnDontSync is cleared, so the full sync sees the finished state of all
        ' controls.
        SyncComboRelationships()

        ' A project opened from the command line is in the window too
        UpdateFileMenu(True)

    End Sub


    ''' <summary>
    ''' Blank pages from the resets are ignored. Any real report navigation moves focus to the
    ''' browser and switches to tab index 2.
    ''' </summary>
    Private Sub brwReports_Navigated(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles brwReports.Navigated
        Dim strUrl As String

        strUrl = eventArgs.Url.AbsoluteUri

        If strUrl = vbNullString OrElse strUrl = "about:blank" Then
            Exit Sub
        Else
            brwReports.Focus()
            'Just copying code from brwReports_DocumentComplete
            Helpers.Gui.SSTabHelper.SetSelectedIndex(SSTab1, 2)
        End If

    End Sub

    ''' <summary>
    ''' Keeps crit.IndexesSelected, a space-separated list of names, in step with the check boxes.
    ''' The sender's position in cbIndex picks the box. For example, with "A B", checking C gives "A
    ''' B C", and unchecking B gives "A".
    ''' </summary>
    Private Sub cbIndex_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cbIndex_0.CheckStateChanged, _cbIndex_1.CheckStateChanged, _cbIndex_2.CheckStateChanged, _cbIndex_3.CheckStateChanged, _cbIndex_4.CheckStateChanged
        Dim i As Integer
        Dim selectedIndexes As String()
        Dim IndexToCheck() As String
        Dim builder As New System.Text.StringBuilder()

        ' Ignored while the form is being built, when no criterion exists yet.
        If isInitializingComponent Then Return

        ' Find out which control is being checked/unchecked.
        i = Array.IndexOf(Me.cbIndex, eventSender)

        Dim crit As EFMEngine.Criterion
        crit = mobjEFM.CurrentCriterion

        SplitItems(crit.IndexesSelected, selectedIndexes)
        ' Find out if the control to be checked/unchecked is already in
        ' mobjEFM.CurrentCriterion.Indexes

        IndexToCheck = Filter(selectedIndexes, Me.cbIndex(i).Text, True, CompareMethod.Text)

        ' If it was already checked/unchecked, get rid of it.
        ' Otherwise, add it.

        If Me.cbIndex(i).CheckState > 0 AndAlso IndexToCheck.GetUpperBound(0) < 0 Then
            ' A checked name that Filter did not find is appended once, so a checked box never
            ' adds a duplicate.
            ReDim Preserve selectedIndexes(selectedIndexes.GetUpperBound(0) + 1)
            selectedIndexes(selectedIndexes.GetUpperBound(0)) = Me.cbIndex(i).Text
        End If

        ' Rebuild the Indexes string for mobjEFM.CurrentCriterion.
        builder = New System.Text.StringBuilder("")
        Dim idx As String

        ' The list is rebuilt keeping every other name and keeping the box's own name only while
        ' the box is checked; this one pass both removes an unchecked name and keeps a checked
        ' one.
        For Each idx In selectedIndexes
            If idx <> Me.cbIndex(i).Text Then
                builder.Append(idx & " ")
            Else
                If Me.cbIndex(i).CheckState > 0 Then builder.Append(idx & " ")
            End If
        Next

        crit.IndexesSelected = builder.ToString.Trim
        crit = Nothing

    End Sub


    Private Sub cboCombo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCombo.Click

    End Sub
    ''' <summary>
    ''' The combo being left is saved before the new one is loaded. GetItemData maps the list
    ''' position to the model's combo index, so list order need not match model order. Any error is
    ''' reported in a message box instead of propagating.
    ''' </summary>
    Private Sub cboCombo_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCombo.SelectedIndexChanged
        On Error GoTo HandleErr

        With cboCombo
            'If there is no current combo there is nothing to save
            If Not mobjEFM.CurrentCombo Is Nothing Then
                Call SaveCurrentComboRel()
            End If

            If .SelectedIndex > -1 Then Call LoadComboRel(mobjEFM.LoadedModelData.ComboRelByIndex(.GetItemData(.SelectedIndex)))

        End With

        ' Control Relationship Check
        SyncComboRelationships()

        Exit Sub
HandleErr:
        MessageBox.Show("cboCombo_Click error " & Err.Description, Application.ProductName)
    End Sub

    Private Sub cbStatisticalQueryWanted_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cbStatisticalQueryWanted_1.CheckStateChanged, _cbStatisticalQueryWanted_2.CheckStateChanged
        If isInitializingComponent Then Return

        SyncControls()

    End Sub

    ''' <summary>
    ''' Before switching, the relationship controls are validated; if validation cancels, the old
    ''' criterion name is written back and mblnValidated is set. The new criterion is loaded by item
    ''' data, or the current criterion becomes Nothing when nothing is selected. On any error the
    ''' old name is restored and a beep plays.
    ''' </summary>
    Private Sub cmbCriterionSelector_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbCriterionSelector.SelectedIndexChanged
        Dim bCancel As Boolean
        Dim OldComboText As String
        Static OldCriterionText As String

        On Error GoTo err_Renamed

        If Not mobjEFM.CurrentCriterion Is Nothing Then
            'Entered twice and Old CriterionText is equal to cmbCriterion.Text so we can exit
            If mobjEFM.CurrentCriterion.CriterionName = Me.cmbCriterionSelector.Text Then Exit Sub

            OldComboText = mobjEFM.CurrentCriterion.CriterionName

            'Moving the validation of the relationship controls to here
            'because we do not want to save currentcriterioncontrols if ValidateRelationshipControls fails
            'because the newcriterion could be the same as the oldcriterion
            ValidateRelationshipControls(bCancel)
            If bCancel Then
                mblnValidated = True
                cmbCriterionSelector.Text = mobjEFM.CurrentCriterion.CriterionName
                Exit Sub
            End If
        End If
        mblnValidated = False

        With cmbCriterionSelector
            If .SelectedIndex > -1 Then
                Call LoadCriterion(mobjEFM.LoadedModelData.CriterionByIndex(.GetItemData(.SelectedIndex)))
            Else
                mobjEFM.CurrentCriterion = Nothing
            End If
        End With

        If Not mobjEFM.CurrentCriterion Is Nothing Then Call SaveCurrentCriterion()

        SyncControls()
        Exit Sub

err_Renamed:
            mblnValidated = True
            cmbCriterionSelector.Text = mobjEFM.CurrentCriterion.CriterionName
            media.SystemSounds.Beep.Play()
    End Sub


    Private Sub cmbDuration_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDuration.SelectedIndexChanged
        ' SetUpComboBox gives positions 0 to 5 the item data -1 to 4, so only the fifth entry,
        ' whose data is 3, enables the user-defined text box.
        txtDurationUserDef(0).Enabled = cmbDuration.GetItemData(cmbDuration.SelectedIndex) = 3
    End Sub


    Private Sub cmbDurationValues_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDurationValues.SelectedIndexChanged
        txtDurationUserDef(1).Enabled = cmbDurationValues.GetItemData(cmbDurationValues.SelectedIndex) = 3
    End Sub

    Private Sub cmbDurationValues_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cmbDurationValues.Validating
        Dim Cancel As Boolean = eventArgs.Cancel

        eventArgs.Cancel = Cancel
    End Sub


    Private Sub cmbExceedancePct_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbExceedancePct.TextChanged
        If isInitializingComponent Then Return
        SyncExceedance()
    End Sub

    ''' <summary>
    ''' The button's position in cmdDots selects the matching txtTagLabel. The dialog is first
    ''' seeded with that label's current text.
    ''' </summary>
    Private Sub cmdDots_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cmdDots_7.Click, _cmdDots_6.Click, _cmdDots_5.Click, _cmdDots_4.Click, _cmdDots_3.Click, _cmdDots_2.Click, _cmdDots_1.Click, _cmdDots_0.Click
        Dim Index As Integer = Array.IndexOf(Me.cmdDots, eventSender)

        ' The dialog is modal, so TagDescription is read only after it closes. An
        ' empty description leaves the label unchanged.
        With frmGeoQueries.DefInstance
            .txtTagDescription.Text = txtTagLabel(Index).Text
            VB6.ShowForm(frmGeoQueries.DefInstance, VB6.FormShowConstants.Modal, Me)

            If VB.Len(.TagDescription) > 0 Then
                'Tag label array will do our necessary set;
                'no need to have a secondary variable to contain the tag.
                txtTagLabel(Index).Text = .TagDescription  'tag label changes
            End If
        End With
    End Sub

    ''' <summary>
    ''' Acts only on a data row whose filename ends in "dss". The row's info object and full path go
    ''' to the picker. After the modal picker closes, SyncPathnameParts rewrites the row's cells
    ''' from that same object.
    ''' </summary>
    Private Sub cmdOpenDSS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOpenDSS.Click
        Dim i As Integer

        i = fgTSGrid.ActiveCell.Row

        'i will be greater than 0 as long as it is not the header row
        If i > 0 AndAlso fgTSGrid.Cell(i, cGridColFilename).Text.Substring(Math.Max(fgTSGrid.Cell(i, cGridColFilename).Text.Length - 3, 0)).ToLower = "dss" Then
            Call SaveDssInfo(i, True)
            frmPathPicker.DefInstance.DSSInfo = mobjEFM.LoadedModelData.QZData(i).DSSInfo
            frmPathPicker.DefInstance.DSSFileName = fgTSGrid.Cell(i, cGridColFullPath).Text
            frmPathPicker.DefInstance.ShowDialog(Me)

            Call SyncPathnameParts(i)
        End If
        fgTSGrid.Focus()
    End Sub

    ''' <summary>
    ''' When a filename is changed to a non-"dss" name, the row's flow and stage pathname parts and
    ''' its dates are blanked, and the open button is disabled. Clearing the filename also clears
    ''' the full-path cell.
    ''' </summary>
    Private Sub fgTSGrid_CellChange(ByVal eventSender As System.Object, ByVal eventArgs As FlexCell.Grid.CellChangeEventArgs) Handles fgTSGrid.CellChange
        With fgTSGrid
            Select Case eventArgs.Col
                Case cGridColFilename

                    ' Math.Max keeps Substring valid for names shorter than three characters: "ab"
                    ' yields "ab", which never equals "dss".
                    Dim FileExtension As String = .Cell(eventArgs.Row, cGridColFilename).Text.Substring(Math.Max(.Cell(eventArgs.Row, cGridColFilename).Text.Length - 3, 0)).ToLower
                    If FileExtension <> "dss" Then
                        .Cell(eventArgs.Row, cGridColPathA).Text = ""
                        .Cell(eventArgs.Row, cGridColPathB).Text = ""
                        .Cell(eventArgs.Row, cGridColPathF).Text = ""
                        .Cell(eventArgs.Row, cGridColStart).Text = ""
                        .Cell(eventArgs.Row, cGridColEnd).Text = ""
                        .Cell(eventArgs.Row, cGridColPathAStage).Text = ""
                        .Cell(eventArgs.Row, cGridColPathBStage).Text = ""
                        .Cell(eventArgs.Row, cGridColPathFStage).Text = ""
                        Me.cmdOpenDSS.Enabled = False
                    Else
                        Me.cmdOpenDSS.Enabled = True
                    End If

                    If Len(.Cell(eventArgs.Row, cGridColFilename).Text) = 0 Then .Cell(eventArgs.Row, cGridColFullPath).Text = ""
            End Select


        End With

    End Sub

    ''' <summary>
    ''' Reapplies the layout after any user resize. Fixed columns get set widths, the identifier,
    ''' filename and A, B and F path columns get minimum widths, and the stage, C and rating-curve
    ''' columns stay hidden at width 0.
    ''' </summary>
    Private Sub fgTSGrid_ColWidthChange(ByVal eventSender As System.Object, ByVal eventArgs As FlexCell.Grid.ColWidthChangeEventArgs) Handles fgTSGrid.ColWidthChange
        With fgTSGrid
            .Column(0).Width = 0
            .Column(cGridColRef).Width = 30
            .Column(cGridColActive).Width = 40
            .Column(cGridColStart).Width = 70
            .Column(cGridColEnd).Width = 70


            If .Column(cGridColIdentifier).Width <= cGridColWidth Then .Column(cGridColIdentifier).Width = cGridColWidth
            If .Column(cGridColFilename).Width <= 95 Then .Column(cGridColFilename).Width = 95
            If .Column(cGridColPathA).Width <= 75 Then .Column(cGridColPathA).Width = 75
            If .Column(cGridColPathB).Width <= 75 Then .Column(cGridColPathB).Width = 75
            If .Column(cGridColPathF).Width <= 75 Then .Column(cGridColPathF).Width = 75
            .Column(cGridColPathAStage).Width = 0
            .Column(cGridColPathBStage).Width = 0
            .Column(cGridColPathFStage).Width = 0
            .Column(cGridColPathCFlow).Width = 0
            .Column(cGridColPathCStage).Width = 0
            .Column(cGridColRatingCurve).Width = 0

        End With

    End Sub

    ''' <summary>
    ''' Entering a row enables the open button only when that row's filename ends in "dss", ignoring
    ''' case.
    ''' </summary>
    Private Sub fgTSGrid_EnterRow(ByVal eventSender As System.Object, ByVal eventArgs As FlexCell.Grid.EnterRowEventArgs) Handles fgTSGrid.EnterRow
        Dim FileExtension As String

        With fgTSGrid
            FileExtension = .Cell(eventArgs.Row, cGridColFilename).Text.Substring(Math.Max(.Cell(eventArgs.Row, cGridColFilename).Text.Length - 3, 0)).ToLower
            If FileExtension = "dss" Then
                Me.cmdOpenDSS.Enabled = True
            Else
                Me.cmdOpenDSS.Enabled = False
            End If
        End With

    End Sub

    ''' <summary>
    ''' The hidden rating-curve column can never take the cursor; any move into it is redirected to
    ''' the reference column.
    ''' </summary>
    Private Sub fgTSGrid_LeaveCell(ByVal eventSender As System.Object, ByVal eventArgs As FlexCell.Grid.LeaveCellEventArgs) Handles fgTSGrid.LeaveCell
        'the rating curve column is now a flag based on config file
        If eventArgs.NewCol = cGridColRatingCurve Then
            eventArgs.NewCol = cGridColRef
        End If
    End Sub

    ''' <summary>
    ''' Builds the grid tooltip under the mouse. The previous position is stored in fields, so
    ''' repeated events at the same pixel skip the work. Over the A to F path columns of a "dss" row
    ''' it shows the flow and stage pathnames. Over a filename it shows a browse hint plus the full
    ''' path wrapped into lines.
    ''' </summary>
    Private Sub fgTSGrid_MouseMoveEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles fgTSGrid.MouseMove

        Dim max As Integer, starting As Integer
        Dim i As Integer, remainder As Integer, count As Integer
        Dim objZF As QZData, objCriterion As Criterion
        Dim strID As String = ""
        Dim builder As New System.Text.StringBuilder()

        Try
            'This is called every pixel moved, so this bypasses getting the tooltip the same every pixel moved.
            If eventArgs.X = previousX And eventArgs.Y = previousY Then Exit Sub
            previousX = eventArgs.X
            previousY = eventArgs.Y

            With fgTSGrid
                If .MouseRow > 0 Then  'don't bother if on gridheader (if row > 0)
                    If .Cell(.MouseRow, cGridColFilename).Text.Substring(Math.Max(.Cell(.MouseRow, cGridColFilename).Text.Length - 3, 0)).ToLower = "dss" And (.MouseCol >= cGridColPathA And .MouseCol <= cGridColPathF) Then
                        objZF = mobjEFM.LoadedModelData.QZData(.MouseRow)

                        If (objZF Is Nothing) Then Exit Sub

                        'sets the file info on the grid
                        If Not .Cell(.MouseRow, cGridColPathA) Is Nothing Then
                            ' The tooltip reads like "flow = /A/B//1DAY/F/" on one line and "stage
                            ' = /A/B/C//1DAY/F/" on the next. The stage parts come from the stored
                            ' info, not the hidden grid cells.
                            builder = New System.Text.StringBuilder("flow = /" & .Cell(.MouseRow, cGridColPathA).Text)
                        End If

                        If Not .Cell(.MouseRow, cGridColPathB) Is Nothing Then
                            builder.Append("/" & .Cell(.MouseRow, cGridColPathB).Text)
                        End If

                        builder.Append("//1DAY/" & .Cell(.MouseRow, cGridColPathF).Text & "/" & Environment.NewLine)

                        builder.Append("stage = /" & objZF.DSSInfo.GetAttribute("ApartStage"))
                        builder.Append("/" & objZF.DSSInfo.GetAttribute("BpartStage"))
                        builder.Append("/" & objZF.DSSInfo.GetAttribute("CpartStage"))
                        builder.Append("//1DAY/" & objZF.DSSInfo.GetAttribute("FpartStage") & "/")
                        ToolTipMain.SetToolTip(fgTSGrid, builder.ToString)


                    ' Append is called inside the condition: when the mouse is over the filename
                    ' column, the hint text is added and its non-zero length counts as True.
                    ' AndAlso means the text is added only in that case.
                    ElseIf .MouseCol = cGridColFilename AndAlso .MouseRow <> -1 AndAlso builder.Append("Select to browse for new file.").Length Then
                        If Len(.Cell(.MouseRow, cGridColFilename).Text) > 0 Then


                            ' Lines are 50 characters, or 60 when the path is over 100 characters.
                            ' For a 130-character path, 130/50 = 2.6 gives max 60; 130 Mod 60 =
                            ' 10, so count = 2 + 1 = 3 lines of 60, 60 and 10. A 100-character
                            ' path keeps max 50 and divides evenly into 2 lines.
                            max = 50

                            If (Len(.Cell(.MouseRow, cGridColFullPath).Text) / max) > 2 Then max = 60

                            If (Len(.Cell(.MouseRow, cGridColFullPath).Text) / max) = 0 Then
                                builder.Append(vbCrLf & vbLf & .Cell(.MouseRow, cGridColFullPath).Text)
                            Else
                                'Lets see if number divides evenly
                                remainder = Len(.Cell(.MouseRow, cGridColFullPath).Text) Mod max
                                If remainder = 0 Then
                                    'If our string divides evenly by max, just strip it out
                                    'us math.floor instead of cint
                                    'cint takes into account negative ints, so if the arghs are negative
                                    'Such as strings dividing (-5 / 60)  = 0 chars didnt divide evenly (result between 0 and -1)
                                    'Math.floor implies that 0 and greater char division is ok (result between 0 and 1)
                                    count = Math.Floor(Len(.Cell(.MouseRow, cGridColFullPath).Text) / max)
                                Else
                                    'Remainder means that the string is shorter than gridcolwidth (ratio less than 1)
                                    'or it does NOT divide equally into max (ratio greater than 1)
                                    'convert it to integer
                                    'add one so that remainder of string is added to msgbox
                                    count = Math.Floor(Len(.Cell(.MouseRow, cGridColFullPath).Text) / max) + 1
                                End If
                                starting = 1

                                For i = 1 To count
                                    If i = 1 Then
                                        ' Math.Min shortens the last chunk so Substring never
                                        ' reads past the end of the path. The first line gets an
                                        ' extra blank line to separate it from the hint.
                                        builder.Append(vbCrLf & vbLf & .Cell(.MouseRow, cGridColFullPath).Text.Substring(starting - 1, Math.Min(max, .Cell(.MouseRow, cGridColFullPath).Text.Length - (starting - 1))))
                                    Else
                                        builder.Append(vbCrLf + .Cell(.MouseRow, cGridColFullPath).Text.Substring(starting - 1, Math.Min(max, .Cell(.MouseRow, cGridColFullPath).Text.Length - (starting - 1))))
                                    End If

                                    starting = starting + max
                                Next i
                            End If
                        End If
                        ToolTipMain.SetToolTip(fgTSGrid, builder.ToString)
                    Else
                        ToolTipMain.SetToolTip(fgTSGrid, vbNullString)
                    End If
                Else
                    ToolTipMain.SetToolTip(fgTSGrid, vbNullString)
                End If
            End With

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Start and end cells cancel leaving when empty or not a date. When Tab is pressed, focus
    ''' moves within the row: from Active to Filename, from Filename straight to Start, otherwise
    ''' one column on. Setting Cancel keeps focus in the grid so the move takes effect.
    ''' </summary>
    Private Sub fgTSGrid_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles fgTSGrid.Validating
        Dim i As Integer, Cancel As Boolean

        Cancel = eventArgs.Cancel

        With fgTSGrid
            If .ActiveCell.Row = 0 Then
                Exit Sub 'don't validate if on header row

            Else
                Select Case .ActiveCell.Col
                    Case cGridColStart, cGridColEnd
                        If Not .ActiveCell.Text.Trim.Length > 0 Or Not IsDate(.ActiveCell.Text) Then Cancel = True
                End Select
                If IsTabPressed() Then
                    If .ActiveCell.Col < cGridColEnd Then

                        If .ActiveCell.Col = cGridColFilename Then
                            .Cell(.ActiveCell.Row, cGridColStart).SetFocus()
                        ElseIf .ActiveCell.Col = cGridColActive Then
                            .Cell(.ActiveCell.Row, cGridColFilename).SetFocus()

                        Else : .Cell(.ActiveCell.Row, .ActiveCell.Col + 1).SetFocus()
                        End If
                        Cancel = True
                    Else
                        ' At or past the end column, Tab goes to the first editable column of the
                        ' next row. Only on the last row is Cancel cleared, so focus can leave the
                        ' grid.
                        .Cell(.ActiveCell.Row, .FixedCols + 1).SetFocus()

                        If .ActiveCell.Row < (.Rows - 1) Then
                            .Cell(.ActiveCell.Row + 1, .FixedCols + 1).SetFocus()
                            Cancel = True
                        Else
                            Cancel = False
                        End If
                    End If
                End If

                eventArgs.Cancel = Cancel
            End If
        End With
    End Sub

    ''' <summary>
    ''' Sets the form's starting state: recent-project menu items are hidden until the list is
    ''' shown, the report browser is blank, the first tab is selected and remembered folders and
    ''' output file names are empty.
    ''' </summary>
    Private Sub frmMain_Load()
        Dim i As Integer, strErrMsg As String

        mblnValid = True

        mnuRecentProjects.Available = False
        mnuFileMRUSep.Available = False

        brwReports.Navigate(New Uri("about:blank"))

        LoadMRUList()
        ShowMRUList()

        mnuFileSaveAs.Text = "Save &As..."
        mnuFileSave.Available = True
        mnuFileOpen.Enabled = True

        mnuExit.Text = "E&xit"

        Call Helpers.Gui.SSTabHelper.SetSelectedIndex(SSTab1, 0)
        mInitDir = "" 'not exactly about init, but remember last-used dir from this particular mode (if this is even noticeable)
        mInitSaveAsDir = "" 'remember the file path from the get-go; is initialized after file is opened

        mstrSummaryDataXmlFilename = ""

        mstrOutputXmlFilename = ""

        cmbCriterionSelector.Items.Clear()

        ' The exceedance list gets fixed percentages, with "25" selected at position 1 by default.
        With cmbExceedancePct
            .Items.Clear()
            .AddItem("10")
            .AddItem("25")
            .AddItem("33.33")
            .AddItem("50")
            .AddItem("76.92")
            .SelectedIndex = 1
        End With

        For i = 0 To 3
            txtInfo(i).Text = ""
        Next i

        'Apply the Menu
        SetUpMenu()
        ' Menus, combo item data, grid and combo tab are set up before the first SyncControls, so
        ' it finds them filled. The explicit resize call does the first layout, because resize
        ' events are skipped during initialization.
        SetUpComboBox()
        SetUpTSGrid()

        'Fold out of the whole comboControls Tab
        SetUpComboTab()

        'Set the current Status for the Controls
        SyncControls()

        Call UpdateFileMenu()

        Call frmMain_Resize(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Both duration lists get the same item data by position, -1 through 4; the duration handlers
    ''' treat data 3 as user-defined.
    ''' </summary>
    Private Sub SetUpComboBox()
        listBoxComboBoxHelper1.SetItemData(cmbDuration, New Integer() {-1, 0, 1, 2, 3, 4})
        listBoxComboBoxHelper1.SetItemData(cmbDurationValues, New Integer() {-1, 0, 1, 2, 3, 4})
    End Sub
    ''' <summary>
    ''' Only some plotting-position items are offered: indexes 0 and 4 of the FF menu, which map to
    ''' Weibull and cunnane in SetModelData, and indexes 1 and 2 of the FD menu, which map to the
    ''' Kimball beta distribution and Gringorten. _mnuPPfdx_0 is also shown.
    ''' </summary>
    Private Sub SetUpMenu()
        _mnuPPff_0.Available = True
        _mnuPPff_1.Available = False
        _mnuPPff_2.Available = False
        _mnuPPff_3.Available = False
        _mnuPPff_4.Available = True
        _mnuPPff_5.Available = False
        _mnuPPfdx_0.Available = True
        _mnuPPfd_0.Available = False
        _mnuPPfd_1.Available = True
        _mnuPPfd_2.Available = True
    End Sub

    ''' <summary>
    ''' Skipped during initialization and while minimized, when Windows can report a zero height.
    ''' The form is kept at least 33 by 33.
    ''' </summary>
    Private Sub frmMain_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        If isInitializingComponent Then Exit Sub

        ' minimize sometimes triggers resize to 0 height by Windows
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub

        ' don't allow the window to be made too small
        If Me.Height < 33 Then Me.Height = 33
        If Me.Width < 33 Then Me.Width = 33

        ' size the sstab1 and brwReports controls
        SSTab1.Height = ZeroOrMore((Me.ClientRectangle.Height) - StatusBar1.Height - 23)
        ' The tab control fills the client area above the status bar, less a 23-pixel margin, and
        ' the report browser sits inside it. The three bounding frames stretch down to just above
        ' the tab's bottom edge.
        SSTab1.Width = Me.Width
        brwReports.Width = SSTab1.Width - 35
        brwReports.Height = ZeroOrMore(SSTab1.Height - SSTab1.ItemSize.Height - brwReports.Top * 2 - 8)

        ' this was added to make the bounding box size with the form
        fraBoundingBox.Height = ZeroOrMore(SSTab1.Height) - SSTab1.ItemSize.Height - fraBoundingBox.Top - 8
        fraBoundingBox2.Height = ZeroOrMore(SSTab1.Height) - SSTab1.ItemSize.Height - fraBoundingBox2.Top - 8
        fraBoundingBox24.Height = ZeroOrMore(SSTab1.Height) - SSTab1.ItemSize.Height - fraBoundingBox24.Top - 8

    End Sub

End Class
