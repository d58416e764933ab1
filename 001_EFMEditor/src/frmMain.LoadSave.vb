Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports EFMEngine

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set while SSTab1_SelectedIndexChanged bounces back to the Relationships tab, so that the
    ''' nested tab change neither validates again nor saves.
    ''' </summary>
    Private isSSTab1SelectedIndexChanged As Boolean

    'Recent projects on the File menu, kept with SaveSetting/GetSetting
    Private Const cMRUSection As String = "Recent Files"
    Private Const cMRUCount As Integer = 5

#Region "Relationships tab"

    ''' <summary>
    ''' Shows crit on the Relationships tab and makes it the current criterion. The criterion shown
    ''' before is saved first; Edit > Clear All clears CurrentCriterion to skip that save.
    ''' </summary>
    Private Sub LoadCriterion(ByVal crit As Criterion)
        Dim i As Integer

        If Not mobjEFM.CurrentCriterion Is Nothing Then SaveCurrentCriterion()
        ' Current before the controls change, so the handlers they raise (cbIndex) write into crit
        mobjEFM.CurrentCriterion = crit
        mblnDontSync = True

        ' Check boxes are set through CheckState, which raises CheckStateChanged on every platform
        With crit
            txtCriterionDescription.Text = .Description
            cbSeasonWanted.Checked = .SeasonalLimitWanted
            txtSeasonLimit(1).Text = .SeasonLimit(1)
            txtSeasonLimit(2).Text = .SeasonLimit(2)
            cbStatisticalQueryWanted(1).CheckState = If(.StatisticalQueryWanted(1), CheckState.Checked, CheckState.Unchecked)
            cbStatisticalQueryWanted(2).CheckState = If(.StatisticalQueryWanted(2), CheckState.Checked, CheckState.Unchecked)
            txtDuration.Text = CStr(.Duration)
            ' The duration lists' ItemData run -1 to 4 in list order (SetUpComboBox)
            cmbDuration.SelectedIndex = .DurationStatistic + 1
            cmbDurationValues.SelectedIndex = .DurationValueStatistic + 1
            txtDurationUserDef(0).Text = CStr(.DurationUserPct(0))
            txtDurationUserDef(1).Text = CStr(.DurationUserPct(1))
            For i = 0 To 3
                optDurType(i).Checked = (i = .DurationType)
            Next
            optRateParam(.RateParam).Checked = True
            txtRateOfChangeValue.Text = CStr(.RateOfChangeValue)
            cmbRateOfChangeDays.Text = CStr(.RateOfChangeDays)
            optRateCalcType(.RateCalcType).Checked = True

            With .TimeSeriesSpec
                optTSanalysisType(.AnalysisType).Checked = True
                cbTimeSeriesSpec(0).CheckState = If(.mblnExceedance, CheckState.Checked, CheckState.Unchecked)
                For i = 1 To 3
                    cbTimeSeriesSpec(i).CheckState = If(i = .SpecType, CheckState.Checked, CheckState.Unchecked)
                Next
                cbTimeSeriesSpec(4).CheckState = If(.mblnLookup, CheckState.Checked, CheckState.Unchecked)
                cbTimeSeriesSpec(5).CheckState = If(.mblnCountPeaks, CheckState.Checked, CheckState.Unchecked)
                cmbExceedancePct.Text = CStr(.ExceedancePct)
                txtTsWyRange(0).Text = CStr(.WaterYearFrom)
                txtTsWyRange(1).Text = CStr(.WaterYearTo)
                txtTsWyIndividual.Text = CStr(.WaterYear)
                ' A relationship cannot take its water years from itself
                mobjEFM.LoadedModelData.PopulateCombobox(cmbPriorCrit, crit)
                cmbPriorCrit.SelectedIndex = -1
                For i = 0 To cmbPriorCrit.Items.Count - 1
                    If cmbPriorCrit.GetItemData(i) = .PriorCriterionNumber Then cmbPriorCrit.SelectedIndex = i
                Next
                txtLookupFlow.Text = CStr(.LookupFlow)
                Text1.Text = CStr(.PeaksFrom)
                Text2.Text = CStr(.PeaksTo)
            End With

            For i = 0 To 2
                cbOptions(i).CheckState = If(.Options(i), CheckState.Checked, CheckState.Unchecked)
            Next
            optHypoTrackValue(.HypoTrackValue).Checked = True
            For i = 1 To 5
                StarActive(i) = (i <= .Confidence)
            Next
        End With
        UpdateIndexes(crit.IndexesSelected)
        RefreshCriterionTags()

        mblnDontSync = False
        cbOptions_CheckStateChanged(cbOptions(1), New System.EventArgs())
        cbOptions_CheckStateChanged(cbOptions(2), New System.EventArgs())
        SyncControls()
    End Sub

    ''' <summary>
    ''' Writes the Relationships tab's controls into the current criterion, if there is one. Its
    ''' indexes follow the cbIndex boxes as they are ticked (cbIndex_CheckStateChanged).
    ''' </summary>
    Private Sub SaveCurrentCriterion()
        Dim i As Integer
        Dim crit As Criterion = mobjEFM.CurrentCriterion

        If crit Is Nothing Then Exit Sub

        With crit
            .Description = txtCriterionDescription.Text
            .SeasonalLimitWanted = cbSeasonWanted.Checked
            .SeasonLimit(1) = txtSeasonLimit(1).Text
            .SeasonLimit(2) = txtSeasonLimit(2).Text
            .StatisticalQueryWanted(1) = cbStatisticalQueryWanted(1).Checked
            .StatisticalQueryWanted(2) = cbStatisticalQueryWanted(2).Checked
            .Duration = CInt(Val(txtDuration.Text))
            .DurationStatistic = Math.Max(cmbDuration.SelectedIndex, 0) - 1
            .DurationValueStatistic = Math.Max(cmbDurationValues.SelectedIndex, 0) - 1
            .DurationUserPct(0) = CSng(Val(txtDurationUserDef(0).Text))
            .DurationUserPct(1) = CSng(Val(txtDurationUserDef(1).Text))
            .DurationType = Array.FindIndex(optDurType, Function(opt As RadioButton) opt.Checked)
            .RateParam = Array.FindIndex(optRateParam, Function(opt As RadioButton) opt.Checked)
            .RateOfChangeValue = CSng(Val(txtRateOfChangeValue.Text))
            .RateOfChangeDays = CInt(Val(cmbRateOfChangeDays.Text))
            .RateCalcType = Array.FindIndex(optRateCalcType, Function(opt As RadioButton) opt.Checked)

            With .TimeSeriesSpec
                .AnalysisType = Array.FindIndex(optTSanalysisType, Function(opt As RadioButton) opt.Checked)
                .mblnExceedance = cbTimeSeriesSpec(0).Checked
                .SpecType = TimeSeriesSpec.enuTsSpecType.None
                For i = 1 To 3
                    If cbTimeSeriesSpec(i).Checked Then .SpecType = CType(i, TimeSeriesSpec.enuTsSpecType)
                Next
                .mblnLookup = cbTimeSeriesSpec(4).Checked
                .mblnCountPeaks = cbTimeSeriesSpec(5).Checked
                .ExceedancePct = CSng(Val(cmbExceedancePct.Text))
                .WaterYearFrom = CInt(Val(txtTsWyRange(0).Text))
                .WaterYearTo = CInt(Val(txtTsWyRange(1).Text))
                .WaterYear = CInt(Val(txtTsWyIndividual.Text))
                ' By name: after Edit > Relationships > Reorder the list keeps the former places. A
                ' list left unselected was refilled (Rename), as the user cannot unselect: shown again
                If cmbPriorCrit.SelectedIndex > -1 Then
                    .PriorCriterionNumber = mobjEFM.LoadedModelData.CriterionNames.Values.Cast(Of String).ToList.IndexOf(cmbPriorCrit.Text) + 1
                Else
                    For i = 0 To cmbPriorCrit.Items.Count - 1
                        If cmbPriorCrit.GetItemData(i) = .PriorCriterionNumber Then cmbPriorCrit.SelectedIndex = i
                    Next
                End If
                .LookupFlow = CSng(Val(txtLookupFlow.Text))
                .PeaksFrom = CSng(Val(Text1.Text))
                .PeaksTo = CSng(Val(Text2.Text))
            End With

            For i = 0 To 2
                .Options(i) = cbOptions(i).Checked
            Next
            .HypoTrackValue = Array.FindIndex(optHypoTrackValue, Function(opt As RadioButton) opt.Checked)
            .Confidence = CurrentStarLevel
        End With

        ' The tag labels (txtTagLabel) are the descriptions of the criterion's tags
        If Not mobjEFM.CurrentCriterionTags Is Nothing Then
            With mobjEFM.CurrentCriterionTags
                For i = 1 To Math.Min(.Count, txtTagLabel.Length)
                    .Item(i).TagDescription = txtTagLabel(i - 1).Text
                Next
            End With
            crit.GeoQueryTagsUpdate(mobjEFM.CurrentCriterionTags)
        End If
    End Sub

    ''' <summary>
    ''' Checks the settings of the Relationships tab before the criterion shown is left. Cancel is
    ''' set, after a message, when one is not valid.
    ''' </summary>
    Private Sub ValidateRelationshipControls(ByRef Cancel As Boolean)
        Dim strMsg As String = ""
        Dim sngPct As Single

        Cancel = False
        ' The bounce back to the Relationships tab after a failed check is not checked again
        If mobjEFM.CurrentCriterion Is Nothing Or isSSTab1SelectedIndexChanged Then Exit Sub

        sngPct = CSng(Val(cmbExceedancePct.Text))
        If cbTimeSeriesSpec(0).Checked And sngPct <> -50 And (Math.Abs(sngPct) < 0.00001 Or Math.Abs(sngPct) > 99.9999) Then
            strMsg = "Percent exceedance must be a number between 0 and 100% or equal to -50%."
        ElseIf cbStatisticalQueryWanted(1).Checked And cmbDuration.SelectedIndex > -1 AndAlso cmbDuration.GetItemData(cmbDuration.SelectedIndex) = 3 AndAlso _
            Not IsValidUserDuration(CInt(Val(txtDuration.Text)), CSng(Val(txtDurationUserDef(0).Text))) Then
            strMsg = "The user defined percent must be at least 100 divided by the number of days of the duration, and at most 100."
        ElseIf cbStatisticalQueryWanted(2).Checked And (Val(cmbRateOfChangeDays.Text) < 2 Or Val(cmbRateOfChangeDays.Text) > 366) Then
            strMsg = "Rate of change must use a number of days greater than or equal to 2."
        ElseIf cbTimeSeriesSpec(1).Checked And Val(txtTsWyRange(0).Text) > Val(txtTsWyRange(1).Text) Then
            strMsg = "The first water year of the range must not come after the last."
        ElseIf cbTimeSeriesSpec(3).Checked And cmbPriorCrit.SelectedIndex = -1 Then
            strMsg = "Select the relationship that defines the water year."
        End If

        If strMsg.Length > 0 Then
            MessageBox.Show(strMsg, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Cancel = True
        End If
    End Sub

    ''' <summary>Ticks the cbIndex boxes whose letters are in indexesSelected (e.g. "A C").</summary>
    Sub UpdateIndexes(ByVal indexesSelected As String)
        Dim astrItems() As String = Nothing
        Dim i As Integer

        SplitItems(indexesSelected, astrItems)
        For i = cbIndex.GetLowerBound(0) To cbIndex.GetUpperBound(0)
            cbIndex(i).CheckState = If(Array.IndexOf(astrItems, cbIndex(i).Text) >= 0, CheckState.Checked, CheckState.Unchecked)
        Next i
    End Sub

    ''' <summary>
    ''' Shows the current criterion's tags in txtTag (names) and txtTagLabel (descriptions); only
    ''' the labels of existing tags can be edited.
    ''' </summary>
    Sub RefreshCriterionTags()
        Dim i As Integer

        If mobjEFM.CurrentCriterion Is Nothing Then Exit Sub

        mobjEFM.CurrentCriterionTags = mobjEFM.CurrentCriterion.GeoQueryTagsClone
        With mobjEFM.CurrentCriterionTags
            For i = 0 To txtTag.GetUpperBound(0)
                If i < .Count Then
                    txtTag(i).Text = .Item(i + 1).Name
                    txtTagLabel(i).Text = .Item(i + 1).TagDescription
                Else
                    txtTag(i).Text = ""
                    txtTagLabel(i).Text = ""
                End If
                txtTagLabel(i).Enabled = i < .Count
                cmdDots(i).Enabled = i < .Count
            Next i
        End With
    End Sub

    ''' <summary>
    ''' The options of the Relationships tab: (0) write computation arrays, (1) hypothesis tracking
    ''' with its value and curve, (2) confidence tracking with its stars and indexes A-E.
    ''' </summary>
    Private Sub cbOptions_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles _cbOptions_0.CheckStateChanged, _cbOptions_1.CheckStateChanged, _cbOptions_2.CheckStateChanged
        Dim Index As Integer = Array.IndexOf(cbOptions, eventSender)
        Dim blnOn As Boolean = cbOptions(Index).CheckState = CheckState.Checked
        Dim i As Integer

        If isInitializingComponent Then Exit Sub

        Select Case Index
            Case 1
                For i = 0 To optHypoTrackValue.GetUpperBound(0)
                    optHypoTrackValue(i).Enabled = blnOn
                Next i
                cmdHypoCurveEdit.Enabled = blnOn
                lblWaterYearRange(2).Enabled = blnOn
            Case 2
                For i = 1 To lblStar.GetUpperBound(0)
                    lblStar(i).Enabled = blnOn
                Next i
                ' With the -50% measure the indexes stay off (SyncControls)
                blnOn = blnOn And cbTimeSeriesSpec(4).CheckState <> CheckState.Checked
                For i = cbIndex.GetLowerBound(0) To cbIndex.GetUpperBound(0)
                    cbIndex(i).Enabled = blnOn
                Next i
                cmdConfDescriptions.Enabled = blnOn
        End Select
    End Sub

    Private Sub cbOptions_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles _cbOptions_0.KeyPress, _cbOptions_1.KeyPress, _cbOptions_2.KeyPress
        ' Enter ticks or unticks the box, like the space bar
        If eventArgs.KeyChar = ChrW(13) Then
            CType(eventSender, CheckBox).Checked = Not CType(eventSender, CheckBox).Checked
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>A click on a confidence star makes it the highest active one.</summary>
    Private Sub lblStar_MouseDown(ByVal eventSender As Object, ByVal eventArgs As MouseEventArgs) Handles _lblStar_1.MouseDown, _lblStar_2.MouseDown, _lblStar_3.MouseDown, _lblStar_4.MouseDown, _lblStar_5.MouseDown
        Dim Index As Integer = Array.IndexOf(lblStar, eventSender)
        Dim i As Integer

        For i = 1 To lblStar.GetUpperBound(0)
            StarActive(i) = (i <= Index)
        Next i
    End Sub

    ''' <summary>A double click on a star takes it away, leaving the stars below it.</summary>
    Private Sub lblStar_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles _lblStar_1.DoubleClick, _lblStar_2.DoubleClick, _lblStar_3.DoubleClick, _lblStar_4.DoubleClick, _lblStar_5.DoubleClick
        Dim Index As Integer = Array.IndexOf(lblStar, eventSender)
        Dim i As Integer

        For i = Index To lblStar.GetUpperBound(0)
            StarActive(i) = False
        Next i
    End Sub

    Private Sub txtTsWyRange_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles _txtTsWyRange_0.KeyPress, _txtTsWyRange_1.KeyPress
        ' Digits and Backspace only
        eventArgs.Handled = (eventArgs.KeyChar < "0"c Or eventArgs.KeyChar > "9"c) And eventArgs.KeyChar <> ChrW(8)
    End Sub

    Private Sub txtTsWyRange_Validating(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles _txtTsWyRange_0.Validating, _txtTsWyRange_1.Validating
        ' A water year is a four-digit year; checked only while the range is wanted
        If cbTimeSeriesSpec(1).Checked And CType(eventSender, TextBox).Text.Trim.Length <> 4 Then
            MessageBox.Show("Water year must be entered as a four-digit year.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            eventArgs.Cancel = True
        End If
    End Sub

    Private Sub cmdConfDescriptions_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdConfDescriptions.Click
        ' The index descriptions are the model's; frmIndicesManager calls UpdateIndexes on Apply
        SaveCurrentCriterion()
        With frmIndicesManager.DefInstance
            .BoundData = mobjEFM.LoadedModelData.ConfTrackDesc
            .Initialize()
            VB6.ShowForm(frmIndicesManager.DefInstance, VB6.FormShowConstants.Modal, Me)
        End With
    End Sub

    Private Sub cmdHypoCurveEdit_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdHypoCurveEdit.Click
        If mobjEFM.CurrentCriterion Is Nothing Then Exit Sub
        ' The editor changes the criterion's curve in place; with the -50% measure it speaks of %X
        With frmNewGridEditor.DefInstance
            .Tag = CStr(cbTimeSeriesSpec(4).CheckState = CheckState.Checked)
            .BoundData = mobjEFM.CurrentCriterion.HypoCurve
            .Initialize()
            VB6.ShowForm(frmNewGridEditor.DefInstance, VB6.FormShowConstants.Modal, Me)
        End With
    End Sub

#End Region

#Region "Combo tab"

    ''' <summary>Fills the action lists and folds away every row of the Combo tab.</summary>
    Private Sub SetUpComboTab()
        Dim i As Integer

        For i = 0 To cboAction.GetUpperBound(0)
            cboAction(i).Items.Clear()
            cboAction(i).Items.AddRange(New Object() {"AND", "OR"})
            cboAction(i).Visible = False
            cboAction(i).Tag = False
            cboConnectedLayer(i).Visible = False
            cboConnectedLayer(i).Items.Clear()
        Next i
        cboPrimaryLayer(0).Items.Clear()
        cboCombo.Items.Clear()
        mnuEditComboConnectedLayerDelete.Enabled = False
    End Sub

    ''' <summary>Shows rel on the Combo tab and makes it the current combo relationship.</summary>
    Private Sub LoadComboRel(ByVal rel As ProjComboRel)
        Dim i As Integer

        mobjEFM.CurrentCombo = rel
        With mobjEFM.LoadedModelData
            .PopulateCombobox(cboPrimaryLayer(0))
            cboPrimaryLayer(0).SelectedIndex = cboPrimaryLayer(0).FindStringExact(rel.PrimaryLayer)
            For i = 0 To cboAction.GetUpperBound(0)
                ' The rows in use are shown and marked by their Tag; the others stay folded away
                cboAction(i).Tag = (i < rel.ConnectedLayerCount)
                cboAction(i).Visible = CBool(cboAction(i).Tag)
                cboConnectedLayer(i).Visible = CBool(cboAction(i).Tag)
                .PopulateCombobox(cboConnectedLayer(i))
                cboAction(i).SelectedIndex = cboAction(i).FindStringExact("" & rel.Action(i))
                cboConnectedLayer(i).SelectedIndex = cboConnectedLayer(i).FindStringExact("" & rel.ConnectedLayer(i))
            Next i
        End With
        mnuEditComboConnectedLayerDelete.Enabled = rel.ConnectedLayerCount > 0
    End Sub

    ''' <summary>Writes the Combo tab's rows in use into the current combo relationship, if any.</summary>
    Private Sub SaveCurrentComboRel()
        Dim i As Integer
        Dim rel As ProjComboRel = mobjEFM.CurrentCombo

        If rel Is Nothing Then Exit Sub

        rel.PrimaryLayer = cboPrimaryLayer(0).Text
        rel.ConnectedLayerCount = 0
        For i = 0 To cboAction.GetUpperBound(0)
            ' The Tag, not Visible, tells a row in use: Visible is False on a tab not shown
            If CBool(cboAction(i).Tag) Then
                rel.Action(rel.ConnectedLayerCount) = cboAction(i).Text
                rel.ConnectedLayer(rel.ConnectedLayerCount) = cboConnectedLayer(i).Text
                rel.ConnectedLayerCount = rel.ConnectedLayerCount + 1
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Refills the Combo tab's layer lists with the relationships as they are now (added, renamed,
    ''' deleted) and shows the current combo relationship again; with none the rows are folded.
    ''' </summary>
    Private Sub SyncComboRelationships()
        Dim i As Integer

        If mobjEFM.LoadedModelData Is Nothing Then Exit Sub

        If mobjEFM.CurrentCombo Is Nothing Then
            cboPrimaryLayer(0).Items.Clear()
            For i = 0 To cboAction.GetUpperBound(0)
                cboAction(i).Visible = False
                cboAction(i).Tag = False
                cboConnectedLayer(i).Visible = False
            Next i
            mnuEditComboConnectedLayerDelete.Enabled = False
        Else
            LoadComboRel(mobjEFM.CurrentCombo)
        End If
        cboPrimaryLayer(0).Enabled = Not mobjEFM.CurrentCombo Is Nothing
    End Sub

#End Region

#Region "Flow regimes grid"

    ''' <summary>
    ''' fgTSGrid's 17 columns: Ref(erence) and Active check boxes, the identifier, the file with
    ''' its browse button, the DSS flow pathname parts and dates; the stage parts, C parts, rating
    ''' curve, ID and full path are kept in hidden columns.
    ''' </summary>
    Private Sub SetUpTSGrid()
        Dim i As Integer

        With fgTSGrid
            .Cols = cGridLastCol + 1
            .Rows = 1
            .FixedRows = 1
            .FixedCols = 1
            .Cell(0, cGridColRef).Text = "Ref"
            .Cell(0, cGridColActive).Text = "Active"
            .Cell(0, cGridColIdentifier).Text = "Identifier"
            .Cell(0, cGridColFilename).Text = "File"
            .Cell(0, cGridColPathA).Text = "A part"
            .Cell(0, cGridColPathB).Text = "B part"
            .Cell(0, cGridColPathF).Text = "F part"
            .Cell(0, cGridColStart).Text = "Start"
            .Cell(0, cGridColEnd).Text = "End"
            .Column(cGridColRef).CellType = FlexCell.CellTypeEnum.CheckBox
            .Column(cGridColActive).CellType = FlexCell.CellTypeEnum.CheckBox
            .Column(cGridColFilename).CellType = FlexCell.CellTypeEnum.Button
            ' A flow regime is renamed through the Edit menu only
            .Column(cGridColIdentifier).Locked = True
            For i = cGridColPathAStage To cGridLastCol
                .Column(i).Width = 0
            Next i
        End With
        ' The widths of the visible columns are the ones fgTSGrid_ColWidthChange keeps
        fgTSGrid_ColWidthChange(fgTSGrid, Nothing)
    End Sub

    ''' <summary>
    ''' Appends count rows to fgTSGrid, active and not the reference. The table always keeps one row
    ''' (see NumFilesVisible): an empty table shows one blank row, which the first flow regime
    ''' added takes.
    ''' </summary>
    Private Sub TSGridAddRows(ByVal count As Integer)
        Dim lngRow As Integer

        With fgTSGrid
            If .Rows = 2 AndAlso Len(.Cell(1, cGridColIdentifier).Text) = 0 Then count = count - 1
            lngRow = .Rows
            .Rows = Math.Max(.Rows + count, 2)
            For lngRow = lngRow To .Rows - 1
                .Cell(lngRow, cGridColRef).Text = "0"
                .Cell(lngRow, cGridColActive).Text = "1"
                .Cell(lngRow, cGridColRatingCurve).Text = "0"
            Next lngRow
        End With
    End Sub

    ''' <summary>The full path fgTSGrid keeps for a stored record file: a bare name is in the working folder.</summary>
    Private Function TSFullPath(ByVal strFile As String) As String
        If strFile.Length = 0 OrElse strFile.IndexOf(Path.DirectorySeparatorChar) >= 0 Then Return strFile
        Return mobjEFM.WorkingPath & Path.DirectorySeparatorChar & strFile
    End Function

    ''' <summary>Fills fgTSGrid's rows from the model's flow regimes.</summary>
    Private Sub TSGridUpdate()
        Dim i As Integer

        mblnDeselectEnabled = False
        With mobjEFM.LoadedModelData
            For i = 1 To .TimeSeriesRecordFileCount
                fgTSGrid.Cell(i, cGridColIdentifier).Text = .TimeSeriesIdentifier(i)
                fgTSGrid.Cell(i, cGridColActive).Text = CStr(IIf(.TimeSeriesRecordActive(i), "1", "0"))
                ' Column 1 marks the reference record, whose marks are locked
                fgTSGrid.Cell(i, cGridColRef).Text = CStr(IIf(.ReferenceTimeSeriesRecord = i, "1", "0"))
                fgTSGrid.Cell(i, cGridColRef).Locked = (.ReferenceTimeSeriesRecord = i)
                fgTSGrid.Cell(i, cGridColActive).Locked = (.ReferenceTimeSeriesRecord = i)
                If .ReferenceTimeSeriesRecord = i Then mblnDeselectEnabled = True
                ' The file name before its full path: a change of file clears the pathname parts
                fgTSGrid.Cell(i, cGridColFilename).Text = Path.GetFileName(.TimeSeriesRecordFile(i))
                fgTSGrid.Cell(i, cGridColFullPath).Text = TSFullPath(.TimeSeriesRecordFile(i))
                fgTSGrid.Cell(i, cGridColID).Text = CStr(.TimeSeriesID(i))
                SyncPathnameParts(i)
            Next i
        End With
    End Sub

    ''' <summary>Writes fgTSGrid's rows back to the model's flow regimes, in the grid's order.</summary>
    Private Sub TSGridSave()
        Dim i As Integer
        Dim strFullPath As String

        With mobjEFM.LoadedModelData
            .ReferenceTimeSeriesRecord = 0
            For i = 1 To fgTSGrid.Rows - 1
                ' The blank row of an empty table is no flow regime yet
                If i > .TimeSeriesRecordFileCount AndAlso Len(fgTSGrid.Cell(i, cGridColIdentifier).Text) = 0 Then Exit For
                .TimeSeriesIdentifier(i) = fgTSGrid.Cell(i, cGridColIdentifier).Text
                .TimeSeriesRecordActive(i) = fgTSGrid.Cell(i, cGridColActive).Text = "1"
                If fgTSGrid.Cell(i, cGridColRef).Text = "1" Then .ReferenceTimeSeriesRecord = i
                ' A file chosen in the grid is kept with its full path; an unchanged one as stored
                strFullPath = fgTSGrid.Cell(i, cGridColFullPath).Text
                If strFullPath <> TSFullPath(.TimeSeriesRecordFile(i)) Then .TimeSeriesRecordFile(i) = strFullPath
                .TimeSeriesID(i) = CInt(Val(fgTSGrid.Cell(i, cGridColID).Text))
                SaveDssInfo(i, LCase(VB.Right(fgTSGrid.Cell(i, cGridColFilename).Text, 3)) = "dss")
            Next i
        End With
    End Sub

    ''' <summary>
    ''' Writes row's DSS pathname parts, dates and rating-curve flag (columns 5 to 15) into the
    ''' flow regime's DSSinfo when its file is a DSS file (isDss). A cell that still shows the
    ''' attribute as read leaves it as it is (the dates are shown reformatted).
    ''' </summary>
    Private Sub SaveDssInfo(ByVal row As Integer, ByVal isDss As Boolean)
        Dim astrAttributes() As String = {"ApartFlow", "BpartFlow", "FpartFlow", "starting", "ending", "ApartStage", "BpartStage", "FpartStage", "CpartFlow", "CpartStage", "RatingCurve"}
        Dim strShown As String
        Dim i As Integer

        If Not isDss Then Exit Sub

        With mobjEFM.LoadedModelData.QZData(row).DSSInfo
            For i = 0 To UBound(astrAttributes)
                strShown = .GetAttribute(astrAttributes(i))
                If cGridColPathA + i = cGridColStart Or cGridColPathA + i = cGridColEnd Then
                    If IsDate(strShown) Then strShown = StringsHelper.Format(strShown, cstrDateFormat) Else strShown = ""
                End If
                If fgTSGrid.Cell(row, cGridColPathA + i).Text <> strShown Then .SetAttribute(astrAttributes(i), fgTSGrid.Cell(row, cGridColPathA + i).Text)
            Next i
        End With
    End Sub

    ''' <summary>The flow regime index (1-based) of name, 0 when there is none.</summary>
    Private Function FindFRId(ByVal name As String) As Integer
        Dim i As Integer

        With mobjEFM.LoadedModelData
            For i = 1 To .TimeSeriesRecordFileCount
                If String.Compare(.TimeSeriesIdentifier(i), name, True) = 0 Then Return i
            Next i
        End With
        Return 0
    End Function

    Private Function IsTabPressed() As Boolean

        Dim abytKeyBoardState(255) As Byte

        Call UpgradeSupport.SafeNative.user32.GetKeyboardState(abytKeyBoardState(0))

        ' A set high bit (128) means the key is down.
        Return ((CInt(abytKeyBoardState(VK_TAB)) And 128) = 128)

    End Function

    Private Sub Frame1_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Frame1.Enter
        ' Open DSS Catalog serves the active row only when its file is a DSS file
        With fgTSGrid
            cmdOpenDSS.Enabled = .ActiveCell.Row > 0 AndAlso LCase(VB.Right(.Cell(.ActiveCell.Row, cGridColFilename).Text, 3)) = "dss"
        End With
    End Sub

#End Region

#Region "Model, menus and files"

    ''' <summary>
    ''' Saves what the tabs show into the model: the model information, the flow regimes, and the
    ''' current relationship and combo relationship.
    ''' </summary>
    Private Sub SaveCurrent()
        Dim idx As Integer

        If mobjEFM.LoadedModelData Is Nothing Then Exit Sub

        For idx = 0 To UBound(txtInfo)
            mobjEFM.LoadedModelData.Info(idx) = txtInfo(idx).Text
        Next idx
        TSGridSave()
        SaveCurrentCriterion()
        SaveCurrentComboRel()
    End Sub

    ''' <summary>
    ''' When the loaded model differs from its file (a model never saved, from an empty one), asks
    ''' whether to save it and saves on Yes. Cancel is set when the user cancels, which stops the
    ''' New, Open or Exit in hand. newModelDoc is the document of the model about to replace it;
    ''' when the two are the same nothing is lost and nothing is asked. Returns True when the model
    ''' had changes.
    ''' </summary>
    Private Function SaveModelChanges(ByRef Cancel As Boolean, ByVal newModelDoc As String) As Boolean
        Dim objSaved As New ModelData
        Dim strCurrentDoc As String
        Dim strName As String = "the new project"

        Cancel = False
        If mobjEFM.LoadedModelData Is Nothing Then Return False

        strCurrentDoc = mobjEFM.LoadedModelData.MakeCurrentModelDoc()
        If Len(mobjEFM.SourcePathname) > 0 Then
            strName = Path.GetFileName(mobjEFM.SourcePathname)
            If File.Exists(mobjEFM.SourcePathname) Then objSaved.ReadFrom(mobjEFM.SourcePathname)
        End If
        ' The working folder follows the file's place when it is opened (SetModelData)
        objSaved.WorkingFolder = mobjEFM.LoadedModelData.WorkingFolder
        If strCurrentDoc = objSaved.MakeCurrentModelDoc() Or strCurrentDoc = newModelDoc Then Return False

        Select Case MessageBox.Show("Save changes to " & strName & "?", My.Application.Info.Title, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            Case DialogResult.Cancel
                Cancel = True
            Case DialogResult.Yes
                mnuFileSave_Click(mnuFileSave, New System.EventArgs())
                ' Save As cancelled: the model is still unsaved
                Cancel = Len(mobjEFM.SourcePathname) = 0
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Enables the File items that need a project in the window (blnProject) and, for Results,
    ''' Data Summary and Open Array, the files a compute wrote.
    ''' </summary>
    Private Sub UpdateFileMenu(Optional ByVal blnProject As Boolean = False)
        mnuFileSave.Enabled = blnProject
        mnuFileSaveAs.Enabled = blnProject
        mnuFileResults.Enabled = blnProject And Len(mstrOutputXmlFilename) > 0
        mnuFileDataSummary.Enabled = blnProject And Len(mstrSummaryDataXmlFilename) > 0
        mnuFileOpenArray.Enabled = blnProject AndAlso ArraysExist()
    End Sub

    ''' <summary>Flow units follow the unit system; the rate of change is in stage or flow units per day.</summary>
    Private Sub UpdateUnitsCaptions()
        Dim strFlowUnits As String = CStr(IIf(mnuUnits(0).Checked, "cms", "cfs"))

        lblLookupUnits.Text = strFlowUnits
        lblCountPeaksUnits.Text = strFlowUnits
        If optRateParam(0).Checked Then
            lblRateParm.Text = CStr(IIf(mnuUnits(0).Checked, "meters per", "feet per"))
        Else
            lblRateParm.Text = strFlowUnits & " per"
        End If
    End Sub

    ''' <summary>For the output of a one-button compute only the reports stay: the menus that edit go.</summary>
    Sub HideMenus()
        mnuEdit.Available = False
        mnuPlot.Available = False
        mnuFileNew.Available = False
        mnuFileOpen.Available = False
        mnuFileSave.Available = False
        mnuFileSaveAs.Available = False
        mnuFileReport.Available = False
        mnuFileOpenArray.Available = False
        mnuRecentProjects.Available = False
        mnuFileMRUSep.Available = False
        For i As Integer = 1 To cMRUCount
            mnuFileMRU(i).Available = False
        Next i
    End Sub

    Public Sub mnuPPff_Click(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles _mnuPPff_0.Click, _mnuPPff_1.Click, _mnuPPff_2.Click, _mnuPPff_3.Click, _mnuPPff_4.Click, _mnuPPff_5.Click
        ' Update the checked member for the control array; the order is SetModelData's
        Dim Index As Integer = Array.IndexOf(mnuPPff, eventSender)
        Dim intCtr As Integer

        For intCtr = mnuPPff.GetLowerBound(0) To mnuPPff.GetUpperBound(0)
            mnuPPff(intCtr).Checked = (Index = intCtr)
        Next intCtr
        mobjEFM.LoadedModelData.PlottingPositionMethodFF = New QZData.enuPlotPosns() {QZData.enuPlotPosns.Weibull, QZData.enuPlotPosns.filliben, QZData.enuPlotPosns.hazan, QZData.enuPlotPosns.blom, QZData.enuPlotPosns.cunnane, QZData.enuPlotPosns.Gringorten}(Index)
    End Sub

    Public Sub mnuPPfd_Click(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles _mnuPPfd_0.Click, _mnuPPfd_1.Click, _mnuPPfd_2.Click
        Dim Index As Integer = Array.IndexOf(mnuPPfd, eventSender)
        Dim intCtr As Integer

        For intCtr = mnuPPfd.GetLowerBound(0) To mnuPPfd.GetUpperBound(0)
            mnuPPfd(intCtr).Checked = (Index = intCtr)
        Next intCtr
        mobjEFM.LoadedModelData.PlottingPositionMethodFD = New QZData.enuPlotPosns() {QZData.enuPlotPosns.Weibull, QZData.enuPlotPosns.BetaDistributionKimball, QZData.enuPlotPosns.Gringorten}(Index)
    End Sub

    ''' <summary>
    ''' Edit > Refresh: computes every relationship on the flow regimes through frmCanceller, as
    ''' EFM.Compute does; mobjfrmCanceller_YoImDone shows the results.
    ''' </summary>
    Private Sub Evaluate()
        SaveCurrent()
        mobjEFM.WorkingPath = WorkingFolder

        mobjfrmCanceller = New frmCanceller
        With mobjfrmCanceller
            .ModelData = mobjEFM.LoadedModelData
            .ProjectName = mobjEFM.GetProjectName
            .Show()
        End With
    End Sub

    Private Sub mobjfrmCanceller_YoImDone() Handles mobjfrmCanceller.YoImDone
        ' Kept for File > Results and File > Data Summary
        mstrOutputXmlFilename = mobjfrmCanceller.LastOutputXMLFilename
        mstrSummaryDataXmlFilename = mobjfrmCanceller.LastSummaryDataXMLFilename
        UpdateFileMenu(True)

        brwReports.Navigate(New Uri(mstrOutputXmlFilename))
        Helpers.Gui.SSTabHelper.SetSelectedIndex(SSTab1, 2)
    End Sub

    ''' <summary>
    ''' The file of ImageList1's picture imageKey, written once to the temp folder (and deleted on
    ''' exit by DeleteTempFiles).
    ''' </summary>
    Function BackgroundImageFilename(ByVal imageKey As String) As String
        Dim strFile As String

        If Not mcolFilesToDelete.Contains(imageKey) Then
            strFile = Path.Combine(Path.GetTempPath(), imageKey & ".png")
            ImageList1.Images(imageKey).Save(strFile, System.Drawing.Imaging.ImageFormat.Png)
            mcolFilesToDelete.Add(imageKey, strFile)
        End If
        Return CStr(mcolFilesToDelete(imageKey))
    End Function

    ''' <summary>
    ''' A processing instruction of doc that gives its stylesheet the background picture imageKey:
    ''' &lt;?background-image href="file:///..."?&gt;.
    ''' </summary>
    Function GetBackgroundImage(ByVal doc As XmlDocument, ByVal imageKey As String) As XmlNode
        Return doc.CreateProcessingInstruction("background-image", "href=""" & New Uri(BackgroundImageFilename(imageKey)).AbsoluteUri & """")
    End Function

    Private Sub DeleteTempFiles()
        For Each entry As DictionaryEntry In mcolFilesToDelete
            File.Delete(CStr(entry.Value))
        Next
        mcolFilesToDelete = Nothing
    End Sub

#End Region

#Region "Recent projects"

    Private Sub LoadMRUList()
        Dim strFile As String

        mMRUFiles = New Collections.Specialized.OrderedDictionary
        For i As Integer = 1 To cMRUCount
            strFile = GetSetting(My.Application.Info.Title, cMRUSection, "File" & i, "")
            If strFile.Length > 0 Then mMRUFiles.Add(strFile, strFile)
        Next i
    End Sub

    ''' <summary>The recent projects as File menu items "&amp;1 path" (a 3-character prefix).</summary>
    Private Sub ShowMRUList()
        For i As Integer = 1 To cMRUCount
            mnuFileMRU(i).Available = i <= mMRUFiles.Count
            If i <= mMRUFiles.Count Then mnuFileMRU(i).Text = "&" & i & " " & CStr(mMRUFiles(i - 1))
        Next i
        mnuRecentProjects.Available = mMRUFiles.Count > 0
        mnuFileMRUSep.Available = mMRUFiles.Count > 0
    End Sub

    Private Sub SaveMRUList()
        Dim strFile As String

        ' A slot left empty is stored as ""
        For i As Integer = 1 To cMRUCount
            strFile = ""
            If i <= mMRUFiles.Count Then strFile = CStr(mMRUFiles(i - 1))
            SaveSetting(My.Application.Info.Title, cMRUSection, "File" & i, strFile)
        Next i
    End Sub

    ''' <summary>Puts pathName first among the recent projects; the sixth drops off.</summary>
    Private Sub AddToMRUList(ByVal pathName As String)
        If mMRUFiles.Contains(pathName) Then mMRUFiles.Remove(pathName)
        mMRUFiles.Insert(0, pathName, pathName)
        Do While mMRUFiles.Count > cMRUCount
            mMRUFiles.RemoveAt(cMRUCount)
        Loop
        SaveMRUList()
        ShowMRUList()
    End Sub

    Private Sub RemoveFromMRUList(ByVal pathName As String)
        mMRUFiles.Remove(pathName)
        SaveMRUList()
        ShowMRUList()
    End Sub

#End Region

End Class
