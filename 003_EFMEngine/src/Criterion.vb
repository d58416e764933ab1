''' <summary>
''' One relationship of the project: its name, ID, description and every setting of the
''' Relationships tab. Each setting says which control of frmMain it mirrors; the time series
''' specifications (the cbTimeSeriesSpec boxes) are kept in TimeSeriesSpec. The compute part of
''' the class is in the Compute*.vb files.
''' </summary>
Partial Public Class Criterion

    Public Enum enuEcoHealthDelta
        hdrNegative = -1
        hdrNoChange = 0
        hdrPositive = 1
    End Enum

    ''' <summary>A relationship's name and tags as frmManageGeoQueries edits them.</summary>
    Public Structure Relationship
        Public index As Integer
        Public Name As String
        Public GeoQueryTags As GeoQueryTags
    End Structure

    Public CriterionName As String = ""              ' cmbCriterionSelector ("Relationship name")
    Public ID As Integer
    Public Description As String = ""               ' txtCriterionDescription ("Description")

    ' Statistical queries frame
    Public SeasonalLimitWanted As Boolean            ' cbSeasonWanted ("Season")
    Public SeasonLimit(2) As String                  ' txtSeasonLimit(1) "From:", (2) "To:", m/d as MonthDay.Formatted
    Public StatisticalQueryWanted(2) As Boolean      ' cbStatisticalQueryWanted(1) "Duration of", (2) "Rate of change:"
    Public Duration As Integer                       ' txtDuration (days)
    Public DurationStatistic As Integer              ' cmbDuration ItemData "For each duration, compute:" -1 none, 0 Minimums, 1 Medians, 2 Maximums, 3 User Defined %s, 4 Means
    Public DurationValueStatistic As Integer         ' cmbDurationValues ItemData "From computed values, select the:" -1 none, 0 Minimum, 1 Median, 2 Maximum, 3 User Defined %, 4 Mean
    Public DurationUserPct(1) As Single              ' txtDurationUserDef(0) (cmbDuration's %), (1) (cmbDurationValues' %)
    Public DurationType As Integer                   ' optDurType: -1 none, 0 Average low, 1 Average high, 2 Sustained low, 3 Sustained high
    Public RateParam As Integer                      ' optRateParam: 0 Stage, 1 Flow
    Public RateOfChangeValue As Single               ' txtRateOfChangeValue (lblRateParm "feet per" ...)
    Public RateOfChangeDays As Integer               ' cmbRateOfChangeDays ("days", 2 to 366)
    Public RateCalcType As Integer                   ' optRateCalcType: 0 Rising, 1 Falling, 2 Absolute

    ' Options frame
    Public Options(2) As Boolean                     ' cbOptions(0) "Write computation arrays", (1) "Hypothesis tracking - increased flow will", (2) confidence tracking (the stars)
    Public HypoTrackValue As Integer                 ' optHypoTrackValue: 0 improve, 1 degrade, 2 as HypoCurve rates it
    Public HypoCurve As XmlElement                   ' cmdHypoCurveEdit "Curve": <HypoCurve><item flowfreq= value=/></HypoCurve>, edited in place by frmNewGridEditor
    Public Confidence As Integer                     ' lblStar(1..5): the number of active stars, 0 to 5
    Public IndexesSelected As String = ""            ' cbIndex(0..4) "A".."E": the ticked letters, space-separated, e.g. "A C"

    ' Geographical queries frame: txtTag(i) and txtTagLabel(i) (i = 0..7) show GeoQueryTags.Item(i + 1).Name
    ' and .TagDescription.
    Private mGeoQueryTags As New GeoQueryTags
    Private mTimeSeriesSpec As New TimeSeriesSpec

    Public Sub New()
        Initialize()
    End Sub

    ''' <summary>The time series specifications (cbTimeSeriesSpec and the controls beside them).</summary>
    Public ReadOnly Property TimeSeriesSpec() As TimeSeriesSpec
        Get
            Return mTimeSeriesSpec
        End Get
    End Property

    ''' <summary>The relationship's own tags (not a copy).</summary>
    Public ReadOnly Property GeoQueryTags() As GeoQueryTags
        Get
            Return mGeoQueryTags
        End Get
    End Property

    Public ReadOnly Property GeoQueryTagsClone() As GeoQueryTags
        Get
            Return mGeoQueryTags.Clone()
        End Get
    End Property

    Public Sub GeoQueryTagsUpdate(ByVal tags As GeoQueryTags)
        mGeoQueryTags = tags.Clone()
    End Sub

    ''' <summary>
    ''' Resets every setting to its default. Name, ID and tags are kept, so Edit > Clear All leaves
    ''' the relationship where it is.
    ''' </summary>
    Public Sub Initialize()
        Description = ""
        SeasonalLimitWanted = False
        SeasonLimit(1) = "01/01"
        SeasonLimit(2) = "12/31"
        StatisticalQueryWanted(1) = False
        StatisticalQueryWanted(2) = False
        Duration = 1
        DurationStatistic = -1
        DurationValueStatistic = -1
        DurationUserPct(0) = 50
        DurationUserPct(1) = 50
        DurationType = -1
        RateParam = 1
        RateOfChangeValue = 0
        RateOfChangeDays = 2
        RateCalcType = 0
        Options(0) = False
        Options(1) = False
        Options(2) = False
        HypoTrackValue = 0
        HypoCurve = New XmlDocument().CreateElement("HypoCurve")
        Confidence = 0
        IndexesSelected = ""
        mTimeSeriesSpec = New TimeSeriesSpec
    End Sub

    ''' <summary>A copy of every setting and tag; it keeps this relationship's ID.</summary>
    Public Function Clone() As Criterion
        Dim copy As New Criterion
        copy.ReadXML(ToXML(New XmlDocument))
        Return copy
    End Function

    ''' <summary>The relationship as the .efm file keeps it (a Criterion element of doc).</summary>
    Friend Function ToXML(ByVal doc As XmlDocument) As XmlElement
        Dim elt As XmlElement = doc.CreateElement("Criterion")
        Dim child As XmlElement
        PutAtt(elt, "ID", ID)
        PutAtt(elt, "name", CriterionName)
        elt.AppendChild(doc.CreateElement("Description")).InnerText = Description
        child = elt.AppendChild(doc.CreateElement("Season"))
        PutAtt(child, "wanted", SeasonalLimitWanted)
        PutAtt(child, "from", SeasonLimit(1))
        PutAtt(child, "to", SeasonLimit(2))
        child = elt.AppendChild(doc.CreateElement("Duration"))
        PutAtt(child, "wanted", StatisticalQueryWanted(1))
        PutAtt(child, "days", Duration)
        PutAtt(child, "statistic", DurationStatistic)
        PutAtt(child, "valuestatistic", DurationValueStatistic)
        PutAtt(child, "userpct", DurationUserPct(0))
        PutAtt(child, "valueuserpct", DurationUserPct(1))
        PutAtt(child, "type", DurationType)
        child = elt.AppendChild(doc.CreateElement("RateOfChange"))
        PutAtt(child, "wanted", StatisticalQueryWanted(2))
        PutAtt(child, "param", RateParam)
        PutAtt(child, "value", RateOfChangeValue)
        PutAtt(child, "days", RateOfChangeDays)
        PutAtt(child, "calctype", RateCalcType)
        elt.AppendChild(mTimeSeriesSpec.ToXML(doc))
        child = elt.AppendChild(doc.CreateElement("Options"))
        PutAtt(child, "WriteArrays", Options(0))
        PutAtt(child, "TrackHypotheses", Options(1))
        PutAtt(child, "TrackConfidence", Options(2))
        PutAtt(child, "HypoTrackValue", HypoTrackValue)
        child.AppendChild(doc.CreateElement("IndexesSelected")).InnerText = IndexesSelected
        child.AppendChild(doc.CreateElement("Confidence")).InnerText = CStr(Confidence)
        child.AppendChild(doc.ImportNode(HypoCurve, True))
        elt.AppendChild(mGeoQueryTags.ToXML(doc))
        Return elt
    End Function

    Friend Sub ReadXML(ByVal elt As XmlElement)
        Dim child As XmlElement
        ID = CInt(Val(elt.GetAttribute("ID")))
        CriterionName = elt.GetAttribute("name")
        Description = elt("Description").InnerText
        child = elt("Season")
        SeasonalLimitWanted = GetBool(child, "wanted")
        SeasonLimit(1) = child.GetAttribute("from")
        SeasonLimit(2) = child.GetAttribute("to")
        child = elt("Duration")
        StatisticalQueryWanted(1) = GetBool(child, "wanted")
        Duration = CInt(Val(child.GetAttribute("days")))
        DurationStatistic = CInt(Val(child.GetAttribute("statistic")))
        DurationValueStatistic = CInt(Val(child.GetAttribute("valuestatistic")))
        DurationUserPct(0) = CSng(Val(child.GetAttribute("userpct")))
        DurationUserPct(1) = CSng(Val(child.GetAttribute("valueuserpct")))
        DurationType = CInt(Val(child.GetAttribute("type")))
        child = elt("RateOfChange")
        StatisticalQueryWanted(2) = GetBool(child, "wanted")
        RateParam = CInt(Val(child.GetAttribute("param")))
        RateOfChangeValue = CSng(Val(child.GetAttribute("value")))
        RateOfChangeDays = CInt(Val(child.GetAttribute("days")))
        RateCalcType = CInt(Val(child.GetAttribute("calctype")))
        mTimeSeriesSpec.ReadXML(elt("TimeSeriesSpec"))
        child = elt("Options")
        Options(0) = GetBool(child, "WriteArrays")
        Options(1) = GetBool(child, "TrackHypotheses")
        Options(2) = GetBool(child, "TrackConfidence")
        HypoTrackValue = CInt(Val(child.GetAttribute("HypoTrackValue")))
        IndexesSelected = child("IndexesSelected").InnerText
        Confidence = CInt(Val(child("Confidence").InnerText))
        HypoCurve = HypoCurve.OwnerDocument.ImportNode(child("HypoCurve"), True)
        mGeoQueryTags.ReadXML(elt("GeoQueryTags"))
    End Sub

End Class

''' <summary>
''' The time series specifications of a relationship: the cbTimeSeriesSpec(0..5) boxes and the
''' controls beside them.
''' </summary>
Public Class TimeSeriesSpec

    ''' <summary>Which of cbTimeSeriesSpec(1..3) is ticked (at most one is); the value is that box's index.</summary>
    Public Enum enuTsSpecType
        None = 0
        WaterYearRange = 1              ' cbTimeSeriesSpec(1) "Water year range"
        IndividualWaterYear = 2         ' cbTimeSeriesSpec(2) "Individual water year"
        UseQofAnotherCriterion = 3      ' cbTimeSeriesSpec(3) "Relationship-defined water year", the relationship chosen in cmbPriorCrit
    End Enum

    Public mblnExceedance As Boolean     ' cbTimeSeriesSpec(0) ("% exceedance")
    Public mblnLookup As Boolean         ' cbTimeSeriesSpec(4) "Reverse lookup for"
    Public mblnCountPeaks As Boolean     ' cbTimeSeriesSpec(5) "Count number of peaks between"
    Public SpecType As enuTsSpecType
    Public ExceedancePct As Single = 25  ' cmbExceedancePct (-50 = mean)
    Public AnalysisType As Integer       ' optTSanalysisType: 0 Flow frequency, 1 Flow duration
    Public WaterYearFrom As Integer      ' txtTsWyRange(0)
    Public WaterYearTo As Integer        ' txtTsWyRange(1)
    Public WaterYear As Integer          ' txtTsWyIndividual
    Public PriorCriterionNumber As Integer ' cmbPriorCrit's ItemData: the CriterionByIndex of that relationship, 0 none
    Public LookupFlow As Single          ' txtLookupFlow (lblLookupUnits "cfs")
    Public PeaksFrom As Single           ' Text1 (count peaks between Text1 "and" Text2, lblCountPeaksUnits "cfs")
    Public PeaksTo As Single             ' Text2

    Friend Function ToXML(ByVal doc As XmlDocument) As XmlElement
        Dim elt As XmlElement = doc.CreateElement("TimeSeriesSpec")
        PutAtt(elt, "exceedance", mblnExceedance)
        PutAtt(elt, "pct", ExceedancePct)
        PutAtt(elt, "analysistype", AnalysisType)
        PutAtt(elt, "spectype", CInt(SpecType))
        PutAtt(elt, "wyfrom", WaterYearFrom)
        PutAtt(elt, "wyto", WaterYearTo)
        PutAtt(elt, "wy", WaterYear)
        PutAtt(elt, "prior", PriorCriterionNumber)
        PutAtt(elt, "lookup", mblnLookup)
        PutAtt(elt, "lookupflow", LookupFlow)
        PutAtt(elt, "countpeaks", mblnCountPeaks)
        PutAtt(elt, "peaksfrom", PeaksFrom)
        PutAtt(elt, "peaksto", PeaksTo)
        Return elt
    End Function

    Friend Sub ReadXML(ByVal elt As XmlElement)
        mblnExceedance = GetBool(elt, "exceedance")
        ExceedancePct = CSng(Val(elt.GetAttribute("pct")))
        AnalysisType = CInt(Val(elt.GetAttribute("analysistype")))
        SpecType = CType(CInt(Val(elt.GetAttribute("spectype"))), enuTsSpecType)
        WaterYearFrom = CInt(Val(elt.GetAttribute("wyfrom")))
        WaterYearTo = CInt(Val(elt.GetAttribute("wyto")))
        WaterYear = CInt(Val(elt.GetAttribute("wy")))
        PriorCriterionNumber = CInt(Val(elt.GetAttribute("prior")))
        mblnLookup = GetBool(elt, "lookup")
        LookupFlow = CSng(Val(elt.GetAttribute("lookupflow")))
        mblnCountPeaks = GetBool(elt, "countpeaks")
        PeaksFrom = CSng(Val(elt.GetAttribute("peaksfrom")))
        PeaksTo = CSng(Val(elt.GetAttribute("peaksto")))
    End Sub
End Class
