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
        ' Each call makes its own empty folder, so tests never share a project file, even when one
        ' test opens two projects (the recent-files test does).
        Dim file As String = Path.Combine(NewFolder(), "river.efm")
        Dim model As New ModelData
        model.Info(0) = "Rolling River"
        For Each name As String In {"Existing", "Proposed"}
            ' The slot is one past the current record count, so the first regime is expected at 1
            ' and the second at 2. The opening test reads them back as grid rows 1 and 2, under a
            ' header row.
            Dim n As Integer = model.TimeSeriesRecordFileCount + 1
            model.TimeSeriesIdentifier(n) = name
            model.TimeSeriesRecordFile(n) = name & ".dss"
            ' Each regime takes its own ID from the model's counter before its DSS attributes are
            ' set.
            model.TimeSeriesID(n) = model.GetNextTSID()
            ' These two attributes come back in the time-series grid: the opening test expects
            ' this one in column 5 and the next one in column 8.
            model.QZData(n).DSSInfo.SetAttribute("ApartFlow", "ROLLING")
            model.QZData(n).DSSInfo.SetAttribute("starting", "10/01/1931")
        Next
        ' Record 1 is the reference, so the grid's column 1 shows 1 on the first row and 0 on the
        ' second.
        model.ReferenceTimeSeriesRecord = 1
        For Each name As String In {"Low flow", "High flow"}
            ' Relationships keep the order they are added in, so Low flow is index 1 and High flow
            ' index 2. The window shows Low flow first on opening, and the report lists them in
            ' this order.
            Dim crit As Criterion = model.AddNewCriterion()
            crit.ID = model.GetNextCritID()
            crit.CriterionName = name
        Next
        ' Only Low flow gets settings, so its values on the tab can be told apart from High
        ' flow's. Index letters map to the index boxes in order (A to box 0, C to box 2).
        ' Confidence 3 makes stars 1 to 3 look alike and star 4 differ.
        With model.CriterionByIndex(1)
            .SeasonalLimitWanted = True
            .SeasonLimit(1) = "08/15"
            .TimeSeriesSpec.mblnExceedance = True
            .TimeSeriesSpec.ExceedancePct = 33.33
            ' With Options(2) set, the opening test expects the index boxes to be enabled.
            .Options(2) = True
            .Confidence = 3
            .IndexesSelected = "A C"
        End With
        ' One combo relationship that joins the two relationships with AND.
        Dim combo As ProjComboRel = model.AddNewComboRel()
        combo.Name = "Both"
        combo.PrimaryLayer = "Low flow"
        combo.Action(0) = "AND"
        combo.ConnectedLayer(0) = "High flow"
        ' The count is set apart from the layer arrays. At 1, only row 0 of the combo tab is
        ' marked in use: its action box's Tag is True, while row 1's is False.
        combo.ConnectedLayerCount = 1
        ' The window is filled from the file just written, not from this model, so every test
        ' starts from a write and a read.
        model.WriteTo(file)

        ShowInMainWindow(file)
        Return file
    End Function

    ''' <summary>The tests' build folder, which holds the program's files as built.</summary>
    Private Shared ReadOnly TestsBuild As String = Path.GetDirectoryName(New Uri(GetType(FrmMainTests).Assembly.CodeBase).LocalPath)

    ''' <summary>The build folder (ending in "/") of a stand-in in stubs/.</summary>
    Private Shared Function StubBuild(ByVal stub As String) As String
        ' Swaps the tests' bin segment for the named folder's bin segment and adds a slash; for
        ' example /src/tests/bin/Debug becomes /src/stubs/EFMPlotter/bin/Debug/. It relies on
        ' forward slashes, and a path without /tests/bin/ comes back unchanged apart from the
        ' added slash.
        Return TestsBuild.Replace("/tests/bin/", "/stubs/" & stub & "/bin/") & "/"
    End Function

    ''' <summary>
    ''' Copies the files beside EFMEditor.exe where the test runner loaded it (the program's folder,
    ''' My.Application.Info.DirectoryPath) and returns that folder.
    ''' </summary>
    Private Shared Function BesideProgram(ByVal ParamArray files() As String) As String
        ' The folder is taken from where the frmMain assembly was loaded.
        Dim program As String = Path.GetDirectoryName(GetType(frmMain).Assembly.Location)
        For Each f As String In files
            ' Overwrite is on, so a file left by an earlier test does not make the copy fail.
            File.Copy(f, Path.Combine(program, Path.GetFileName(f)), True)
        Next
        Return program
    End Function

    ''' <summary>The running processes whose command line holds all the given texts.</summary>
    Private Shared Function ProcessesWith(ByVal ParamArray texts() As String) As List(Of Process)
        Dim found As New List(Of Process)
        For Each p As Process In Process.GetProcesses()
            Try
                ' The /proc cmdline file holds the arguments separated by NUL characters, so
                ' Contains matches within a single argument. A process that exits between listing
                ' and reading raises an IOException and is skipped.
                Dim cmd As String = File.ReadAllText("/proc/" & p.Id & "/cmdline")
                ' Every given text must appear. With no texts, All is True and every readable
                ' process is returned.
                If texts.All(Function(t) cmd.Contains(t)) Then found.Add(p)
            Catch ex As IOException
            End Try
        Next
        Return found
    End Function

    <Fact>
    Public Sub OpeningAProjectShowsItOnTheTabs()
        ' All form work runs on the one UI thread, and a failed assertion inside comes back out of
        ' OnUi to fail the test.
        OnUi(Sub()
                 OpenProject()
                 With frmMain.DefInstance
                     Assert.Equal("Rolling River", .txtInfo(0).Text)
                     ' One header row plus the two regimes.
                     Assert.Equal(3, .fgTSGrid.Rows)
                     ' Grid columns, in the order asserted: 3 is the identifier, 1 the reference
                     ' flag, 4 the record file, and 5 and 8 the two attributes OpenProject wrote.
                     Assert.Equal({"Existing", "1", "Existing.dss", "ROLLING", "10/01/1931"}, {.fgTSGrid.Cell(1, 3).Text, .fgTSGrid.Cell(1, 1).Text, .fgTSGrid.Cell(1, 4).Text, .fgTSGrid.Cell(1, 5).Text, .fgTSGrid.Cell(1, 8).Text})
                     Assert.Equal("0", .fgTSGrid.Cell(2, 1).Text)
                     Assert.Equal("Low flow", .cmbCriterionSelector.Text)
                     Assert.True(.cbSeasonWanted.Checked)
                     Assert.Equal("08/15", .txtSeasonLimit(1).Text)
                     Assert.Equal("33.33", .cmbExceedancePct.Text)
                     ' From "A C": boxes 0 and 2 are ticked and box 1 is not.
                     Assert.Equal({True, False, True}, {.cbIndex(0).Checked, .cbIndex(1).Checked, .cbIndex(2).Checked})
                     ' Stars 1 and 3 share their text and star 4 differs, which is how confidence
                     ' 3 shows.
                     Assert.Equal({True, True, True, False}, {.cbIndex(0).Enabled, .lblStar(1).Enabled, .lblStar(3).Text = .lblStar(1).Text, .lblStar(4).Text = .lblStar(3).Text})
                     Assert.Equal({"Both", "Low flow", "AND", "High flow"}, {.cboCombo.Text, .cboPrimaryLayer(0).Text, .cboAction(0).Text, .cboConnectedLayer(0).Text})
                     ' Only the first combo row is in use because ConnectedLayerCount is 1.
                     Assert.Equal({True, False}, {CBool(.cboAction(0).Tag), CBool(.cboAction(1).Tag)})
                 End With
             End Sub)
    End Sub

    <Fact>
    Public Sub RelationshipSettingsSurviveSaveAndReopen()
        OnUi(Sub()
                 Dim file As String = OpenProject()
                 With frmMain.DefInstance
                     ' Tab 1 holds the relationship controls edited below.
                     Helpers.Gui.SSTabHelper.SetSelectedIndex(.SSTab1, 1)
                     .cbSeasonWanted.Checked = False
                     .cbStatisticalQueryWanted(1).CheckState = CheckState.Checked
                     .txtDuration.Text = "7"
                     .cmbExceedancePct.Text = "10"
                     .cbIndex(1).CheckState = CheckState.Checked
                     .cbOptions(1).CheckState = CheckState.Checked
                     ' Choosing High flow is what stores the edits above into Low flow. The saved
                     ' file shows them even though the save runs with High flow selected.
                     .cmbCriterionSelector.SelectedIndex = 1
                     Assert.Equal("High flow", .mobjEFM.CurrentCriterion.CriterionName)
                     ' High flow has no indexes, so box 1 is cleared when it is shown.
                     Assert.False(.cbIndex(1).Checked)
                     .mnuFileSave_Click(Nothing, EventArgs.Empty)
                 End With
                 Dim saved As New ModelData
                 saved.ReadFrom(file)
                 With saved.CriterionByIndex(1)
                     Assert.Equal({False, True}, {.SeasonalLimitWanted, .StatisticalQueryWanted(1)})
                     Assert.Equal(7, .Duration)
                     ' The trailing ! makes the expected 10.0 a Single literal.
                     Assert.Equal(10.0!, .TimeSeriesSpec.ExceedancePct)
                     ' Ticking B appends its letter after the ones already there rather than
                     ' sorting them.
                     Assert.Equal("A C B", .IndexesSelected)
                     Assert.True(.Options(1))
                     ' Confidence was not touched and keeps 3.
                     Assert.Equal(3, .Confidence)
                 End With
                 Assert.Equal("Existing.dss", saved.TimeSeriesRecordFile(1))

                 ' Loading the saved model shows the first relationship, Low flow, again, so its
                 ' saved values reach the controls.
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
                     ' Above 100 percent, which the tab refuses.
                     .cmbExceedancePct.Text = "150"
                     ' Dismisses the error message that the next step raises.
                     AnswerMessageBox(DialogResult.OK)
                     .cmbCriterionSelector.SelectedIndex = 1
                     ' The switch is undone: both the engine's current relationship and the
                     ' selector stay on Low flow.
                     Assert.Equal("Low flow", .mobjEFM.CurrentCriterion.CriterionName)
                     Assert.Equal("Low flow", .cmbCriterionSelector.Text)

                     ' Leaving the tab is refused too; once mended, the next change goes through
                     Helpers.Gui.SSTabHelper.SetSelectedIndex(.SSTab1, 1)
                     ' Dismisses the message raised when leaving the tab is refused.
                     AnswerMessageBox(DialogResult.OK)
                     Helpers.Gui.SSTabHelper.SetSelectedIndex(.SSTab1, 3)
                     ' Still on tab 1 while the value is invalid.
                     Assert.Equal(1, .SSTab1.SelectedIndex)
                     .cmbExceedancePct.Text = "10"
                     ' With a valid value the move to tab 3 goes through, and the enabled combo
                     ' menu shows it.
                     Helpers.Gui.SSTabHelper.SetSelectedIndex(.SSTab1, 3)
                     Assert.True(.mnuEditCombo.Enabled)
                 End With
             End Sub)
    End Sub

    <Fact>
    Public Sub NewAsksToSaveChangesAndCancelKeepsTheProject()
        OnUi(Sub()
                 OpenProject()
                 With frmMain.DefInstance
                     ' Kept so a replaced project can be told from a kept one by reference.
                     Dim model As ModelData = .mobjEFM.LoadedModelData
                     ' Unchanged: no question, a new project replaces it
                     .mnuFileNew_Click(Nothing, EventArgs.Empty)
                     Assert.NotSame(model, .mobjEFM.LoadedModelData)
                     ' The new project shows two grid rows, against three for the opened project's
                     ' two regimes.
                     Assert.Equal(2, .fgTSGrid.Rows)

                     OpenProject()
                     model = .mobjEFM.LoadedModelData
                     ' Editing a field marks the project changed, so New asks about saving.
                     .txtInfo(1).Text = "A. Author"
                     AnswerMessageBox(DialogResult.Cancel)
                     .mnuFileNew_Click(Nothing, EventArgs.Empty)
                     ' Cancel leaves the same model object loaded, and the edit has already gone
                     ' into it.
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
                     ' The sender tells each handler which item was chosen: item 4 of the first
                     ' menu, item 2 of the second, and item 2 of the arrays menu.
                     .mnuPPff_Click(.mnuPPff(4), EventArgs.Empty)
                     .mnuPPfd_Click(.mnuPPfd(2), EventArgs.Empty)
                     .mnuArrays_Click(.mnuArrays(2), EventArgs.Empty)
                     Assert.Equal(QZData.enuPlotPosns.cunnane, .mobjEFM.LoadedModelData.PlottingPositionMethodFF)
                     Assert.Equal(QZData.enuPlotPosns.Gringorten, .mobjEFM.LoadedModelData.PlottingPositionMethodFD)
                     Assert.Equal(QZData.enuArraysFormat.AllDouble, .mobjEFM.LoadedModelData.ArraysFormat)
                     ' The check mark follows the chosen item, and the other items probed are
                     ' unchecked.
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
                     ' Saving puts the path at entry 1 with an "&1 " accelerator prefix.
                     .mnuFileSave_Click(Nothing, EventArgs.Empty)
                     Assert.Equal("&1 " & file, .mnuFileMRU(1).Text)
                     ' A second project in its own folder. Once saved, it takes entry 1 and pushes
                     ' the first project down to entry 2.
                     Dim other As String = OpenProject()
                     .mnuFileSave_Click(Nothing, EventArgs.Empty)
                     Assert.Equal({"&1 " & other, "&2 " & file}, {.mnuFileMRU(1).Text, .mnuFileMRU(2).Text})

                     ' Removes the first project so that opening it from the list fails.
                     System.IO.File.Delete(file)
                     ' Dismisses the message about the missing file.
                     AnswerMessageBox(DialogResult.OK)
                     .mnuFileMRU_Click(.mnuFileMRU(2), EventArgs.Empty)
                     Assert.True(.mnuFileMRU(1).Available)
                     ' Skip(1) leaves out item 0 of the menu array. No remaining visible entry may
                     ' still point at the deleted file.
                     Assert.False(.mnuFileMRU.Skip(1).Any(Function(item) item.Available AndAlso item.Text.EndsWith(file)))
                 End With
             End Sub)
    End Sub

    <Fact>
    Public Sub PrintWithoutAPrintingBrowserSaysWhyAndGoesOn()
        OnUi(Sub()
                 OpenProject()
                 With frmMain.DefInstance
                     ' Counts answered dialogs; one per command shows that each command explained
                     ' itself and went on.
                     Dim asked As Integer = 0
                     For Each print As Action In {Sub() .mnuFilePrint_Click(Nothing, EventArgs.Empty), Sub() .mnuFilePrintPreview_Click(Nothing, EventArgs.Empty)}
                         ' An answer fires only once, so it is armed again before each command.
                         Answer(Sub()
                                    asked += 1
                                    ' The last open form is the dialog just shown, and setting its
                                    ' DialogResult closes it.
                                    Application.OpenForms(Application.OpenForms.Count - 1).DialogResult = DialogResult.OK
                                End Sub)
                         print()
                     Next
                     Assert.Equal(2, asked)
                     ' The main window is still shown after both commands.
                     Assert.True(.Visible)
                 End With
             End Sub)
    End Sub

    <Fact>
    Public Sub ReportWritesTheProjectBesideItForItsStylesheet()
        OnUi(Sub()
                 Dim file As String = OpenProject()
                 ' The program copies its stylesheet from its folder beside the report.
                 BesideProgram(Path.Combine(TestsBuild, "report.xsl"))
                 ' The report is written into the project's folder.
                 frmMain.DefInstance.mnuFileReport_Click(Nothing, EventArgs.Empty)
                 Dim report As New XmlDocument
                 report.Load(Path.Combine(Path.GetDirectoryName(file), "efmreport.xml"))
                 ' The stylesheet link is relative, which is why the stylesheet must sit beside
                 ' the report, as checked next.
                 Assert.EndsWith("href=""report.xsl""", report.SelectSingleNode("processing-instruction('xml-stylesheet')").Value)
                 Assert.True(System.IO.File.Exists(Path.Combine(Path.GetDirectoryName(file), "report.xsl")))
                 Assert.Equal("Rolling River", report.SelectSingleNode("EFMModel/Info/Title").InnerText)
                 ' Relationships appear in the report in project order.
                 Assert.Equal({"Low flow", "High flow"}, report.SelectNodes("EFMModel/Criteria/Criterion/@name").Cast(Of XmlNode).Select(Function(n) n.Value))
             End Sub)
    End Sub

    <Fact>
    Public Sub ActivatePlotterWarnsWithoutArraysAndStartsThePlotterWithTheComputedProject()
        ' The program finds the plotter through an uninstall entry under the local machine key,
        ' whose display name and install location are set below. The test-specific key name keeps
        ' it apart from other entries.
        Const plotterKey As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\EFMEditorTests HEC-EFM Plotter"
        OnUi(Sub()
                 Dim file As String = OpenProject()
                 Dim folder As String = Path.GetDirectoryName(file)
                 With frmMain.DefInstance
                     Dim caption As String = ""
                     ' Captures the caption of the dialog the first activation shows, then closes
                     ' it.
                     Answer(Sub()
                                caption = Application.OpenForms(Application.OpenForms.Count - 1).Text
                                Application.OpenForms(Application.OpenForms.Count - 1).DialogResult = DialogResult.OK
                            End Sub)
                     ' No arrays have been computed yet, so activating the plotter only warns.
                     .mnuActivatePlotter_Click(Nothing, EventArgs.Empty)
                     Assert.Equal("Message", caption)

                     ' Daily flows of both regimes; "Low flow" writes its arrays (to arrays.dss in the third format)
                     For Each name As String In {"Existing", "Proposed"}
                         ' Each regime's record file gets ten daily values under a series header,
                         ' which is the input for the computation run below.
                         System.IO.File.WriteAllText(Path.Combine(folder, name & ".dss"), "SERIES /ROLLING//FLOW//1DAY//" & vbLf & "START 1931-10-01" & vbLf & "10 20 30 40 50 60 70 80 90 100" & vbLf)
                     Next
                     For n As Integer = 1 To 2
                         ' Column 9 of both regime rows gets the same date text.
                         .fgTSGrid.Cell(n, 9).Text = "10/10/1931"
                     Next
                     .cbSeasonWanted.Checked = False
                     .cbStatisticalQueryWanted(1).CheckState = CheckState.Checked
                     .txtDuration.Text = "3"
                     .cbOptions(0).CheckState = CheckState.Checked
                     .mnuArrays_Click(.mnuArrays(2), EventArgs.Empty)
                     ' Refresh runs the computation, and the Results menu becomes enabled when it
                     ' finishes. The test pumps messages for up to the default 60 seconds.
                     .mnuEditRefresh_Click(Nothing, EventArgs.Empty)
                     Assert.True(PumpUntil(Function() .mnuFileResults.Enabled))

                     Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(plotterKey)
                     key.SetValue("DisplayName", "HEC-EFM Plotter")
                     ' The install location is the plotter's build folder under stubs, ending in a
                     ' slash.
                     key.SetValue("InstallLocation", StubBuild("EFMPlotter"))
                     key.Close()
                     ' The key is deleted in Finally so it does not outlive the test, even if
                     ' activation throws.
                     Try
                         .mnuActivatePlotter_Click(Nothing, EventArgs.Empty)
                     Finally
                         Microsoft.Win32.Registry.LocalMachine.DeleteSubKey(plotterKey)
                     End Try
                 End With
                 Dim plotters As List(Of Process) = Nothing
                 ' Waits up to 10 seconds for a process whose command line names both the plotter
                 ' executable and this project's file, which shows the project was handed to it.
                 Assert.True(PumpUntil(Function()
                                           plotters = ProcessesWith("HEC-EFMPlotter.exe", file)
                                           Return plotters.Count > 0
                                       End Function, 10))
                 ' The started plotters are ended so they do not outlive the test.
                 plotters.ForEach(Sub(p) p.Kill())
             End Sub)
    End Sub

    <Fact>
    Public Sub InstallDemoWritesAProjectThatOpensWithItsRegimesAndRelationships()
        OnUi(Sub()
                 ' The program runs "Rolling River.exe" from its own folder; the demo writes to the Documents folder (HOME).
                 Dim program As String = BesideProgram(Directory.GetFiles(StubBuild("RollingRiver")))
                 ' HOME is saved so Finally can restore it whatever the install does.
                 Dim home As String = Environment.GetEnvironmentVariable("HOME")
                 Dim documents As String = NewFolder()
                 Environment.SetEnvironmentVariable("HOME", documents)
                 Try
                     ' Dismisses the message the install command shows.
                     AnswerMessageBox(DialogResult.OK)
                     frmMain.DefInstance.mnuHelpInstallDemo_Click(Nothing, EventArgs.Empty)
                 Finally
                     Environment.SetEnvironmentVariable("HOME", home)
                 End Try
                 ' Where the demo is expected inside the swapped documents folder.
                 Dim file As String = Path.Combine(documents, "Rolling River", "Rolling River.efm")
                 Dim demo As ModelData = Nothing
                 ' The installer runs on its own, so the file is polled for up to 30 seconds. A
                 ' missing or half-written file makes ReadFrom throw and the poll goes on, each
                 ' try with a fresh model.
                 Dim opened As Boolean = PumpUntil(Function()
                                                       Try
                                                           demo = New ModelData
                                                           demo.ReadFrom(file)
                                                           Return True
                                                       Catch ex As Exception
                                                           Return False
                                                       End Try
                                                   End Function, 30)
                 ' The installer waits on its closing message.
                 ProcessesWith(program, "Rolling River.exe").ForEach(Sub(p) p.Kill())
                 ' Asserted only after the installer is killed, so a failure does not leave it
                 ' running.
                 Assert.True(opened)
                 With frmMain.DefInstance
                     .SetModelData(demo, file)
                     Assert.Equal({"Unregulated", "With reservoir"}, {.fgTSGrid.Cell(1, 3).Text, .fgTSGrid.Cell(2, 3).Text})
                     Assert.Equal({"Spring spawning flows", "Summer bank stability"}, .cmbCriterionSelector.Items.Cast(Of Object).Select(Function(item) item.ToString))
                 End With
             End Sub)
    End Sub

    <Fact>
    Public Sub ExitWithChangesAsksToSaveCancelStaysAndNoClosesWithoutWriting()
        OnUi(Sub()
                 Dim file As String = OpenProject()
                 ' A snapshot of the file text, used to prove at the end that nothing was written.
                 Dim saved As String = System.IO.File.ReadAllText(file)
                 Dim main As frmMain = frmMain.DefInstance
                 main.txtInfo(1).Text = "A. Author"
                 ' Cancel on the save question keeps the window open and the edit in the model.
                 AnswerMessageBox(DialogResult.Cancel)
                 main.mnuExit_Click(Nothing, EventArgs.Empty)
                 Assert.True(main.Visible)
                 Assert.Equal("A. Author", main.mobjEFM.LoadedModelData.Info(1))
                 ' No closes without saving: the form is disposed and the file text is unchanged.
                 AnswerMessageBox(DialogResult.No)
                 main.mnuExit_Click(Nothing, EventArgs.Empty)
                 Assert.True(main.IsDisposed)
                 Assert.Equal(saved, System.IO.File.ReadAllText(file))
             End Sub)
    End Sub

End Class
