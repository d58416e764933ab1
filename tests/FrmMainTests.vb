Imports EFMEngine
Imports EFMEditor

''' <summary>
''' The main window's tabs and menus on a project: open it, read the tabs, edit, save, reopen.
''' </summary>
Public Class FrmMainTests

    ''' <summary>
    ''' Writes a project of two flow regimes (the first the reference), relationships "Low flow"
    ''' (with settings) and "High flow", and a combo relationship, and opens it in the main window.
    ''' </summary>
    Private Function OpenProject() As String
        Dim file As String = Path.Combine(NewFolder(), "river.efm")
        Dim model As New ModelData
        model.Info(0) = "Rolling River"
        For Each name As String In {"Existing", "Proposed"}
            Dim n As Integer = model.TimeSeriesRecordFileCount + 1
            model.TimeSeriesIdentifier(n) = name
            model.TimeSeriesRecordFile(n) = name & ".dss"
            model.TimeSeriesID(n) = model.GetNextTSID()
            model.QZData(n).DSSInfo.SetAttribute("ApartFlow", "ROLLING")
            model.QZData(n).DSSInfo.SetAttribute("starting", "10/01/1931")
        Next
        model.ReferenceTimeSeriesRecord = 1
        For Each name As String In {"Low flow", "High flow"}
            Dim crit As Criterion = model.AddNewCriterion()
            crit.ID = model.GetNextCritID()
            crit.CriterionName = name
        Next
        With model.CriterionByIndex(1)
            .SeasonalLimitWanted = True
            .SeasonLimit(1) = "08/15"
            .TimeSeriesSpec.mblnExceedance = True
            .TimeSeriesSpec.ExceedancePct = 33.33
            .Options(2) = True
            .Confidence = 3
            .IndexesSelected = "A C"
        End With
        Dim combo As ProjComboRel = model.AddNewComboRel()
        combo.Name = "Both"
        combo.PrimaryLayer = "Low flow"
        combo.Action(0) = "AND"
        combo.ConnectedLayer(0) = "High flow"
        combo.ConnectedLayerCount = 1
        model.WriteTo(file)

        Dim opened As New ModelData
        opened.ReadFrom(file)
        frmMain.DefInstance.SetModelData(opened, file)
        frmMain.DefInstance.Show()
        Application.DoEvents()
        Return file
    End Function

    <Fact>
    Public Sub OpeningAProjectShowsItOnTheTabs()
        OnUi(Sub()
                 OpenProject()
                 With frmMain.DefInstance
                     Assert.Equal("Rolling River", .txtInfo(0).Text)
                     Assert.Equal(3, .fgTSGrid.Rows)
                     Assert.Equal({"Existing", "1", "Existing.dss", "ROLLING", "10/01/1931"}, {.fgTSGrid.Cell(1, 3).Text, .fgTSGrid.Cell(1, 1).Text, .fgTSGrid.Cell(1, 4).Text, .fgTSGrid.Cell(1, 5).Text, .fgTSGrid.Cell(1, 8).Text})
                     Assert.Equal("0", .fgTSGrid.Cell(2, 1).Text)
                     Assert.Equal("Low flow", .cmbCriterionSelector.Text)
                     Assert.True(.cbSeasonWanted.Checked)
                     Assert.Equal("08/15", .txtSeasonLimit(1).Text)
                     Assert.Equal("33.33", .cmbExceedancePct.Text)
                     Assert.Equal({True, False, True}, {.cbIndex(0).Checked, .cbIndex(1).Checked, .cbIndex(2).Checked})
                     Assert.Equal({True, True, True, False}, {.cbIndex(0).Enabled, .lblStar(1).Enabled, .lblStar(3).Text = .lblStar(1).Text, .lblStar(4).Text = .lblStar(3).Text})
                     Assert.Equal({"Both", "Low flow", "AND", "High flow"}, {.cboCombo.Text, .cboPrimaryLayer(0).Text, .cboAction(0).Text, .cboConnectedLayer(0).Text})
                     Assert.Equal({True, False}, {CBool(.cboAction(0).Tag), CBool(.cboAction(1).Tag)})
                 End With
             End Sub)
    End Sub

    <Fact>
    Public Sub RelationshipSettingsSurviveSaveAndReopen()
        OnUi(Sub()
                 Dim file As String = OpenProject()
                 With frmMain.DefInstance
                     Helpers.Gui.SSTabHelper.SetSelectedIndex(.SSTab1, 1)
                     .cbSeasonWanted.Checked = False
                     .cbStatisticalQueryWanted(1).CheckState = CheckState.Checked
                     .txtDuration.Text = "7"
                     .cmbExceedancePct.Text = "10"
                     .cbIndex(1).CheckState = CheckState.Checked
                     .cbOptions(1).CheckState = CheckState.Checked
                     .cmbCriterionSelector.SelectedIndex = 1
                     Assert.Equal("High flow", .mobjEFM.CurrentCriterion.CriterionName)
                     Assert.False(.cbIndex(1).Checked)
                     .mnuFileSave_Click(Nothing, EventArgs.Empty)
                 End With
                 Dim saved As New ModelData
                 saved.ReadFrom(file)
                 With saved.CriterionByIndex(1)
                     Assert.Equal({False, True}, {.SeasonalLimitWanted, .StatisticalQueryWanted(1)})
                     Assert.Equal(7, .Duration)
                     Assert.Equal(10.0!, .TimeSeriesSpec.ExceedancePct)
                     Assert.Equal("A C B", .IndexesSelected)
                     Assert.True(.Options(1))
                     Assert.Equal(3, .Confidence)
                 End With
                 Assert.Equal("Existing.dss", saved.TimeSeriesRecordFile(1))

                 frmMain.DefInstance.SetModelData(saved, file)
                 With frmMain.DefInstance
                     Assert.Equal("7", .txtDuration.Text)
                     Assert.True(.cbOptions(1).Checked)
                     Assert.True(.cbIndex(1).Checked)
                 End With
             End Sub)
    End Sub

    <Fact>
    Public Sub LeavingAnInvalidRelationshipKeepsItShown()
        OnUi(Sub()
                 OpenProject()
                 With frmMain.DefInstance
                     .cmbExceedancePct.Text = "150"
                     AnswerMessageBox(DialogResult.OK)
                     .cmbCriterionSelector.SelectedIndex = 1
                     Assert.Equal("Low flow", .mobjEFM.CurrentCriterion.CriterionName)
                     Assert.Equal("Low flow", .cmbCriterionSelector.Text)
                 End With
             End Sub)
    End Sub

    <Fact>
    Public Sub NewAsksToSaveChangesAndCancelKeepsTheProject()
        OnUi(Sub()
                 OpenProject()
                 With frmMain.DefInstance
                     Dim model As ModelData = .mobjEFM.LoadedModelData
                     ' Unchanged: no question, a new project replaces it
                     .mnuFileNew_Click(Nothing, EventArgs.Empty)
                     Assert.NotSame(model, .mobjEFM.LoadedModelData)
                     Assert.Equal(2, .fgTSGrid.Rows)

                     OpenProject()
                     model = .mobjEFM.LoadedModelData
                     .txtInfo(1).Text = "A. Author"
                     AnswerMessageBox(DialogResult.Cancel)
                     .mnuFileNew_Click(Nothing, EventArgs.Empty)
                     Assert.Same(model, .mobjEFM.LoadedModelData)
                     Assert.Equal("A. Author", model.Info(1))
                 End With
             End Sub)
    End Sub

    <Fact>
    Public Sub MenusSetThePlottingPositionsAndArraysFormat()
        OnUi(Sub()
                 OpenProject()
                 With frmMain.DefInstance
                     .mnuPPff_Click(.mnuPPff(4), EventArgs.Empty)
                     .mnuPPfd_Click(.mnuPPfd(2), EventArgs.Empty)
                     .mnuArrays_Click(.mnuArrays(2), EventArgs.Empty)
                     Assert.Equal(QZData.enuPlotPosns.cunnane, .mobjEFM.LoadedModelData.PlottingPositionMethodFF)
                     Assert.Equal(QZData.enuPlotPosns.Gringorten, .mobjEFM.LoadedModelData.PlottingPositionMethodFD)
                     Assert.Equal(QZData.enuArraysFormat.AllDouble, .mobjEFM.LoadedModelData.ArraysFormat)
                     Assert.Equal({False, True}, {.mnuPPff(0).Checked, .mnuPPff(4).Checked})
                     Assert.Equal({False, True}, {.mnuPPfd(1).Checked, .mnuPPfd(2).Checked})
                 End With
             End Sub)
    End Sub

    <Fact>
    Public Sub SavedProjectsListedAsRecentAndMissingOnesDropped()
        OnUi(Sub()
                 Dim file As String = OpenProject()
                 With frmMain.DefInstance
                     .mnuFileSave_Click(Nothing, EventArgs.Empty)
                     Assert.Equal("&1 " & file, .mnuFileMRU(1).Text)
                     Dim other As String = OpenProject()
                     .mnuFileSave_Click(Nothing, EventArgs.Empty)
                     Assert.Equal({"&1 " & other, "&2 " & file}, {.mnuFileMRU(1).Text, .mnuFileMRU(2).Text})

                     System.IO.File.Delete(file)
                     AnswerMessageBox(DialogResult.OK)
                     .mnuFileMRU_Click(.mnuFileMRU(2), EventArgs.Empty)
                     Assert.True(.mnuFileMRU(1).Available)
                     Assert.False(.mnuFileMRU.Skip(1).Any(Function(item) item.Available AndAlso item.Text.EndsWith(file)))
                 End With
             End Sub)
    End Sub

    <Fact>
    Public Sub PrintWithoutAPrintingBrowserSaysWhyAndGoesOn()
        OnUi(Sub()
                 OpenProject()
                 With frmMain.DefInstance
                     Dim asked As Integer = 0
                     For Each print As Action In {Sub() .mnuFilePrint_Click(Nothing, EventArgs.Empty), Sub() .mnuFilePrintPreview_Click(Nothing, EventArgs.Empty)}
                         Answer(Sub()
                                    asked += 1
                                    Application.OpenForms(Application.OpenForms.Count - 1).DialogResult = DialogResult.OK
                                End Sub)
                         print()
                     Next
                     Assert.Equal(2, asked)
                     Assert.True(.Visible)
                 End With
             End Sub)
    End Sub

End Class
