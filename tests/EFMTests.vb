Imports EFMEngine

''' <summary>The calls outside programs make through IEFM (EFMEditorLib.EFM).</summary>
Public Class EFMTests

    <Fact>
    Public Sub EditorOpensOnTheAskedTabAndClosesOnRequest()
        Dim file As String = Path.Combine(NewFolder(), "river.efm")
        Dim efm As New EFMEditorLib.EFM
        efm.createProject(file)
        efm.SaveProject()
        efm.openProject(file)
        Assert.Equal("river", efm.GetProjectName)
        OnUi(Sub()
                 efm.editAlternative()
                 Dim editor As EFMEditor.frmMain = Application.OpenForms.OfType(Of EFMEditor.frmMain).Last()
                 Assert.True(editor.Visible)
                 Assert.Equal(1, editor.SSTab1.SelectedIndex)
                 efm.closeApplication()
                 Assert.True(PumpUntil(Function() editor.IsDisposed, 10))
             End Sub)
    End Sub

    ''' <summary>An outside program's compute through IEFM: it opens the saved project and computes it hidden.</summary>
    <Fact>
    Public Sub ComputeOfAnOpenedProjectWritesEachRegimesResult()
        Dim efm As New EFMEditorLib.EFM
        Dim model As ModelData = ComputeTests.NewModel(efm, "Existing", "Proposed")
        ' frmCanceller evaluates only relationships with a season, a duration or a rate of change.
        Dim mean As Criterion = ComputeTests.AddRelationship(model, "Mean flow")
        mean.SeasonalLimitWanted = True
        mean.SeasonLimit(1) = "07/01"
        mean.SeasonLimit(2) = "07/10"
        mean.DurationValueStatistic = 4
        mean.Options(1) = True
        mean.Options(2) = True
        mean.HypoTrackValue = 0
        mean.Confidence = 5
        mean.IndexesSelected = "A"
        Dim low As Criterion = ComputeTests.AddRelationship(model, "Low 3-day")
        low.StatisticalQueryWanted(1) = True
        low.Duration = 3
        low.DurationStatistic = 4
        low.DurationValueStatistic = 0
        low.Options(1) = True
        low.HypoTrackValue = 1
        efm.SaveProject()
        Dim done As Boolean
        OnUi(Sub()
                 AddHandler efm.ComputeComplete, Sub() done = True
                 efm.Compute_WATPlan_Historical(model.WorkingFolder, "river.efm", False, True)
                 Assert.True(PumpUntil(Function() done))
             End Sub)

        Dim output As New XmlDocument
        output.Load(Path.Combine(model.WorkingFolder, "efmoutput.xml"))
        Dim results As XmlNode = output.SelectSingleNode("output/finalresults")
        Dim proposed As XmlElement = results.SelectSingleNode("TSrelationship[@name='Mean flow']/dataset[@name='Proposed']")
        ' Mean of 20..200 cfs = 110; on the rating curve 110 * 20 / 1000 = 2.2 ft. The reference has 55 cfs.
        Assert.Equal(110.0, Val(proposed.SelectSingleNode("result/@Q").Value), 3)
        Assert.Equal(2.2, Val(proposed.SelectSingleNode("result/@Z").Value), 3)
        Assert.Equal(55.0, Val(results.SelectSingleNode("TSrelationship[@name='Mean flow']/dataset[@name='Existing']/result/@Q").Value), 3)
        ' More flow improves: +1, 100 % more than the reference.
        Assert.Equal("Pos", proposed.GetAttribute("hypothesis"))
        Assert.Equal("100", proposed.GetAttribute("deltapercent"))
        ' Lowest 3-day mean of the reference: (10 + 20 + 30) / 3 = 20 cfs, 0.4 ft; Proposed's 40 cfs degrades.
        Assert.Equal(20.0, Val(results.SelectSingleNode("TSrelationship[@name='Low 3-day']/dataset[@name='Existing']/result/@Q").Value), 3)
        Assert.Equal(0.4, Val(results.SelectSingleNode("TSrelationship[@name='Low 3-day']/dataset[@name='Existing']/result/@Z").Value), 3)
        Assert.Equal("Neg", CType(results.SelectSingleNode("TSrelationship[@name='Low 3-day']/dataset[@name='Proposed']"), XmlElement).GetAttribute("hypothesis"))
        ' Index A of Proposed: deltapercent 100 * confidence 5/5 * deltafactor 1.
        Assert.Equal(100.0, Val(results.SelectSingleNode("datasetinfo/dataset[@name='Proposed']/item[@index='A']/@value").Value), 3)
        Assert.True(File.Exists(Path.Combine(model.WorkingFolder, "efmdatasummary.xml")))
    End Sub

End Class
