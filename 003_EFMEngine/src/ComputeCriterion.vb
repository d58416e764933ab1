''' <summary>
''' The compute part of a relationship: Evaluate finds its flow (Q), stage (Z), % exceedance (Freq)
''' and water year (WY) in a flow regime's data; EcoHealthResult and ComputeTSEcoValue judge a
''' regime against the reference under the relationship's hypothesis.
''' </summary>
Partial Public Class Criterion

    Private Const Missing As Single = -901

    ' A computed value and the day number it belongs to (a window's last day).
    Private Structure DayValue
        Public Day As Integer
        Public Value As Single
        Public Sub New(ByVal d As Integer, ByVal v As Single)
            Day = d
            Value = v
        End Sub
    End Structure

    Private mPriorWY As Integer = Missing
    Private mSummary As XmlElement

    ''' <summary>The water year of the prior relationship's result, for the next Evaluate only.</summary>
    Public WriteOnly Property PriorCritResultWaterYear() As Integer
        Set(ByVal value As Integer)
            mPriorWY = value
        End Set
    End Property

    ''' <summary>FQ (% exceedance by flow frequency), FD (by flow duration) or TS (time series).</summary>
    Public ReadOnly Property AnalysisCode() As String
        Get
            If Not (TimeSeriesSpec.mblnExceedance Or TimeSeriesSpec.mblnLookup) Then Return "TS"
            If TimeSeriesSpec.AnalysisType = 1 Then Return "FD"
            Return "FQ"
        End Get
    End Property

    ''' <summary>
    ''' The relationship's element of the output (TSrelationship, FQrelationship or
    ''' FDrelationship): name, id, description and Options (TrackConfidence, TrackHypotheses,
    ''' IndexesSelected, Confidence as a weight 0 to 1).
    ''' </summary>
    Public ReadOnly Property OutputShellXML() As XmlElement
        Get
            Dim doc As New XmlDocument
            Dim elt As XmlElement = doc.CreateElement(AnalysisCode & "relationship")
            Dim eltOptions As XmlElement
            elt.SetAttribute("name", CriterionName)
            elt.SetAttribute("id", CStr(ID))
            ' Empty texts are left out: saved with indentation they would read back as white space.
            If Description <> "" Then elt.AppendChild(doc.CreateElement("description")).InnerText = Description
            eltOptions = elt.AppendChild(doc.CreateElement("Options"))
            PutAtt(eltOptions, "TrackConfidence", Options(2))
            PutAtt(eltOptions, "TrackHypotheses", Options(1))
            eltOptions.AppendChild(doc.CreateElement("IndexesSelected"))
            If IndexesSelected <> "" Then eltOptions.LastChild.InnerText = IndexesSelected
            eltOptions.AppendChild(doc.CreateElement("Confidence")).InnerText = NumText(Confidence / 5)
            Return elt
        End Get
    End Property

    ''' <summary>
    ''' The duration statistics apply where the Relationships tab enables them: not with an
    ''' exceedance by flow duration or with a rate of change (SyncControls' rule).
    ''' </summary>
    Private Function DurationApplies() As Boolean
        Dim rate As Boolean = StatisticalQueryWanted(2)
        With TimeSeriesSpec
            If Not StatisticalQueryWanted(1) Or Duration < 1 Then Return False
            If .mblnExceedance And (.AnalysisType = 1 Or rate) Then Return False
            If (.SpecType = TimeSeriesSpec.enuTsSpecType.IndividualWaterYear Or .SpecType = TimeSeriesSpec.enuTsSpecType.UseQofAnotherCriterion) And rate Then Return False
        End With
        Return True
    End Function

    ''' <summary>The data summary of the last Evaluate (DataSet: the values used per water year).</summary>
    Public Function GetSummaryDataDump() As XmlElement
        Return mSummary
    End Function

    ''' <summary>
    ''' Evaluates the relationship on a flow regime: over the chosen water years, within the season,
    ''' the duration statistic of each window of the duration (or the daily values), then the chosen
    ''' value of those, or the % exceedance by flow frequency (one value per water year) or flow
    ''' duration, or the reverse lookup of a flow. Q is the flow found (the rate for a rate of
    ''' change of flow), Z its stage, Freq its % exceedance, WY its water year; -901 = no result.
    ''' Raises when the regime has no data for the query. Writes the arrays when they are open.
    ''' </summary>
    Public Function Evaluate(ByVal source As QZData, ByVal s As String) As QZ
        Dim spec As TimeSeriesSpec = TimeSeriesSpec
        Dim years As List(Of Integer)
        Dim analysed() As Single
        Dim rateQ() As Single = Nothing
        Dim rateZ() As Single = Nothing
        Dim inSeason() As Single
        Dim durations() As Single
        Dim byYear As New SortedList(Of Integer, List(Of DayValue))
        Dim pooled As New List(Of DayValue)
        Dim sample As List(Of DayValue)
        Dim found As DayValue
        Dim q, z As Single
        Dim freq As Single = Missing
        Dim lastDay As Integer

        Try
            If source.mFlow Is Nothing Then Throw New InvalidDataException(source.mNoDataMessage)
            analysed = source.mFlow
            If StatisticalQueryWanted(2) Then
                If RateParam = 0 And source.mStage Is Nothing Then Throw New InvalidDataException("Flow regime """ & source.TSIdentifier & """ has no stage for the rate of change of relationship """ & CriterionName & """.")
                rateQ = RateSeries(source.mFlow)
                If source.mStage IsNot Nothing Then rateZ = RateSeries(source.mStage)
                analysed = If(RateParam = 0, rateZ, rateQ)
            End If
            lastDay = source.mFirstDay + analysed.Length - 1
            years = WaterYears(source, lastDay)

            inSeason = NewSeries(analysed.Length)
            durations = NewSeries(analysed.Length)
            For Each wy As Integer In years
                Dim first, last As Integer
                Dim values As New List(Of DayValue)
                SeasonDays(wy, first, last)
                first = Math.Max(first, source.mFirstDay)
                last = Math.Min(last, lastDay)
                For d As Integer = first To last
                    inSeason(d - source.mFirstDay) = analysed(d - source.mFirstDay)
                    If DurationApplies() Then
                        If d - Duration + 1 >= first Then
                            Dim window As New List(Of Single)
                            For k As Integer = d - Duration + 1 To d
                                If analysed(k - source.mFirstDay) <> Missing Then window.Add(analysed(k - source.mFirstDay))
                            Next
                            If window.Count = Duration Then
                                durations(d - source.mFirstDay) = Stat(window, DurationStatistic, DurationUserPct(0))
                                values.Add(New DayValue(d, durations(d - source.mFirstDay)))
                            End If
                        End If
                    ElseIf analysed(d - source.mFirstDay) <> Missing Then
                        values.Add(New DayValue(d, analysed(d - source.mFirstDay)))
                    End If
                Next
                If values.Count > 0 Then
                    byYear.Add(wy, values)
                    pooled.AddRange(values)
                End If
            Next
            If pooled.Count = 0 Then
                Throw New InvalidDataException("Flow regime """ & source.TSIdentifier & """ has no data for relationship """ & CriterionName & """ in " & _
                    If(years.Count = 1, "water year " & years(0), "water years " & years(0) & " to " & years(years.Count - 1)) & _
                    If(SeasonalLimitWanted, ", season " & SeasonLimit(1) & " to " & SeasonLimit(2), "") & ".")
            End If

            If spec.mblnExceedance Or spec.mblnLookup Then
                Dim fd As Boolean = spec.AnalysisType = 1
                Dim a As Double = If(fd, source.mPPConstFD, source.mPPConstFF)
                If fd Then
                    sample = pooled
                Else
                    sample = New List(Of DayValue)
                    For Each values As List(Of DayValue) In byYear.Values
                        Dim v As Single = Stat(values.Select(Function(x) x.Value).ToList, DurationValueStatistic, DurationUserPct(1))
                        sample.Add(New DayValue(Nearest(values, v).Day, v))
                    Next
                End If
                sample = sample.OrderByDescending(Function(v) v.Value).ToList
                If spec.mblnLookup Then
                    q = spec.LookupFlow
                    freq = ExceedanceOf(sample, a, q)
                ElseIf spec.ExceedancePct = -50 Then
                    q = sample.Average(Function(v) v.Value)
                    freq = ExceedanceOf(sample, a, q)
                Else
                    q = ValueAt(sample, a, spec.ExceedancePct)
                    freq = spec.ExceedancePct
                End If
                DumpSample(source, sample, a, fd)
            Else
                q = Stat(pooled.Select(Function(v) v.Value).ToList, DurationValueStatistic, DurationUserPct(1))
                sample = pooled
            End If

            found = Nearest(sample, q)
            If q = Missing Then
                z = Missing
            ElseIf StatisticalQueryWanted(2) Then
                ' The rate of both parameters on the day found; the other parameter's rate there.
                If RateParam = 0 Then
                    z = q
                    q = rateQ(found.Day - source.mFirstDay)
                Else
                    z = If(rateZ Is Nothing, Missing, rateZ(found.Day - source.mFirstDay))
                End If
                If Not spec.mblnLookup Then freq = CSng(100 * pooled.Where(Function(v) v.Value >= RateOfChangeValue).Count / pooled.Count)
            Else
                z = source.StageOf(q)
            End If

            Evaluate = New QZ(q, z, freq, If(q = Missing, CInt(Missing), WaterYearOf(found.Day)))

            MakeSummary(source, byYear)
            If source.mDumpOpen Then
                Dim dump As XmlElement = source.XMLDump
                QZData.AppendSeries(dump, "flow", source.mFirstDay, source.mFlow, source.mFlowUnits)
                If source.mStage IsNot Nothing Then QZData.AppendSeries(dump, "stage", source.mFirstDay, source.mStage, source.mStageUnits)
                If StatisticalQueryWanted(2) Then QZData.AppendSeries(dump, "rate", source.mFirstDay, analysed, If(RateParam = 0, source.mStageUnits, source.mFlowUnits))
                If DurationApplies() Then QZData.AppendSeries(dump, "duration", source.mFirstDay, durations, "")
                QZData.AppendSeries(dump, "season", source.mFirstDay, inSeason, "")
                dump.AppendChild(dump.OwnerDocument.ImportNode(Evaluate.AsXML, True))
            End If
        Finally
            ' A prior relationship's water year serves one evaluation only.
            mPriorWY = Missing
        End Try
    End Function

    ''' <summary>
    ''' The water years of the query: the individual one, the range, the water year of the prior
    ''' relationship's result, or every water year of the record.
    ''' </summary>
    Private Function WaterYears(ByVal source As QZData, ByVal lastDay As Integer) As List(Of Integer)
        Dim years As New List(Of Integer)
        With TimeSeriesSpec
            Select Case .SpecType
                Case TimeSeriesSpec.enuTsSpecType.IndividualWaterYear
                    years.Add(.WaterYear)
                Case TimeSeriesSpec.enuTsSpecType.WaterYearRange
                    For wy As Integer = Math.Min(.WaterYearFrom, .WaterYearTo) To Math.Max(.WaterYearFrom, .WaterYearTo)
                        years.Add(wy)
                    Next
                Case TimeSeriesSpec.enuTsSpecType.UseQofAnotherCriterion
                    If mPriorWY = Missing Then Throw New InvalidDataException("Relationship """ & CriterionName & """ takes its water year from relationship #" & .PriorCriterionNumber & ", whose result for flow regime """ & source.TSIdentifier & """ is not available.")
                    years.Add(mPriorWY)
                Case Else
                    For wy As Integer = WaterYearOf(source.mFirstDay) To WaterYearOf(lastDay)
                        years.Add(wy)
                    Next
            End Select
        End With
        Return years
    End Function

    ''' <summary>The water year of a day number: 1 October to 30 September, named by the year it ends in.</summary>
    Private Shared Function WaterYearOf(ByVal day As Integer) As Integer
        Dim d As Date = QZData.GetDate(day)
        Return If(d.Month >= 10, d.Year + 1, d.Year)
    End Function

    ''' <summary>The first and last day numbers of the season in water year wy (the whole water year without a season).</summary>
    Private Sub SeasonDays(ByVal wy As Integer, ByRef first As Integer, ByRef last As Integer)
        Dim fromMD As New MonthDay
        Dim toMD As New MonthDay
        If Not SeasonalLimitWanted Then
            first = QZData.GetDays(New Date(wy - 1, 10, 1))
            last = QZData.GetDays(New Date(wy, 9, 30))
            Exit Sub
        End If
        fromMD.SetMonthDay(SeasonLimit(1))
        toMD.SetMonthDay(SeasonLimit(2))
        first = DayInWaterYear(wy, fromMD)
        last = DayInWaterYear(wy, toMD)
        ' A season that passes 30 September ends in the next water year.
        If last < first Then last = DayInWaterYear(wy + 1, toMD)
    End Sub

    Private Shared Function DayInWaterYear(ByVal wy As Integer, ByVal md As MonthDay) As Integer
        Dim year As Integer = If(md.Month >= 10, wy - 1, wy)
        Return QZData.GetDays(New Date(year, md.Month, Math.Min(md.Day, Date.DaysInMonth(year, md.Month))))
    End Function

    ''' <summary>The change of each day's value over the rate-of-change days: rising (increase), falling (decrease) or absolute.</summary>
    Private Function RateSeries(ByVal values() As Single) As Single()
        Dim rates() As Single = NewSeries(values.Length)
        For i As Integer = RateOfChangeDays To values.Length - 1
            If values(i) <> Missing And values(i - RateOfChangeDays) <> Missing Then
                Dim change As Single = values(i) - values(i - RateOfChangeDays)
                Select Case RateCalcType
                    Case 0 : rates(i) = change
                    Case 1 : rates(i) = -change
                    Case Else : rates(i) = Math.Abs(change)
                End Select
            End If
        Next
        Return rates
    End Function

    Private Shared Function NewSeries(ByVal count As Integer) As Single()
        Dim values(count - 1) As Single
        For i As Integer = 0 To count - 1
            values(i) = Missing
        Next
        Return values
    End Function

    ''' <summary>
    ''' A statistic of values: 0 minimum, 1 median, 2 maximum, 3 the value exceeded by userPct % of
    ''' them, 4 (and none chosen) the mean.
    ''' </summary>
    Private Shared Function Stat(ByVal values As List(Of Single), ByVal kind As Integer, ByVal userPct As Single) As Single
        Dim sorted As List(Of Single) = values.OrderBy(Function(v) v).ToList
        Select Case kind
            Case 0 : Return sorted(0)
            Case 1 : Return Percentile(sorted, 50)
            Case 2 : Return sorted(sorted.Count - 1)
            Case 3 : Return Percentile(sorted, 100 - userPct)
            Case Else : Return CSng(sorted.Average)
        End Select
    End Function

    ' The p-th percentile of ascending values, interpolated between neighbours.
    Private Shared Function Percentile(ByVal sorted As List(Of Single), ByVal p As Double) As Single
        Dim pos As Double = (sorted.Count - 1) * Math.Min(Math.Max(p, 0), 100) / 100
        Dim i As Integer = CInt(Math.Floor(pos))
        If i >= sorted.Count - 1 Then Return sorted(sorted.Count - 1)
        Return CSng(sorted(i) + (sorted(i + 1) - sorted(i)) * (pos - i))
    End Function

    ''' <summary>The plotting position (% exceedance) of rank i (1 = largest) among n: 100 (i - a) / (n + 1 - 2a).</summary>
    Private Shared Function PlotPosition(ByVal i As Integer, ByVal n As Integer, ByVal a As Double) As Double
        Return 100 * (i - a) / (n + 1 - 2 * a)
    End Function

    ''' <summary>The value at a % exceedance, interpolated between plotting positions; -901 outside them.</summary>
    Private Shared Function ValueAt(ByVal descending As List(Of DayValue), ByVal a As Double, ByVal pct As Double) As Single
        Dim n As Integer = descending.Count
        For i As Integer = 1 To n
            Dim p As Double = PlotPosition(i, n, a)
            If pct = p Then Return descending(i - 1).Value
            If i < n AndAlso pct > p AndAlso pct < PlotPosition(i + 1, n, a) Then
                Return CSng(descending(i - 1).Value + (descending(i).Value - descending(i - 1).Value) * (pct - p) / (PlotPosition(i + 1, n, a) - p))
            End If
        Next
        Return Missing
    End Function

    ''' <summary>The % exceedance of a value, interpolated between plotting positions; -901 outside the values.</summary>
    Private Shared Function ExceedanceOf(ByVal descending As List(Of DayValue), ByVal a As Double, ByVal value As Single) As Single
        Dim n As Integer = descending.Count
        For i As Integer = 1 To n
            If value = descending(i - 1).Value Then Return CSng(PlotPosition(i, n, a))
            If i < n AndAlso value < descending(i - 1).Value AndAlso value > descending(i).Value Then
                Return CSng(PlotPosition(i, n, a) + (PlotPosition(i + 1, n, a) - PlotPosition(i, n, a)) * (descending(i - 1).Value - value) / (descending(i - 1).Value - descending(i).Value))
            End If
        Next
        Return Missing
    End Function

    ' The first of values whose value is nearest to target.
    Private Shared Function Nearest(ByVal values As List(Of DayValue), ByVal target As Single) As DayValue
        Dim best As DayValue = values(0)
        For Each v As DayValue In values
            If Math.Abs(v.Value - target) < Math.Abs(best.Value - target) Then best = v
        Next
        Return best
    End Function

    ''' <summary>The ranked values with their plotting positions, into the open arrays.</summary>
    Private Sub DumpSample(ByVal source As QZData, ByVal descending As List(Of DayValue), ByVal a As Double, ByVal fd As Boolean)
        If Not source.mDumpOpen Then Exit Sub
        Dim elt As XmlElement = source.XMLDump.AppendChild(source.XMLDump.OwnerDocument.CreateElement("sample"))
        elt.SetAttribute("type", If(fd, "flow duration", "flow frequency"))
        elt.SetAttribute("method", source.PPMethodName(fd))
        elt.SetAttribute("constant", NumText(a))
        For i As Integer = 1 To descending.Count
            Dim eltV As XmlElement = elt.AppendChild(elt.OwnerDocument.CreateElement("v"))
            eltV.SetAttribute("rank", CStr(i))
            eltV.SetAttribute("date", QZData.GetDate(descending(i - 1).Day).ToString("yyyy-MM-dd"))
            eltV.SetAttribute("WY", CStr(WaterYearOf(descending(i - 1).Day)))
            eltV.SetAttribute("value", NumText(descending(i - 1).Value))
            eltV.SetAttribute("exceedance", NumText(CSng(PlotPosition(i, descending.Count, a))))
        Next
    End Sub

    ' DataSet: the regime, relationship and per water year the count, minimum, maximum and mean of the values used.
    Private Sub MakeSummary(ByVal source As QZData, ByVal byYear As SortedList(Of Integer, List(Of DayValue)))
        Dim doc As New XmlDocument
        mSummary = doc.CreateElement("DataSet")
        mSummary.SetAttribute("relationship", CriterionName)
        mSummary.SetAttribute("dataset", source.TSIdentifier)
        mSummary.SetAttribute("reference", If(source.IsReference, "-1", "0"))
        mSummary.SetAttribute("analysis", AnalysisCode)
        mSummary.SetAttribute("units", If(StatisticalQueryWanted(2) And RateParam = 0, source.mStageUnits, source.mFlowUnits))
        For Each entry As KeyValuePair(Of Integer, List(Of DayValue)) In byYear
            Dim elt As XmlElement = mSummary.AppendChild(doc.CreateElement("year"))
            elt.SetAttribute("WY", CStr(entry.Key))
            elt.SetAttribute("count", CStr(entry.Value.Count))
            elt.SetAttribute("min", NumText(entry.Value.Min(Function(v) v.Value)))
            elt.SetAttribute("max", NumText(entry.Value.Max(Function(v) v.Value)))
            elt.SetAttribute("mean", NumText(CSng(entry.Value.Average(Function(v) v.Value))))
        Next
    End Sub

    ''' <summary>
    ''' Judges target against reference under the hypothesis (increased flow, or %X for a lookup,
    ''' will help / hurt eco-health, or as the hypothesis curve rates it): +1 when the change helps,
    ''' -1 when it harms, 0 for no change. pctResult gets the size of the change: percent
    ''' of the reference, or percentage points of exceedance for a lookup. The target's EcoValue gets
    ''' the signed percent.
    ''' </summary>
    Public Function EcoHealthResult(ByVal targetValue As Single, ByVal referenceValue As Single, ByVal target As QZData, ByRef pctResult As Single, ByVal isLookup As Boolean) As enuEcoHealthDelta
        Dim factor As Integer = EcoFactor(targetValue, referenceValue)
        pctResult = PercentChange(targetValue, referenceValue, isLookup)
        target.EcoValue = factor * pctResult
        Return CType(factor, enuEcoHealthDelta)
    End Function

    Private Function EcoFactor(ByVal targetValue As Single, ByVal referenceValue As Single) As Integer
        Select Case HypoTrackValue
            Case 0 : Return Math.Sign(targetValue - referenceValue)
            Case 1 : Return -Math.Sign(targetValue - referenceValue)
            Case Else : Return Math.Sign(CurveValue(targetValue) - CurveValue(referenceValue))
        End Select
    End Function

    ''' <summary>
    ''' The eco-health value that the hypothesis curve (cmdHypoCurveEdit: flow, or %X for a lookup,
    ''' against value) gives for x, interpolated between its points and held at its ends; 0 without
    ''' points.
    ''' </summary>
    Private Function CurveValue(ByVal x As Single) As Double
        Dim points As New SortedList(Of Double, Double)
        For Each item As XmlElement In HypoCurve.SelectNodes("item")
            points(Val(item.GetAttribute("flowfreq"))) = Val(item.GetAttribute("value"))
        Next
        If points.Count = 0 Then Return 0
        If x <= points.Keys(0) Then Return points.Values(0)
        For i As Integer = 1 To points.Count - 1
            If x <= points.Keys(i) Then Return points.Values(i - 1) + (x - points.Keys(i - 1)) * (points.Values(i) - points.Values(i - 1)) / (points.Keys(i) - points.Keys(i - 1))
        Next
        Return points.Values(points.Count - 1)
    End Function

    Private Shared Function PercentChange(ByVal targetValue As Single, ByVal referenceValue As Single, ByVal isLookup As Boolean) As Single
        If isLookup Then Return Math.Abs(targetValue - referenceValue)
        If referenceValue = 0 Then Return If(targetValue = 0, 0, 100)
        Return CSng(Math.Abs(targetValue - referenceValue) / Math.Abs(referenceValue) * 100)
    End Function

    ''' <summary>
    ''' The eco value of each day along the arrays: the signed percent change of the regime's
    ''' in-season value against the reference's on the same day, stored as series "ecovalue" in
    ''' WorkingFolder\Arrays\arrays.dss. A regime without arrays (no result) has none.
    ''' </summary>
    Public Sub ComputeTSEcoValue(ByVal eltArrayDump As XmlElement, ByVal eltRefOutput As XmlElement, ByVal qzData As QZData, ByVal model As ModelData)
        If eltArrayDump Is Nothing Or eltRefOutput Is Nothing Then Exit Sub
        Dim first, refFirst As Integer
        Dim values() As Single = QZData.SeriesOf(eltArrayDump.SelectSingleNode("series[@name='season']"), first)
        Dim refValues() As Single = QZData.SeriesOf(eltRefOutput.SelectSingleNode("series[@name='season']"), refFirst)
        Dim eco() As Single = NewSeries(values.Length)
        For i As Integer = 0 To values.Length - 1
            Dim j As Integer = first + i - refFirst
            If values(i) <> Missing AndAlso j >= 0 AndAlso j < refValues.Length AndAlso refValues(j) <> Missing Then
                eco(i) = EcoFactor(values(i), refValues(j)) * PercentChange(values(i), refValues(j), False)
            End If
        Next
        Dim dump As XmlElement = eltArrayDump.CloneNode(False)
        dump.SetAttribute("analysis", AnalysisCode)
        QZData.AppendSeries(dump, "ecovalue", first, eco, "%")
        QZData.StoreArraysRTS(Path.Combine(model.WorkingFolder, "Arrays", "arrays.dss"), dump)
    End Sub

End Class
