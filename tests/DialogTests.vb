Imports EFMEngine
Imports EFMEditor

''' <summary>
''' The editor's prompts (terms of use, add / rename / delete / reorder, geoquery tag), each
''' answered as a user would, through the menu that opens it.
''' </summary>
Public Class DialogTests

    ''' <summary>Saves a project of the given flow regimes and relationships and opens it in the main window.</summary>
    Private Function OpenProject(ByVal regimes() As String, ByVal relationships() As String, Optional ByVal tagName As String = "") As String
        ' The project file is written into the folder NewFolder returns, and its path is returned
        ' so that SaveAndReread can later read the same file back.
        Dim file As String = Path.Combine(NewFolder(), "river.efm")
        Dim efm As New EFMEditorLib.EFM
        efm.createProject(file)
        Dim model As ModelData = efm.LoadedModelData
        For Each name As String In regimes
            ' Regimes are appended at count + 1, so indices start at 1. With {"Existing",
            ' "Proposed"}, "Existing" lands at 1 and "Proposed" at 2, and the tests'
            ' TimeSeriesIdentifier(2) checks rely on this.
            Dim n As Integer = model.TimeSeriesRecordFileCount + 1
            model.TimeSeriesIdentifier(n) = name
            ' The record file is named after the regime. The corresponding-stage test writes
            ' Existing.dss next to the project so that this name leads to real data.
            model.TimeSeriesRecordFile(n) = name & ".dss"
            model.TimeSeriesID(n) = model.GetNextTSID()
        Next
        ' With a tag name, the project gets one ProjectTag with ID 1, and each relationship gets a
        ' GeoQueryTag with the same ID and name. Its description "none yet" is what the geoquery
        ' dialog is expected to offer.
        If tagName.Length > 0 Then
            Dim tags As New Specialized.OrderedDictionary
            tags.Add("k", New ProjectTag With {.ID = 1, .Name = tagName})
            model.ProjectTags = tags
        End If
        For Each name As String In relationships
            ' A relationship is made in three steps: AddNewCriterion, then Initialize, then an ID
            ' from GetNextCritID. The project round-trip test builds its relationship in the same
            ' order.
            Dim crit As Criterion = model.AddNewCriterion()
            crit.Initialize()
            crit.ID = model.GetNextCritID()
            crit.CriterionName = name
            If tagName.Length > 0 Then crit.GeoQueryTags.Add(New GeoQueryTag With {.ID = 1, .Name = tagName, .TagDescription = "none yet"})
        Next
        ' The project is saved before ShowInMainWindow, so the main window opens it from disk
        ' rather than from this EFM instance.
        efm.SaveProject()
        ShowInMainWindow(file)
        Return file
    End Function

    ''' <summary>Saves the open project and reads the file back.</summary>
    Private Function SaveAndReread(ByVal file As String) As ModelData
        ' The save goes through the main window's File Save handler. The file is then read into a
        ' fresh ModelData, so the assertions check what was written, not the editor's in-memory
        ' model.
        frmMain.DefInstance.mnuFileSave_Click(Nothing, EventArgs.Empty)
        Dim saved As New ModelData
        saved.ReadFrom(file)
        Return saved
    End Function

    ''' <summary>
    ''' The answer that clicks Accept is registered before ShowFirstTime opens the dialog.
    ''' Afterwards the dialog must no longer be visible.
    ''' </summary>
    <Fact>
    Public Sub AcceptingTheTermsReturnsToTheStart()
        OnUi(Sub()
                 Dim dlg As New dlgLicenseAgreement
                 Answer(Sub() dlg.cmdAccept.PerformClick())
                 dlg.ShowFirstTime()
                 Assert.False(dlg.Visible)
             End Sub)
    End Sub

    <Fact>
    Public Sub ViewTermsShowsTheTermsReadOnlyWithOneCloseButton()
        OnUi(Sub()
                 Dim shown As Boolean() = Nothing
                 Dim terms As String = ""
                 Answer(Sub()
                            ' The test holds no reference to the dialog the menu opens, so it is
                            ' looked up among the open forms. Single also requires that exactly
                            ' one license dialog is open.
                            Dim dlg As dlgLicenseAgreement = Application.OpenForms.OfType(Of dlgLicenseAgreement)().Single()
                            ' Gathering the four flags into one array lets a single Equal check
                            ' them together: Accept and Decline are hidden, Close is shown and the
                            ' terms box is read-only.
                            shown = {dlg.cmdAccept.Visible, dlg.cmdDecline.Visible, dlg.cmdClose.Visible, dlg.txtTerms.ReadOnly}
                            terms = dlg.txtTerms.Text
                            dlg.cmdClose.PerformClick()
                        End Sub)
                 frmMain.DefInstance.mnuViewTerms_Click(Nothing, EventArgs.Empty)
                 Assert.Equal({False, False, True, True}, shown)
                 Assert.Contains("without warranty", terms)
             End Sub)
    End Sub

    <Fact>
    Public Sub AddingAFlowRegimeAddsItToTheProject()
        OnUi(Sub()
                 ' With one regime already present, the added regime must take index 2, and the
                 ' count must go from 1 to 2.
                 OpenProject({"Existing"}, {})
                 Answer(Sub()
                            frmAdd.DefInstance.txtName.Text = "Proposed"
                            frmAdd.DefInstance.cmdOK.PerformClick()
                        End Sub)
                 frmMain.DefInstance.mnuEditFlowRegimeAdd_Click(Nothing, EventArgs.Empty)
                 With frmMain.DefInstance.mobjEFM.LoadedModelData
                     Assert.Equal(2, .TimeSeriesRecordFileCount)
                     Assert.Equal("Proposed", .TimeSeriesIdentifier(2))
                 End With
             End Sub)
    End Sub

    <Fact>
    Public Sub RenamingAFlowRegimeRenamesItInTheSavedProject()
        OnUi(Sub()
                 ' SelectedIndex 1 is the second entry. The assertions expect index 2 to become
                 ' "Future" while "Existing" at index 1 keeps its name.
                 Dim file As String = OpenProject({"Existing", "Proposed"}, {})
                 Answer(Sub()
                            With frmRename.DefInstance
                                .cboExisting.SelectedIndex = 1
                                .txtName.Text = "Future"
                                .cmdOK.PerformClick()
                            End With
                        End Sub)
                 frmMain.DefInstance.mnuEditFlowRegimeRename_Click(Nothing, EventArgs.Empty)
                 ' The rename is checked after a save and a reread, so it must reach the file and
                 ' not only the open model.
                 Dim saved As ModelData = SaveAndReread(file)
                 Assert.Equal("Existing", saved.TimeSeriesIdentifier(1))
                 Assert.Equal("Future", saved.TimeSeriesIdentifier(2))
             End Sub)
    End Sub

    <Fact>
    Public Sub DeletingAFlowRegimeRemovesItFromTheProject()
        OnUi(Sub()
                 OpenProject({"Existing", "Proposed", "Future"}, {})
                 Answer(Sub()
                            With frmDelete.DefInstance
                                ' Index 1 picks the second of the three regimes. The message-box
                                ' reply is set up before OK is clicked because that click brings
                                ' up a message box.
                                .cboName.SelectedIndex = 1
                                AnswerMessageBox(DialogResult.OK)
                                .cmdOK.PerformClick()
                            End With
                        End Sub)
                 frmMain.DefInstance.mnuEditFlowRegimeDelete_Click(Nothing, EventArgs.Empty)
                 With frmMain.DefInstance.mobjEFM.LoadedModelData
                     ' After the delete, the count drops from 3 to 2 and "Future" moves from index
                     ' 3 to index 2, so later regimes shift down.
                     Assert.Equal(2, .TimeSeriesRecordFileCount)
                     Assert.Equal("Future", .TimeSeriesIdentifier(2))
                 End With
             End Sub)
    End Sub

    <Fact>
    Public Sub ReorderingRelationshipsChangesTheirOrderInTheSavedProject()
        OnUi(Sub()
                 ' The expected order shows the third relationship moved to the front while the
                 ' other two keep their order: {Low flow, High flow, Spawning} becomes {Spawning,
                 ' Low flow, High flow}.
                 Dim file As String = OpenProject({"Existing"}, {"Low flow", "High flow", "Spawning"})
                 AnswerReorderThirdFirst()
                 frmMain.DefInstance.mnuEditRelationshipReorder_Click(Nothing, EventArgs.Empty)
                 Dim saved As ModelData = SaveAndReread(file)
                 Assert.Equal({"Spawning", "Low flow", "High flow"}, {saved.CriterionByIndex(1).CriterionName, saved.CriterionByIndex(2).CriterionName, saved.CriterionByIndex(3).CriterionName})
             End Sub)
    End Sub

    <Fact>
    Public Sub DeletingTheCurrentRelationshipRemovesIt()
        OnUi(Sub()
                 ' No relationship is chosen before the delete. With two relationships, one must
                 ' remain and "High flow" must be at index 1, so the current one removed here is
                 ' "Low flow".
                 OpenProject({"Existing"}, {"Low flow", "High flow"})
                 Answer(Sub()
                            AnswerMessageBox(DialogResult.OK)
                            frmDeleteRelationship.DefInstance.cmdOK.PerformClick()
                        End Sub)
                 frmMain.DefInstance.mnuEditRelationshipDelete_Click(Nothing, EventArgs.Empty)
                 With frmMain.DefInstance.mobjEFM.LoadedModelData
                     Assert.Equal(1, .CriterionCount)
                     Assert.Equal("High flow", .CriterionByIndex(1).CriterionName)
                 End With
             End Sub)
    End Sub

    <Fact>
    Public Sub DescribingAGeoqueryTagSavesTheDescription()
        OnUi(Sub()
                 Dim file As String = OpenProject({"Existing"}, {"Low flow"}, "riparian")
                 ' The second tab is selected, and DoEvents lets pending window messages run
                 ' before the tag's dots button is clicked.
                 Helpers.Gui.SSTabHelper.SetSelectedIndex(frmMain.DefInstance.SSTab1, 1)
                 Application.DoEvents()
                 Dim offered As String = ""
                 Answer(Sub()
                            ' The text is read before it is overwritten, so the test sees what the
                            ' dialog offers. It must be "none yet", the description OpenProject
                            ' stored.
                            offered = frmGeoQueries.DefInstance.txtTagDescription.Text
                            frmGeoQueries.DefInstance.txtTagDescription.Text = "river bank"
                            frmGeoQueries.DefInstance.cmdOK.PerformClick()
                        End Sub)
                 ' Dots button 0 belongs to the first tag row. The new description is checked in
                 ' that row's label and again in the reread file.
                 frmMain.DefInstance.cmdDots(0).PerformClick()
                 Assert.Equal("none yet", offered)
                 Assert.Equal("river bank", frmMain.DefInstance.txtTagLabel(0).Text)
                 Assert.Equal("river bank", SaveAndReread(file).Criterion("Low flow").GeoQueryTags.Item(1).TagDescription)
             End Sub)
    End Sub

    <Fact>
    Public Sub TagMadeInTheSameSessionIsGivenWithItsID()
        OnUi(Sub()
                 ' The project has no tags, so the tag is created inside the manage dialog. Each
                 ' nested Answer is registered just before the click that opens its dialog.
                 Dim file As String = OpenProject({"Existing"}, {"Low flow"})
                 Answer(Sub()
                            With frmManageGeoQueries.DefInstance
                                Answer(Sub()
                                           frmAdd.DefInstance.txtName.Text = "riparian"
                                           frmAdd.DefInstance.cmdOK.PerformClick()
                                       End Sub)
                                .cmdAdd.PerformClick()
                                ' The cell is focused and its OnClick is raised separately,
                                ' because focusing alone does not click it.
                                .fgTags.Cell(1, 1).SetFocus()
                                Raise(.fgTags, "OnClick", EventArgs.Empty)
                                ' Enter confirms the chosen tags
                                Answer(Sub()
                                           frmTagSelector.DefInstance.cmdAddAll.PerformClick()
                                           Raise(frmTagSelector.DefInstance, "ProcessDialogKey", Keys.Enter)
                                       End Sub)
                                .cmdSelectTags.PerformClick()
                                .cmdOK.PerformClick()
                            End With
                        End Sub)
                 frmMain.DefInstance.mnuEditGeoqueryTags_Click(Nothing, EventArgs.Empty)
                 Dim saved As ModelData = SaveAndReread(file)
                 Dim tag As GeoQueryTag = saved.Criterion("Low flow").GeoQueryTags.Item(1)
                 Assert.Equal("riparian", tag.Name)
                 ' The relationship's tag must carry the same ID as the project tag created in
                 ' this session.
                 Assert.Equal(CType(saved.ProjectTagsClone(0), ProjectTag).ID, tag.ID)
             End Sub)
    End Sub

    <Fact>
    Public Sub AddingOrChangingToAListedMissingDataValueIsRefused()
        OnUi(Sub()
                 OpenProject({"Existing"}, {})
                 ' -999 and -901 are put straight into the model before the dialog opens, so both
                 ' additions below collide with a value that is already listed.
                 For Each value As Double In {-999, -901}
                     frmMain.DefInstance.mobjEFM.LoadedModelData.MissingDataIdentifiers.Add(value, value)
                 Next
                 Dim refused As Integer = 0
                 Dim listed As String = ""
                 ' refuse registers an answer that counts one refusal and closes the last opened
                 ' form by setting its DialogResult. It is called before each OK whose value is
                 ' already listed.
                 Dim refuse As Action = Sub() Answer(Sub()
                                                         refused += 1
                                                         ' Setting DialogResult on a form shown modally
                                                         ' closes that form.
                                                         Application.OpenForms(Application.OpenForms.Count - 1).DialogResult = DialogResult.OK
                                                     End Sub)
                 Answer(Sub()
                            With frmMissingDataIdentifiers.DefInstance
                                Answer(Sub()
                                           frmAdd.DefInstance.txtName.Text = "-901"
                                           refuse()
                                           frmAdd.DefInstance.cmdOK.PerformClick()
                                       End Sub)
                                .cmdAdd.PerformClick()
                                Answer(Sub()
                                           ' The entry is found by its text, not its position, so
                                           ' "-999" is selected whatever the list order is.
                                           frmRename.DefInstance.cboExisting.SelectedIndex = frmRename.DefInstance.cboExisting.FindStringExact("-999")
                                           frmRename.DefInstance.txtName.Text = "-901"
                                           refuse()
                                           frmRename.DefInstance.cmdOK.PerformClick()
                                       End Sub)
                                ' Adding "-901" and renaming "-999" to "-901" each hit an existing
                                ' value, which is why refused must end at 2.
                                .cmdRename.PerformClick()
                                ' A value with a thousands separator is listed as the number read
                                Answer(Sub()
                                           frmAdd.DefInstance.txtName.Text = "1,000"
                                           frmAdd.DefInstance.cmdOK.PerformClick()
                                       End Sub)
                                .cmdAdd.PerformClick()
                                ' The label is read before Cancel. Cancel then discards the
                                ' accepted 1000, which leaves the model with only -999 and -901.
                                listed = .lblMissingData.Text
                                .cmdCancel.PerformClick()
                            End With
                        End Sub)
                 frmMain.DefInstance.mnuEditMissingDataIdentifiers_Click(Nothing, EventArgs.Empty)
                 Assert.Equal(2, refused)
                 Assert.Equal("-999, -901, 1000", listed)
                 Assert.Equal({-999.0, -901.0}, frmMain.DefInstance.mobjEFM.LoadedModelData.MissingDataIdentifiers.Values.Cast(Of Double)())
             End Sub)
    End Sub

    <Fact>
    Public Sub CorrespondingStageGivesTheRegimeTheStagesDates()
        OnUi(Sub()
                 Dim file As String = OpenProject({"Existing"}, {})
                 Dim series As String = ""
                 ' Each pair writes a daily series: FLOW starts 2000-10-01 with 1095 values and
                 ' ends 2003-09-30, while STAGE starts 2000-10-04 with 1082 values and ends
                 ' 2003-09-20.
                 For Each record As String() In {New String() {"FLOW", "2000-10-01", "1095"}, New String() {"STAGE", "2000-10-04", "1082"}}
                     series &= "SERIES /RIVER/MILL/" & record(0) & "//1DAY/OBS/" & vbLf & "START " & record(1) & vbLf & String.Join(" ", Enumerable.Repeat("1", CInt(record(2)))) & vbLf
                 Next
                 System.IO.File.WriteAllText(Path.Combine(Path.GetDirectoryName(file), "Existing.dss"), series)
                 With frmMain.DefInstance
                     ' The user clicks the regime's row: focus enters the grid's frame
                     Helpers.Gui.SSTabHelper.SetSelectedIndex(.SSTab1, 0)
                     ' Focus is put on another control first, so the next assignment moves focus
                     ' into the grid. This is the move that enables cmdOpenDSS.
                     .ActiveControl = .txtInfo(0)
                     .ActiveControl = .fgTSGrid
                     Assert.True(.cmdOpenDSS.Enabled)
                 End With
                 Answer(Sub()
                            With frmPathPicker.DefInstance
                                ' The picker's OK button is waited on for up to 10 before the
                                ' catalog tree is used. The first child of the FLOW node is then
                                ' selected.
                                Assert.True(PumpUntil(Function() .cmdOK.Enabled, 10))
                                .tvCatalog.SelectedNode = .tvCatalog.Nodes.Find("FLOW", True).Single().FirstNode
                                ' Yes answers the message box that the Select click brings up.
                                AnswerMessageBox(DialogResult.Yes)
                                .cmdSelect.PerformClick()
                                .cmdOK.PerformClick()
                            End With
                        End Sub)
                 frmMain.DefInstance.cmdOpenDSS.PerformClick()
                 With frmMain.DefInstance.mobjEFM.LoadedModelData.QZData(1).DSSInfo
                     Assert.Equal({"FLOW", "STAGE"}, {.GetAttribute("CpartFlow"), .GetAttribute("CpartStage")})
                     ' The dates expected are STAGE's first and last days, 10/4/2000 and
                     ' 9/20/2003. These are also the span where the FLOW and STAGE series overlap.
                     Assert.Equal({#10/4/2000#, #9/20/2003#}, {CDate(.GetAttribute("starting")), CDate(.GetAttribute("ending"))})
                 End With
             End Sub)
    End Sub

End Class
