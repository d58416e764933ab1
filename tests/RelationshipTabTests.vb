Imports EFMEngine
Imports EFMEditor

''' <summary>
''' The Relationships tab and Edit > Relationships on a project: set, reorder, rename, delete, save.
''' </summary>
Public Class RelationshipTabTests

    ''' <summary>
    ''' Writes a project of one reference regime and three relationships (Low flow, High flow,
    ''' Peaks, in that order) and opens it. It then selects tab 1, the relationship controls, and
    ''' DoEvents lets the tab change finish before a test touches the controls.
    ''' </summary>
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
        ShowInMainWindow(file)
        Helpers.Gui.SSTabHelper.SetSelectedIndex(frmMain.DefInstance.SSTab1, 1)
        Application.DoEvents()
        Return file
    End Function

    <Fact>
    Public Sub RelationshipDefinedWaterYearFollowsItsRelationshipThroughReorderAndDelete()
        OnUi(Sub()
                 Dim file As String = OpenProject()
                 With frmMain.DefInstance
                     ' Index 1 is High flow.
                     .cmbCriterionSelector.SelectedIndex = 1
                     ' Box 3 of the time-series settings makes the water year follow another
                     ' relationship, which is picked next by its exact name.
                     .cbTimeSeriesSpec(3).CheckState = CheckState.Checked
                     .cmbPriorCrit.SelectedIndex = .cmbPriorCrit.FindStringExact("Peaks")
                     ' Peaks first, as frmReorder answers
                     AnswerReorderThirdFirst()
                     .mnuEditRelationshipReorder_Click(Nothing, EventArgs.Empty)
                     .mnuFileSave_Click(Nothing, EventArgs.Empty)
                     Dim saved As New ModelData
                     saved.ReadFrom(file)
                     ' Peaks has moved from position 3 to position 1.
                     Assert.Equal("Peaks", saved.CriterionByIndex(1).CriterionName)
                     ' The prior relationship is stored by position and renumbered by the reorder:
                     ' Peaks was 3 before the reorder and is 1 after it.
                     Assert.Equal(1, saved.Criterion("High flow").TimeSeriesSpec.PriorCriterionNumber)

                     ' Rename refills the list; the relationship stays chosen
                     Answer(Sub()
                                frmAdd.DefInstance.txtName.Text = "Mid flow"
                                frmAdd.DefInstance.cmdOK.PerformClick()
                            End Sub)
                     .mnuEditRelationshipRename_Click(Nothing, EventArgs.Empty)
                     ' The selector shows the new name, and the refilled prior list still shows
                     ' Peaks.
                     Assert.Equal({"Mid flow", "Peaks"}, {.cmbCriterionSelector.Text, .cmbPriorCrit.Text})
                     ' Renaming leaves the stored position at 1.
                     Assert.Equal(1, .mobjEFM.CurrentCriterion.TimeSeriesSpec.PriorCriterionNumber)

                     ' Removing Peaks straight from the model, without the window, drops the
                     ' reference to it to 0.
                     .mobjEFM.LoadedModelData.RemoveCriterion(.mobjEFM.LoadedModelData.Criterion("Peaks"))
                     Assert.Equal(0, .mobjEFM.LoadedModelData.Criterion("Mid flow").TimeSeriesSpec.PriorCriterionNumber)
                 End With
             End Sub)
    End Sub

    <Fact>
    Public Sub ConfidenceIndexesAndHypothesisCurveAreSaved()
        OnUi(Sub()
                 Dim file As String = OpenProject()
                 With frmMain.DefInstance
                     ' Options(1) and Options(2) are set before the curve editor and the index
                     ' boxes are used.
                     .cbOptions(1).CheckState = CheckState.Checked
                     .cbOptions(2).CheckState = CheckState.Checked
                     ' A click on the fourth star (its MouseDown) sets confidence 4
                     Raise(.lblStar(4), "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 3, 3, 0))
                     ' Box 3 stands for index D, the only one ticked.
                     .cbIndex(3).CheckState = CheckState.Checked
                     Answer(Sub()
                                ' Grid rows 1 and 2 take two points, with the flow in column 1 and
                                ' the value in column 2.
                                With frmNewGridEditor.DefInstance
                                    .FlexGrid1.Cell(1, 1).Text = "120"
                                    .FlexGrid1.Cell(1, 2).Text = "0.25"
                                    .FlexGrid1.Cell(2, 1).Text = "450"
                                    .FlexGrid1.Cell(2, 2).Text = "0.9"
                                    .OKButton.PerformClick()
                                End With
                            End Sub)
                     ' Opens the curve editor, which is answered above.
                     .cmdHypoCurveEdit.PerformClick()
                     .mnuFileSave_Click(Nothing, EventArgs.Empty)
                 End With
                 Dim saved As New ModelData
                 saved.ReadFrom(file)
                 With saved.Criterion("Low flow")
                     Assert.Equal(4, .Confidence)
                     Assert.Equal("D", .IndexesSelected)
                     ' Each saved point is an item element with flowfreq and value attributes,
                     ' paired here for one comparison.
                     Dim points = .HypoCurve.GetElementsByTagName("item").Cast(Of XmlElement).Select(Function(e) e.GetAttribute("flowfreq") & "=" & e.GetAttribute("value"))
                     Assert.Equal({"120=0.25", "450=0.9"}, points.ToArray())
                 End With
             End Sub)
    End Sub

    <Fact>
    Public Sub HypothesisCurveFilledToItsLastRowKeepsEveryPointAsTheNumberRead()
        OnUi(Sub()
                 Dim file As String = OpenProject()
                 frmMain.DefInstance.cbOptions(1).CheckState = CheckState.Checked
                 Answer(Sub()
                            With frmNewGridEditor.DefInstance
                                ' Row 0 is the header. Every other row gets its number times 1000
                                ' with group separators, so row 100 reads 100,000 where the
                                ' culture uses commas.
                                For row As Integer = 1 To .FlexGrid1.Rows - 1
                                    .FlexGrid1.Cell(row, 1).Text = (row * 1000).ToString("N0")
                                    .FlexGrid1.Cell(row, 2).Text = "0.5"
                                Next
                                .OKButton.PerformClick()
                            End With
                        End Sub)
                 frmMain.DefInstance.cmdHypoCurveEdit.PerformClick()
                 frmMain.DefInstance.mnuFileSave_Click(Nothing, EventArgs.Empty)
                 Dim saved As New ModelData
                 saved.ReadFrom(file)
                 Dim flows = saved.Criterion("Low flow").HypoCurve.GetElementsByTagName("item").Cast(Of XmlElement).Select(Function(e) e.GetAttribute("flowfreq"))
                 ' 100 points means the editor offers 100 rows below its header, and all of them
                 ' are kept.
                 Assert.Equal(100, flows.Count())
                 ' The separators are gone from the saved text: the first flow is 1000 and the
                 ' last 100000, each stored as the number read.
                 Assert.Equal({"1000", "100000"}, {flows.First(), flows.Last()})
             End Sub)
    End Sub

    <Fact>
    Public Sub IndicesManagerTicksAnIndexBesideOneThatBeginsWithItsName()
        OnUi(Sub()
                 Dim file As String = OpenProject()
                 Dim model As ModelData = frmMain.DefInstance.mobjEFM.LoadedModelData
                 ' 27 indexes: A to Z, then I27
                 For row As Integer = 2 To 28
                     ' The loop counter matches the grid row read later: row 2 gives Chr(65), A;
                     ' row 10 gives I; row 27 gives Z; and row 28 is I27.
                     CType(model.ConfTrackDesc.AppendChild(model.ConfTrackDesc.OwnerDocument.CreateElement("item")), XmlElement).SetAttribute("index", If(row < 28, Chr(row + 63).ToString, "I27"))
                 Next
                 model.Criterion("Low flow").Options(2) = True
                 ' Two selected indexes where one name begins with the other, and both must be
                 ' ticked.
                 model.Criterion("Low flow").IndexesSelected = "I I27"
                 ' Reloads the window so it picks up the altered model.
                 frmMain.DefInstance.SetModelData(model, file)
                 Dim ticks As String() = Nothing
                 Answer(Sub()
                            With frmIndicesManager.DefInstance
                                ' Column 3 of rows 10 (I) and 28 (I27) holds the tick.
                                ticks = {.fgGrid.Cell(10, 3).Text, .fgGrid.Cell(28, 3).Text}
                                ' Cancel closes the manager without changing the model.
                                .cmdCancel.PerformClick()
                            End With
                        End Sub)
                 frmMain.DefInstance.cmdConfDescriptions.PerformClick()
                 Assert.Equal({"1", "1"}, ticks)
             End Sub)
    End Sub

    <Fact>
    Public Sub ComboRelationshipsRefuseADuplicateNameAndSaveTheirLayers()
        OnUi(Sub()
                 Dim file As String = OpenProject()
                 With frmMain.DefInstance
                     ' Tab 3 holds the combo relationships, and DoEvents lets the change settle.
                     Helpers.Gui.SSTabHelper.SetSelectedIndex(.SSTab1, 3)
                     Application.DoEvents()
                     Answer(Sub()
                                frmAdd.DefInstance.txtName.Text = "Both"
                                frmAdd.DefInstance.cmdOK.PerformClick()
                            End Sub)
                     .mnuEditComboAdd_Click(Nothing, EventArgs.Empty)
                     ' The same name (any case) is refused; Yes asks again for another
                     Answer(Sub()
                                ' Each answer is armed from inside the dialog before the one it
                                ' answers opens. BOTH is typed and refused, the refusal is
                                ' answered Yes, and the dialog that asks again gets Either.
                                Answer(Sub()
                                           Answer(Sub()
                                                      frmAdd.DefInstance.txtName.Text = "Either"
                                                      frmAdd.DefInstance.cmdOK.PerformClick()
                                                  End Sub)
                                           Application.OpenForms(Application.OpenForms.Count - 1).DialogResult = DialogResult.Yes
                                       End Sub)
                                frmAdd.DefInstance.txtName.Text = "BOTH"
                                frmAdd.DefInstance.cmdOK.PerformClick()
                            End Sub)
                     .mnuEditComboAdd_Click(Nothing, EventArgs.Empty)
                     Assert.Equal("Either", .cboCombo.Text)

                     ' Adds connected-layer row 0, which is filled next by exact names.
                     .mnuEditComboConnectedLayerAdd_Click(Nothing, EventArgs.Empty)
                     .cboPrimaryLayer(0).SelectedIndex = .cboPrimaryLayer(0).FindStringExact("Low flow")
                     .cboAction(0).SelectedIndex = .cboAction(0).FindStringExact("OR")
                     .cboConnectedLayer(0).SelectedIndex = .cboConnectedLayer(0).FindStringExact("Peaks")
                     .mnuFileSave_Click(Nothing, EventArgs.Empty)
                 End With
                 Dim saved As New ModelData
                 saved.ReadFrom(file)
                 ' Combo names come out in the order they were added.
                 Assert.Equal({"Both", "Either"}, saved.ComboRelNames.Values.Cast(Of String).ToArray())
                 With saved.ComboRel("Either")
                     Assert.Equal({"1", "Low flow", "OR", "Peaks"}, {CStr(.ConnectedLayerCount), .PrimaryLayer, .Action(0), .ConnectedLayer(0)})
                 End With
                 ' Both was saved with no connected layers.
                 Assert.Equal(0, saved.ComboRel("Both").ConnectedLayerCount)
             End Sub)
    End Sub

End Class
