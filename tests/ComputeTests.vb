Imports EFMEngine

''' <summary>The compute (Edit > Refresh): efmoutput.xml, and the rules Criterion.Evaluate follows.</summary>
Public Class ComputeTests

    ' A DSS stand-in file: daily flows of 1 to 10 July 2001 of two regimes with their rating curve
    ' (20 ft per 1000 cfs), of a regime that varies, and of one around 1 October (start of a water year).
    Private Const RiverDss As String = _
        "SERIES /RIVER/EXISTING/FLOW//1DAY/OBS/" & vbLf & "START 2001-07-01" & vbLf & "UNITS CFS" & vbLf & "10 20 30 40 50 60 70 80 90 100" & vbLf & _
        "SERIES /RIVER/PROPOSED/FLOW//1DAY/OBS/" & vbLf & "START 2001-07-01" & vbLf & "UNITS CFS" & vbLf & "20 40 60 80 100 120 140 160 180 200" & vbLf & _
        "SERIES /RIVER/VARIED/FLOW//1DAY/OBS/" & vbLf & "START 2001-07-01" & vbLf & "UNITS CFS" & vbLf & "50 10 90 20 80 30 70 40 60 100" & vbLf & _
        "SERIES /RIVER/FALL/FLOW//1DAY/OBS/" & vbLf & "START 2001-09-26" & vbLf & "UNITS CFS" & vbLf & "1 2 3 4 5 6 7 8 9 10" & vbLf & _
        "PAIRED /RIVER/RATING/FLOW-STAGE///OBS/" & vbLf & "C1UNIT CFS" & vbLf & "C2UNIT FEET" & vbLf & "0 0" & vbLf & "1000 20" & vbLf

    ' A project in a new folder holding RiverDss, with the regimes named (B part of the flow record).
    Friend Shared Function NewModel(ByVal efm As EFMEditorLib.EFM, ByVal ParamArray regimes() As String) As ModelData
        ' Each project gets a new folder of its own, so the river.dss written next and the
        ' efmoutput.xml a compute writes there belong to this test alone.
        Dim folder As String = NewFolder()
        File.WriteAllText(Path.Combine(folder, "river.dss"), RiverDss)
        efm.createProject(Path.Combine(folder, "river.efm"))
        Dim model As ModelData = efm.LoadedModelData
        model.WorkingFolder = folder
        For Each name As String In regimes
            ' The regime takes the record one past the current count, so regimes are added after
            ' the project's existing records, in the order they are passed.
            Dim n As Integer = model.TimeSeriesRecordFileCount + 1
            model.TimeSeriesIdentifier(n) = name
            model.TimeSeriesRecordFile(n) = "river.dss"
            model.TimeSeriesID(n) = model.GetNextTSID()
            With model.QZData(n).DSSInfo
                ' The flow path is built from the regime name in upper case, so "Existing" reads
                ' /RIVER/EXISTING/FLOW//1DAY/OBS/ from RiverDss. The stage parts point at the
                ' shared rating pair, which turns flow into stage at 0.02 ft per cfs.
                .SetAttribute("ApartFlow", "RIVER")
                .SetAttribute("BpartFlow", name.ToUpper)
                .SetAttribute("CpartFlow", "FLOW")
                .SetAttribute("FpartFlow", "OBS")
                .SetAttribute("ApartStage", "RIVER")
                .SetAttribute("BpartStage", "RATING")
                .SetAttribute("CpartStage", "FLOW-STAGE")
                .SetAttribute("FpartStage", "OBS")
                .SetAttribute("RatingCurve", "true")
                ' The FALL series holds 10 days from 26 September, so its window ends on 5
                ' October. Every other series covers 1 to 10 July.
                .SetAttribute("starting", If(name = "Fall", "2001-09-26", "2001-07-01"))
                .SetAttribute("ending", If(name = "Fall", "2001-10-05", "2001-07-10"))
            End With
        Next
        ' Record 1, the first regime named, is the reference the other regimes are measured
        ' against, as Existing is for Proposed in the last test.
        model.ReferenceTimeSeriesRecord = 1
        Return model
    End Function

    Friend Shared Function AddRelationship(ByVal model As ModelData, ByVal name As String) As Criterion
        ' Initialize runs before the ID and name are set, so it cannot overwrite them. The name is
        ' what the diagnostics and efmoutput.xml use to report the relationship.
        Dim crit As Criterion = model.AddNewCriterion()
        crit.Initialize()
        crit.ID = model.GetNextCritID()
        crit.CriterionName = name
        Return crit
    End Function

    ' Reads regime n and evaluates the relationship on it in the order frmCanceller does.
    Private Function Evaluate(ByVal model As ModelData, ByVal crit As Criterion, ByVal n As Integer) As QZ
        Dim qz As QZData = model.QZData(n)
        ' The model-wide missing-data, unit and missing-check settings are copied onto the regime
        ' before Populate reads its record.
        qz.MissingDataIdentifiers = model.MissingDataIdentifiers
        qz.UseSI = model.UseSI
        qz.CheckMissing = model.CheckMissing
        qz.Populate(model.WorkingFolder, "")
        ' The rating curve comes after Populate because it turns the flows just read into stage.
        ' The Z of a result comes from it.
        qz.ComputeRatingCurve(model.WorkingFolder, "")
        qz.SetPlotPostionOptions(model.PlottingPositionMethodFF, model.PlottingPositionMethodFD)
        ' Plotting positions are taken from the model here, so a test sets
        ' PlottingPositionMethodFF or FD on the model before calling this.
        qz.SetPPGenConst()
        Return crit.Evaluate(qz, "")
    End Function

    <Fact>
    Public Sub FlowFrequencyRanksOneValuePerWaterYear()
        Dim efm As New EFMEditorLib.EFM
        Dim model As ModelData = NewModel(efm, "Annual")
        ' Water years 2001 to 2004 at 10 cfs with one peak each: 100, 400, 200, 300.
        Dim values(QZData.GetDays(#9/30/2004#) - QZData.GetDays(#10/1/2000#)) As String
        ' The array's upper bound is the day difference, so it holds one entry per day from 1
        ' October 2000 to 30 September 2004, both ends included.
        For i As Integer = 0 To values.Length - 1
            values(i) = "10"
        Next
        Dim peaks() As Integer = {100, 400, 200, 300}
        For k As Integer = 0 To 3
            ' 15 January of 2001 to 2004 falls in water years 2001 to 2004, since each water year
            ' starts the October before.
            values(QZData.GetDays(New Date(2001 + k, 1, 15)) - QZData.GetDays(#10/1/2000#)) = CStr(peaks(k))
        Next
        File.AppendAllText(Path.Combine(model.WorkingFolder, "river.dss"), "SERIES /RIVER/ANNUAL/FLOW//1DAY/OBS/" & vbLf & "START 2000-10-01" & vbLf & String.Join(" ", values) & vbLf)
        ' The window is widened from NewModel's July days to the four water years of the appended
        ' series.
        model.QZData(1).DSSInfo.SetAttribute("starting", "2000-10-01")
        model.QZData(1).DSSInfo.SetAttribute("ending", "2004-09-30")
        model.PlottingPositionMethodFF = QZData.enuPlotPosns.Gringorten
        Dim crit As Criterion = AddRelationship(model, "Peak")
        ' With DurationValueStatistic 2, each water year gives its peak, as the expected 332.4,
        ' built only from peaks, shows.
        crit.DurationValueStatistic = 2
        crit.TimeSeriesSpec.mblnExceedance = True
        ' AnalysisType 0 ranks one value per water year. FlowDurationRanksEveryDay uses 1 to rank
        ' every day.
        crit.TimeSeriesSpec.AnalysisType = 0
        crit.TimeSeriesSpec.ExceedancePct = 30

        Dim result As QZ = Evaluate(model, crit, 1)

        ' Gringorten (i - 0.44) / (4 + 0.12): 400 at 13.59 %, 300 at 37.86 %; 30 % lies between:
        ' 400 - 100 * (30 * 4.12 - 56) / 100 = 332.4 (Weibull would give 350).
        Assert.Equal(332.4, result.Q, 2)
        ' Freq is the requested 30 %, not the plotting position of either ranked peak.
        Assert.Equal(30.0, result.Freq, 3)
        ' 2004 is the water year of the 300 peak, the lower of the two values that bracket 30 %.
        Assert.Equal(2004, result.WY)
    End Sub

    <Fact>
    Public Sub FlowDurationRanksEveryDay()
        Dim efm As New EFMEditorLib.EFM
        Dim model As ModelData = NewModel(efm, "Existing")
        ' Only the flow-duration method (FD) is set. The frequency method FF keeps its value.
        model.PlottingPositionMethodFD = QZData.enuPlotPosns.BetaDistributionKimball
        Dim crit As Criterion = AddRelationship(model, "Duration 25")
        crit.TimeSeriesSpec.mblnExceedance = True
        crit.TimeSeriesSpec.AnalysisType = 1
        ' With exceedance, ranks count down from the largest flow: rank 1 is 100 cfs, rank 2 is 90
        ' and rank 3 is 80.
        crit.TimeSeriesSpec.ExceedancePct = 25

        Dim result As QZ = Evaluate(model, crit, 1)

        ' 10 days, Kimball (i - 0.375) / 10.25: 25 % is rank 2.9375, between 90 and 80 -> 80.625 cfs.
        Assert.Equal(80.625, result.Q, 3)
        ' Z is the stage of 80.625 cfs on the rating of 20 ft per 1000 cfs: 80.625 * 0.02 = 1.6125
        ' ft.
        Assert.Equal(1.6125, result.Z, 3)
    End Sub

    <Fact>
    Public Sub SeasonPassingOctoberBelongsToItsStartingWaterYear()
        Dim efm As New EFMEditorLib.EFM
        Dim model As ModelData = NewModel(efm, "Fall")
        Dim crit As Criterion = AddRelationship(model, "Fall mean")
        crit.SeasonalLimitWanted = True
        ' The season runs across 1 October, the day water year 2002 begins.
        crit.SeasonLimit(1) = "09/29"
        crit.SeasonLimit(2) = "10/02"
        crit.TimeSeriesSpec.SpecType = TimeSeriesSpec.enuTsSpecType.IndividualWaterYear
        ' WaterYear 2001 picks the season that starts on 29 September 2001, although its last two
        ' days fall in water year 2002.
        crit.TimeSeriesSpec.WaterYear = 2001

        Dim result As QZ = Evaluate(model, crit, 1)

        ' 29 September to 2 October 2001: (4 + 5 + 6 + 7) / 4.
        Assert.Equal(5.5, result.Q, 3)
        ' The result keeps the water year the season starts in, not that of its last days.
        Assert.Equal(2001, result.WY)
    End Sub

    <Fact>
    Public Sub DurationStatisticOfEachWindowThenTheChosenOne()
        Dim efm As New EFMEditorLib.EFM
        Dim model As ModelData = NewModel(efm, "Varied")
        Dim crit As Criterion = AddRelationship(model, "Lowest 3-day maximum")
        crit.StatisticalQueryWanted(1) = True
        ' Over 10 days, 3-day windows give 8 windows, starting on days 1 to 8.
        crit.Duration = 3
        ' As the expected 70 shows, DurationStatistic 2 takes the maximum inside each window and
        ' DurationValueStatistic 0 takes the minimum across the windows.
        crit.DurationStatistic = 2
        crit.DurationValueStatistic = 0

        ' 3-day maximums of 50 10 90 20 80 30 70 40 60 100: 90 90 90 80 80 70 70 100; the minimum is 70.
        Assert.Equal(70.0, Evaluate(model, crit, 1).Q, 3)
    End Sub

    <Fact>
    Public Sub RegimeWithoutDataInTheSeasonRaisesItsDiagnostic()
        Dim efm As New EFMEditorLib.EFM
        Dim model As ModelData = NewModel(efm, "Existing")
        Dim crit As Criterion = AddRelationship(model, "August")
        crit.SeasonalLimitWanted = True
        crit.SeasonLimit(1) = "08/01"
        ' Existing has data only from 1 to 10 July, so an August season leaves it no values.
        crit.SeasonLimit(2) = "08/31"

        ' ThrowsAny accepts any exception type, so only the message is checked.
        Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Function() Evaluate(model, crit, 1))

        ' The message names the regime by its identifier and the relationship by its
        ' CriterionName.
        Assert.Contains("""Existing"" has no data for relationship ""August""", ex.Message)
        Assert.Contains("season 08/01 to 08/31", ex.Message)
    End Sub

    <Fact>
    Public Sub EcoHealthDeltaFollowsTheHypothesis()
        Dim efm As New EFMEditorLib.EFM
        Dim model As ModelData = NewModel(efm, "Existing")
        Dim crit As Criterion = AddRelationship(model, "Hypothesis")
        Dim pct As Single
        Dim expected() As Criterion.enuEcoHealthDelta = {Criterion.enuEcoHealthDelta.hdrPositive, Criterion.enuEcoHealthDelta.hdrNegative, Criterion.enuEcoHealthDelta.hdrNegative}
        ' A curve that rates 100 cfs best: 120 cfs rates 8 against 10.
        For Each point As Integer() In {New Integer() {0, 0}, New Integer() {100, 10}, New Integer() {200, 0}}
            ' Each point is an item element appended to the HypoCurve node, with the flow in
            ' flowfreq and the rating in value.
            With CType(crit.HypoCurve.AppendChild(crit.HypoCurve.OwnerDocument.CreateElement("item")), XmlElement)
                .SetAttribute("flowfreq", CStr(point(0)))
                .SetAttribute("value", CStr(point(1)))
            End With
        Next

        ' 120 against a reference of 100 under "increased flow will help / hurt / as the curve rates it".
        For hypothesis As Integer = 0 To 2
            ' Under hypothesis 2, 120 cfs rates 10 - 10 * 20 / 100 = 8. That is below the
            ' reference's rating of 10, so the delta is negative.
            crit.HypoTrackValue = hypothesis
            Assert.Equal(expected(hypothesis), crit.EcoHealthResult(120, 100, model.QZData(1), pct, False))
            ' pct is the change against the reference under every hypothesis: (120 - 100) / 100 =
            ' 20 %.
            Assert.Equal(20.0, pct, 3)
        Next
    End Sub

    <Fact>
    Public Sub DurationRelationshipCountsToItsIndexAndLendsItsWaterYear()
        Dim efm As New EFMEditorLib.EFM
        Dim model As ModelData = NewModel(efm, "Existing", "Proposed")
        ' Judged by a hypothesis curve without points, Proposed is no change (deltafactor 0): this
        ' relationship alone is left out of index A
        Dim unrated As Criterion = AddRelationship(model, "Unrated")
        unrated.SeasonalLimitWanted = True
        unrated.SeasonLimit(1) = "07/01"
        unrated.SeasonLimit(2) = "07/10"
        unrated.Options(1) = True
        unrated.Options(2) = True
        ' With no curve points, hypothesis 2 has nothing to rate either regime by, so Proposed
        ' counts as no change.
        unrated.HypoTrackValue = 2
        unrated.IndexesSelected = "A"
        ' The median is the second relationship added, and Same year refers to it by number.
        Dim median As Criterion = AddRelationship(model, "July median")
        median.SeasonalLimitWanted = True
        median.SeasonLimit(1) = "07/01"
        median.SeasonLimit(2) = "07/10"
        median.TimeSeriesSpec.mblnExceedance = True
        median.TimeSeriesSpec.AnalysisType = 1
        median.TimeSeriesSpec.ExceedancePct = 50
        median.Options(1) = True
        median.Options(2) = True
        ' A confidence of 5 out of 5 leaves the delta percent at full weight in index A.
        median.Confidence = 5
        median.IndexesSelected = "A"
        Dim sameYear As Criterion = AddRelationship(model, "Same year")
        sameYear.SeasonalLimitWanted = True
        sameYear.SeasonLimit(1) = "07/01"
        sameYear.SeasonLimit(2) = "07/10"
        sameYear.TimeSeriesSpec.SpecType = TimeSeriesSpec.enuTsSpecType.UseQofAnotherCriterion
        ' Number 2 is "July median", so Same year works in the water year of the median's result
        ' for Existing.
        sameYear.TimeSeriesSpec.PriorCriterionNumber = 2
        Dim done As Boolean
        OnUi(Sub()
                 ' The handler is attached before Compute starts, so the completion cannot be
                 ' missed. The assertion fails if PumpUntil returns False.
                 AddHandler efm.ComputeComplete, Sub() done = True
                 efm.Compute(True)
                 Assert.True(PumpUntil(Function() done))
             End Sub)

        Dim results As New XmlDocument
        ' Compute writes its results to efmoutput.xml in the project's working folder, and both
        ' checks read that file.
        results.Load(Path.Combine(model.WorkingFolder, "efmoutput.xml"))
        ' Proposed doubles every flow: deltapercent 100 * confidence 5/5 * deltafactor 1.
        Assert.Equal(100.0, Val(results.SelectSingleNode("output/finalresults/datasetinfo/dataset[@name='Proposed']/item[@index='A']/@value").Value), 3)
        ' Mean of 10..100 cfs in the water year of the median's result.
        Assert.Equal(55.0, Val(results.SelectSingleNode("output/finalresults/TSrelationship[@name='Same year']/dataset[@name='Existing']/result/@Q").Value), 3)
    End Sub

End Class
