Imports EFMEngine
Imports EFMEditor

''' <summary>
''' The Relationships tab and Edit > Relationships on a project: set, reorder, rename, delete, save.
''' </summary>
Public Class RelationshipTabTests

    Private Function OpenProject() As String
        Dim file As String = Path.Combine(NewFolder(), "river.efm")
        Dim model As New ModelData
        model.TimeSeriesIdentifier(1) = "Existing"
        model.TimeSeriesRecordFile(1) = "Existing.dss"
        model.TimeSeriesID(1) = model.GetNextTSID()
        model.ReferenceTimeSeriesRecord = 1
        For Each name As String In {"Low flow", "High flow", "Peaks"}
            Dim crit As Criterion = model.AddNewCriterion()
            crit.ID = model.GetNextCritID()
            crit.CriterionName = name
        Next
        model.WriteTo(file)
        Dim opened As New ModelData
        opened.ReadFrom(file)
        frmMain.DefInstance.SetModelData(opened, file)
        frmMain.DefInstance.Show()
        Helpers.Gui.SSTabHelper.SetSelectedIndex(frmMain.DefInstance.SSTab1, 1)
        Application.DoEvents()
        Return file
    End Function

    <Fact>
    Public Sub RelationshipDefinedWaterYearFollowsItsRelationshipThroughReorderAndDelete()
        OnUi(Sub()
                 Dim file As String = OpenProject()
                 With frmMain.DefInstance
                     .cmbCriterionSelector.SelectedIndex = 1
                     .cbTimeSeriesSpec(3).CheckState = CheckState.Checked
                     .cmbPriorCrit.SelectedIndex = .cmbPriorCrit.FindStringExact("Peaks")
                     ' Peaks first, as frmReorder answers
                     Answer(Sub()
                                With frmReorder.DefInstance
                                    .lstItems.SelectedIndex = 2
                                    .cmdUp.PerformClick()
                                    .cmdUp.PerformClick()
                                    .cmdOK.PerformClick()
                                End With
                            End Sub)
                     .mnuEditRelationshipReorder_Click(Nothing, EventArgs.Empty)
                     .mnuFileSave_Click(Nothing, EventArgs.Empty)
                     Dim saved As New ModelData
                     saved.ReadFrom(file)
                     Assert.Equal("Peaks", saved.CriterionByIndex(1).CriterionName)
                     Assert.Equal(1, saved.Criterion("High flow").TimeSeriesSpec.PriorCriterionNumber)

                     ' Rename refills the list; the relationship stays chosen
                     Answer(Sub()
                                frmAdd.DefInstance.txtName.Text = "Mid flow"
                                frmAdd.DefInstance.cmdOK.PerformClick()
                            End Sub)
                     .mnuEditRelationshipRename_Click(Nothing, EventArgs.Empty)
                     Assert.Equal({"Mid flow", "Peaks"}, {.cmbCriterionSelector.Text, .cmbPriorCrit.Text})
                     Assert.Equal(1, .mobjEFM.CurrentCriterion.TimeSeriesSpec.PriorCriterionNumber)

                     .mobjEFM.LoadedModelData.RemoveCriterion(.mobjEFM.LoadedModelData.Criterion("Peaks"))
                     Assert.Equal(0, .mobjEFM.LoadedModelData.Criterion("Mid flow").TimeSeriesSpec.PriorCriterionNumber)
                 End With
             End Sub)
    End Sub

End Class
