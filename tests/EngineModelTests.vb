Imports EFMEngine

''' <summary>The project model (EFMEngine.ModelData and its parts) and its .efm file.</summary>
Public Class EngineModelTests

    ''' <summary>A project built as the editor builds it survives SaveProject and openProject.</summary>
    <Fact>
    Public Sub SavedProjectReopensUnchanged()
        ' Values are set across many parts of the model: info, units, missing data, regimes with
        ' DSS attributes, a tag, a confidence item, a relationship, its copy and a combination.
        ' The round trip through the file therefore covers each of them.
        Dim file As String = Path.Combine(NewFolder(), "river.efm")
        Dim efm As New EFMEditorLib.EFM
        efm.createProject(file)
        Dim model As ModelData = efm.LoadedModelData
        model.Info(0) = "Rolling River"
        model.Info(3) = "Reach 2"
        model.UseSI = True
        model.CheckMissing = True
        model.PlottingPositionMethodFF = QZData.enuPlotPosns.cunnane
        model.ArraysFormat = QZData.enuArraysFormat.AllDouble
        model.MissingDataIdentifiers.Add(-901.0, -901.0)
        model.MissingDataIdentifiers.Add(-99.5, -99.5)
        For Each name As String In {"Existing", "Proposed"}
            Dim n As Integer = model.TimeSeriesRecordFileCount + 1
            model.TimeSeriesIdentifier(n) = name
            model.TimeSeriesRecordFile(n) = name & ".dss"
            model.TimeSeriesID(n) = model.GetNextTSID()
            model.QZData(n).DSSInfo.SetAttribute("CpartStage", "FLOW-STAGE")
            model.QZData(n).DSSInfo.SetAttribute("RatingCurve", "true")
        Next
        ' The second regime is made inactive and the first becomes the reference. Both settings
        ' are checked again after reopening.
        model.TimeSeriesRecordActive(2) = False
        model.ReferenceTimeSeriesRecord = 1
        ' The tag takes its ID from GetNextProjectTagID, and after the tag is stored
        ' UpdateNextProjectTagID is given that ID plus one.
        Dim tag As New ProjectTag With {.ID = model.GetNextProjectTagID, .Name = "riparian"}
        Dim tags As New Specialized.OrderedDictionary
        tags.Add("k", tag)
        model.ProjectTags = tags
        model.UpdateNextProjectTagID(tag.ID + 1)
        ' The new element is created by ConfTrackDesc's own owner document, because an XmlNode
        ' created by a different XmlDocument cannot be appended to it.
        CType(model.ConfTrackDesc.AppendChild(model.ConfTrackDesc.OwnerDocument.CreateElement("item")), XmlElement).SetAttribute("description", "cottonwood")
        Dim crit As Criterion = model.AddNewCriterion()
        crit.Initialize()
        crit.ID = model.GetNextCritID()
        crit.CriterionName = "Low flow"
        crit.SeasonalLimitWanted = True
        crit.SeasonLimit(1) = "08/15"
        crit.StatisticalQueryWanted(1) = True
        crit.Duration = 21
        crit.DurationStatistic = 4
        crit.TimeSeriesSpec.mblnExceedance = True
        crit.TimeSeriesSpec.ExceedancePct = 33.33
        crit.TimeSeriesSpec.SpecType = TimeSeriesSpec.enuTsSpecType.WaterYearRange
        crit.TimeSeriesSpec.WaterYearFrom = 1932
        crit.Options(1) = True
        crit.HypoTrackValue = 1
        crit.Confidence = 3
        crit.IndexesSelected = "A C"
        crit.GeoQueryTags.Add(New GeoQueryTag With {.ID = tag.ID, .Name = tag.Name, .TagDescription = "bank"})
        CType(crit.HypoCurve.AppendChild(crit.HypoCurve.OwnerDocument.CreateElement("item")), XmlElement).SetAttribute("flowfreq", "12.5")
        ' A clone is added, not crit itself, and the clone is then renamed and given its own ID.
        ' After reopening, the copy still holds the original's tag description "bank".
        Dim iCrit As Integer = model.AddCriterion(crit.Clone())
        model.CriterionByIndex(iCrit).CriterionName = "Low flow - Copy"
        model.CriterionByIndex(iCrit).ID = model.GetNextCritID()
        ' The combination draws its ID from GetNextCritID, the same counter the relationships use.
        Dim combo As ProjComboRel = model.AddNewComboRel()
        combo.ID = model.GetNextCritID()
        combo.Name = "Both"
        combo.PrimaryLayer = "Low flow"
        combo.Action(0) = "and"
        combo.ConnectedLayer(0) = "Low flow - Copy"
        combo.ConnectedLayerCount = 1
        efm.SaveProject()

        Dim reopened As New EFMEditorLib.EFM
        reopened.openProject(file)
        Dim again As ModelData = reopened.LoadedModelData
        ' The whole model documents are compared first, and the individual checks that follow pin
        ' down particular values.
        Assert.Equal(model.MakeCurrentModelDoc(), again.MakeCurrentModelDoc())
        Assert.Equal(Path.GetDirectoryName(file), again.WorkingFolder)
        Assert.Equal("Reach 2", again.Info(3))
        Assert.Equal(QZData.enuPlotPosns.cunnane, again.PlottingPositionMethodFF)
        ' Missing-data keys come back in the order they were added: -901 first, then -99.5.
        Assert.Equal(New Object() {-901.0, -99.5}, again.MissingDataIdentifiers.Keys.Cast(Of Object).ToArray)
        Assert.Equal(1, again.ReferenceTimeSeriesRecord)
        Assert.False(again.TimeSeriesRecordActive(2))
        Assert.Equal("FLOW-STAGE", again.QZData(2).DSSInfo.GetAttribute("CpartStage"))
        Assert.Equal(33.33F, again.CriterionByIndex(1).TimeSeriesSpec.ExceedancePct)
        Assert.Equal("bank", again.Criterion("Low flow - Copy").GeoQueryTags.Item(1).TagDescription)
        Assert.Equal("Low flow - Copy", again.ComboRel("Both").ConnectedLayer(0))
        Assert.Equal("riparian", again.ProjectTagsClone(0).Name)
    End Sub

    <Fact>
    Public Sub ReadingAMissingOrMalformedFileRaises()
        Dim folder As String = NewFolder()
        Dim notXml As String = Path.Combine(folder, "a.efm")
        Dim otherXml As String = Path.Combine(folder, "b.efm")
        File.WriteAllText(notXml, "<EFMModel><Info>")
        File.WriteAllText(otherXml, "<html/>")
        ' A file that does not exist raises FileNotFoundException. Truncated XML raises
        ' InvalidDataException whose message names the file, and well-formed XML with a different
        ' root raises InvalidDataException too.
        Assert.Throws(Of FileNotFoundException)(Sub() Call New ModelData().ReadFrom(Path.Combine(folder, "none.efm")))
        Assert.Contains("a.efm", Assert.Throws(Of InvalidDataException)(Sub() Call New ModelData().ReadFrom(notXml)).Message)
        Assert.Throws(Of InvalidDataException)(Sub() Call New ModelData().ReadFrom(otherXml))
    End Sub

    <Fact>
    Public Sub SeasonLimitMustBeADayAsMonthSlashDay()
        Dim day As New MonthDay
        ' A one-digit month and day are padded, so "8/5" is formatted as "08/05".
        day.SetMonthDay("8/5")
        Assert.Equal("08/05", day.Formatted)
        ' Month 13, 30 February, no slash, a missing day and non-digits are each rejected with
        ' FormatException, using the same MonthDay object after a valid value.
        For Each bad As String In {"13/1", "2/30", "815", "8/", "a/b"}
            Assert.Throws(Of FormatException)(Sub() day.SetMonthDay(bad))
        Next
    End Sub

    ''' <summary>After a reorder and a delete, each entry's ItemData still leads to its own relationship.</summary>
    <Fact>
    Public Sub ComboBoxItemDataLeadsToTheListedRelationship()
        ' The model is built without a project file, and relationships are told apart only by
        ' name.
        Dim model As New ModelData
        For Each name As String In {"A", "B", "C"}
            model.AddNewCriterion().CriterionName = name
        Next
        Dim newOrder As New List(Of Criterion) From {model.Criterion("C"), model.Criterion("A"), model.Criterion("B")}
        ' Removing all three and adding them back in newOrder gives C, A, B. Removing A afterwards
        ' leaves C at index 1 and B at index 2.
        For Each crit As Criterion In newOrder
            model.RemoveCriterion(crit)
        Next
        For Each crit As Criterion In newOrder
            model.AddCriterion(crit)
        Next
        model.RemoveCriterion(model.Criterion("A"))
        Dim cbo As New ComboBox
        ' With C passed in, the combo lists only B. Its ItemData is the index that
        ' CriterionByIndex takes, and it must still lead to B after the indices have shifted.
        model.PopulateCombobox(cbo, model.Criterion("C"))
        Assert.Equal(1, cbo.Items.Count)
        Assert.Equal("B", model.CriterionByIndex(cbo.GetItemData(0)).CriterionName)
        ' Without an excluded relationship, both entries are listed in model order, C then B, and
        ' each ItemData must lead back to its own listed name.
        model.PopulateCombobox(cbo)
        For i As Integer = 0 To cbo.Items.Count - 1
            Assert.Equal(cbo.GetListItem(i), model.CriterionByIndex(cbo.GetItemData(i)).CriterionName)
        Next
        Assert.Equal({"C", "B"}, cbo.Items.Cast(Of String).ToArray)
    End Sub

End Class
