''' <summary>
''' The compute part of a flow regime: its daily flow and stage read from the record file, its
''' rating curve, its plotting-position constants and the computation arrays of the relationship
''' being evaluated.
''' </summary>
Partial Public Class QZData

    Private Const Missing As Single = -901
    Private Const CmsPerCfs As Double = 0.028316846592
    Private Const MPerFt As Double = 0.3048

    ' Daily values from day number mFirstDay on; -901 = missing. mStage is Nothing without a stage.
    Friend mFirstDay As Integer
    Friend mFlow() As Single
    Friend mStage() As Single
    Friend mNoDataMessage As String = ""
    Friend mFlowUnits As String = ""
    Friend mStageUnits As String = ""
    ' The rating curve: flows ascending and their stages.
    Private mRatingQ() As Single
    Private mRatingZ() As Single

    Private mPPMethodFF As enuPlotPosns
    Private mPPMethodFD As enuPlotPosns
    Friend mPPConstFF As Double
    Friend mPPConstFD As Double

    ''' <summary>The eco value (signed percent change) of the last eco-health comparison of this regime.</summary>
    Public EcoValue As Single = Missing
    ' The arrays of the relationship being evaluated (StartArrayDump to CloseArrayDump).
    Private mDump As XmlElement
    Friend mDumpOpen As Boolean

    ' The record file; a bare file name is in the working folder.
    Private Function DataFile(ByVal workingFolder As String) As String
        Return Path.Combine(workingFolder, mTimeSeriesRecordFile)
    End Function

    ''' <summary>
    ''' Reads the regime's daily flow and stage series from its record file (a bare file name is
    ''' taken from the working folder), over the period DSSinfo gives (starting, ending). Values that
    ''' the missing-data identifiers name become missing (-901) when CheckMissing is on; values are
    ''' converted to SI units (cms, m) when UseSI is on and to US units (cfs, ft) otherwise.
    ''' </summary>
    Public Sub Populate(ByVal workingFolder As String, ByVal outputDssFile As String)
        Dim starting As String = mDSSInfo.GetAttribute("starting")
        Dim ending As String = mDSSInfo.GetAttribute("ending")
        Dim fileName As String = DataFile(workingFolder)

        mFlow = Nothing
        mStage = Nothing
        If Not IsDate(starting) OrElse Not IsDate(ending) OrElse CDate(ending) < CDate(starting) Then
            Throw New InvalidDataException("Flow regime """ & TSIdentifier & """ has no period of record (starting and ending dates).")
        End If
        If Not File.Exists(fileName) Then
            Throw New FileNotFoundException("The record file " & fileName & " of flow regime """ & TSIdentifier & """ does not exist.", fileName)
        End If
        mFirstDay = GetDays(CDate(starting))
        mFlow = ReadSeries(fileName, "Flow", "FLOW", GetDays(CDate(ending)) - mFirstDay + 1, mFlowUnits)
        ' Without flow the regime has no result; Evaluate raises this message for each relationship.
        mNoDataMessage = "Flow regime """ & TSIdentifier & """ has no flow data in " & fileName & " (" & SeriesPathname("Flow", "FLOW") & ")."
        If mFlow Is Nothing Then Exit Sub
        If mDSSInfo.GetAttribute("RatingCurve").ToLower <> "true" Then
            mStage = ReadSeries(fileName, "Stage", "STAGE", mFlow.Length, mStageUnits)
        End If
    End Sub

    Private Function SeriesPathname(ByVal kind As String, ByVal defaultC As String) As String
        Dim cPart As String = mDSSInfo.GetAttribute("Cpart" & kind)
        If cPart = "" Then cPart = defaultC
        Return "/" & mDSSInfo.GetAttribute("Apart" & kind) & "/" & mDSSInfo.GetAttribute("Bpart" & kind) & "/" & cPart & "//1DAY/" & mDSSInfo.GetAttribute("Fpart" & kind) & "/"
    End Function

    ' One daily series, cleaned and converted; Nothing when the file has no value of it.
    Private Function ReadSeries(ByVal fileName As String, ByVal kind As String, ByVal defaultC As String, ByVal count As Integer, ByRef units As String) As Single()
        Dim values(count - 1) As Single
        Dim status As Integer
        Dim dataType As String = ""
        Dim factor As Double

        Using dss As New HecDssFile
            If dss.ZOPEN(fileName) <> 0 Then Throw New IOException("Unable to open " & fileName)
            dss.SuppressErrors = True
            dss.ZRRTS(SeriesPathname(kind, defaultC), GetDate(mFirstDay).AddMinutes(1), values, units, dataType, 0, status)
            dss.ZCLOSE()
        End Using
        If status > 5 Then Throw New IOException("DSS: severe error, code " & status & " reading " & SeriesPathname(kind, defaultC) & " from " & fileName)
        If status = 4 Then Return Nothing

        factor = UnitFactor(units, kind = "Flow")
        For i As Integer = 0 To count - 1
            If values(i) <> Missing AndAlso CheckMissing Then
                For Each identifier As Object In MissingDataIdentifiers.Values
                    If CDbl(identifier) = values(i) Then values(i) = Missing
                Next
            End If
            If values(i) <> Missing Then values(i) = CSng(values(i) * factor)
        Next
        Return values
    End Function

    ''' <summary>The factor from the given units to the model's units; units becomes the model's.</summary>
    Private Function UnitFactor(ByRef units As String, ByVal isFlow As Boolean) As Double
        Dim u As String = units.Trim.ToUpper
        Dim factor As Double = 1
        If isFlow Then
            If UseSI And (u = "CFS" Or u = "FT3/S") Then factor = CmsPerCfs
            If Not UseSI And (u = "CMS" Or u = "M3/S") Then factor = 1 / CmsPerCfs
            units = If(UseSI, "cms", "cfs")
        Else
            If UseSI And (u = "FEET" Or u = "FT") Then factor = MPerFt
            If Not UseSI And (u = "M" Or u = "METERS") Then factor = 1 / MPerFt
            units = If(UseSI, "m", "ft")
        End If
        Return factor
    End Function

    ''' <summary>
    ''' Builds the rating curve that gives the stage of a flow: from the paired data that DSSinfo
    ''' names (RatingCurve="true"), which then also gives the daily stage, or else from the pairs of
    ''' daily flow and stage. Without either, a flow has no stage.
    ''' </summary>
    Public Sub ComputeRatingCurve(ByVal workingFolder As String, ByVal outputDssFile As String)
        Dim pairs As New SortedList(Of Single, List(Of Single))
        Dim fileName As String = DataFile(workingFolder)

        mRatingQ = Nothing
        mRatingZ = Nothing
        If mDSSInfo.GetAttribute("RatingCurve").ToLower = "true" Then
            Dim nord, ncurve, ihoriz, status As Integer
            Dim c1unit, c1type, c2unit, c2type As String
            Dim values() As Single = Nothing
            Dim labels() As String = Nothing
            Dim pathname As String = "/" & mDSSInfo.GetAttribute("ApartStage") & "/" & mDSSInfo.GetAttribute("BpartStage") & "/" & mDSSInfo.GetAttribute("CpartStage") & "///" & mDSSInfo.GetAttribute("FpartStage") & "/"
            Using dss As New HecDssFile
                If dss.ZOPEN(fileName) <> 0 Then Throw New IOException("Unable to open " & fileName)
                dss.SuppressErrors = True
                dss.ZRPD(pathname, nord, ncurve, ihoriz, c1unit, c1type, c2unit, c2type, values, labels, 0, status)
                dss.ZCLOSE()
            End Using
            If status <> 0 OrElse nord = 0 Then Throw New InvalidDataException("Flow regime """ & TSIdentifier & """ has no rating curve " & pathname & " in " & fileName & ".")
            Dim qFactor As Double = UnitFactor(c1unit, True)
            Dim zFactor As Double = UnitFactor(c2unit, False)
            mStageUnits = c2unit
            For j As Integer = 0 To nord - 1
                AddPair(pairs, CSng(values(j) * qFactor), CSng(values(nord + j) * zFactor))
            Next
        ElseIf mStage IsNot Nothing And mFlow IsNot Nothing Then
            For i As Integer = 0 To mFlow.Length - 1
                If mFlow(i) <> Missing And mStage(i) <> Missing Then AddPair(pairs, mFlow(i), mStage(i))
            Next
        End If
        If pairs.Count = 0 Or mFlow Is Nothing Then Exit Sub

        ReDim mRatingQ(pairs.Count - 1)
        ReDim mRatingZ(pairs.Count - 1)
        For i As Integer = 0 To pairs.Count - 1
            mRatingQ(i) = pairs.Keys(i)
            mRatingZ(i) = CSng(pairs.Values(i).Average)
        Next
        If mStage Is Nothing Then
            ReDim mStage(mFlow.Length - 1)
            For i As Integer = 0 To mFlow.Length - 1
                mStage(i) = StageOf(mFlow(i))
            Next
        End If
    End Sub

    Private Shared Sub AddPair(ByVal pairs As SortedList(Of Single, List(Of Single)), ByVal q As Single, ByVal z As Single)
        If Not pairs.ContainsKey(q) Then pairs.Add(q, New List(Of Single))
        pairs(q).Add(z)
    End Sub

    ''' <summary>The stage of a flow by linear interpolation on the rating curve; -901 outside it.</summary>
    Friend Function StageOf(ByVal q As Single) As Single
        If mRatingQ Is Nothing OrElse q = Missing Then Return Missing
        If q < mRatingQ(0) Or q > mRatingQ(mRatingQ.Length - 1) Then Return Missing
        For i As Integer = 1 To mRatingQ.Length - 1
            If q <= mRatingQ(i) Then
                Return CSng(mRatingZ(i - 1) + (mRatingZ(i) - mRatingZ(i - 1)) * (q - mRatingQ(i - 1)) / (mRatingQ(i) - mRatingQ(i - 1)))
            End If
        Next
        Return mRatingZ(0)
    End Function

    ''' <summary>The dataset element of the output: id, name, reference (-1 the reference, 0 not), file, period and units.</summary>
    Public Function NewOutputTSElt(ByVal isReference As Boolean) As XmlElement
        Dim elt As XmlElement = New XmlDocument().CreateElement("dataset")
        elt.SetAttribute("id", CStr(mID))
        elt.SetAttribute("name", TSIdentifier)
        elt.SetAttribute("reference", If(isReference, "-1", "0"))
        elt.SetAttribute("file", mTimeSeriesRecordFile)
        elt.SetAttribute("starting", mDSSInfo.GetAttribute("starting"))
        elt.SetAttribute("ending", mDSSInfo.GetAttribute("ending"))
        elt.SetAttribute("flowunits", mFlowUnits)
        elt.SetAttribute("stageunits", mStageUnits)
        Return elt
    End Function

    ''' <summary>The plotting-position methods of flow frequency (ff) and flow duration (fd).</summary>
    Public Sub SetPlotPostionOptions(ByVal ff As enuPlotPosns, ByVal fd As enuPlotPosns)
        mPPMethodFF = ff
        mPPMethodFD = fd
    End Sub

    ''' <summary>
    ''' Sets the constant a of the plotting position (i - a) / (n + 1 - 2a) of rank i among n for
    ''' each method chosen by SetPlotPostionOptions.
    ''' </summary>
    Public Sub SetPPGenConst()
        mPPConstFF = PPConst(mPPMethodFF)
        mPPConstFD = PPConst(mPPMethodFD)
    End Sub

    Private Shared Function PPConst(ByVal method As enuPlotPosns) As Double
        Select Case method
            Case enuPlotPosns.filliben : Return 0.3175
            Case enuPlotPosns.hazan : Return 0.5
            Case enuPlotPosns.blom, enuPlotPosns.BetaDistributionKimball : Return 0.375
            Case enuPlotPosns.cunnane : Return 0.4
            Case enuPlotPosns.Gringorten : Return 0.44
            Case Else : Return 0
        End Select
    End Function

    Friend Function PPMethodName(ByVal flowDuration As Boolean) As String
        Return If(flowDuration, mPPMethodFD, mPPMethodFF).ToString
    End Function

    ''' <summary>
    ''' Starts the computation arrays of a relationship for this regime: Evaluate fills them, and
    ''' XMLDump gives them (element arrays with series, sample and result children).
    ''' </summary>
    Public Sub StartArrayDump(ByVal networkDrive As Boolean, ByVal workingFolder As String, ByVal criterionName As String, ByVal backgroundImageFile As String)
        Dim doc As New XmlDocument
        doc.AppendChild(doc.CreateXmlDeclaration("1.0", "utf-8", Nothing))
        mDump = doc.AppendChild(doc.CreateElement("arrays"))
        mDump.SetAttribute("project", ProjectName)
        mDump.SetAttribute("relationship", criterionName)
        mDump.SetAttribute("dataset", TSIdentifier)
        mDump.SetAttribute("reference", If(IsReference, "-1", "0"))
        mDump.SetAttribute("background", If(networkDrive, Path.GetFileName("" & backgroundImageFile), "" & backgroundImageFile))
        mDumpOpen = True
    End Sub

    Public ReadOnly Property XMLDump() As XmlElement
        Get
            Return mDump
        End Get
    End Property

    ''' <summary>Appends a daily series (values from day number firstDay) to an arrays element.</summary>
    Friend Shared Sub AppendSeries(ByVal arrays As XmlElement, ByVal name As String, ByVal firstDay As Integer, ByVal values() As Single, ByVal units As String)
        Dim elt As XmlElement = arrays.AppendChild(arrays.OwnerDocument.CreateElement("series"))
        elt.SetAttribute("name", name)
        elt.SetAttribute("start", GetDate(firstDay).ToString("yyyy-MM-dd", CultureInfo.InvariantCulture))
        elt.SetAttribute("units", units)
        elt.InnerText = String.Join(" ", values.Select(Function(v) v.ToString("R", CultureInfo.InvariantCulture)))
    End Sub

    ''' <summary>A series written by AppendSeries: its first day number and values.</summary>
    Friend Shared Function SeriesOf(ByVal elt As XmlElement, ByRef firstDay As Integer) As Single()
        firstDay = GetDays(Date.ParseExact(elt.GetAttribute("start"), "yyyy-MM-dd", CultureInfo.InvariantCulture))
        Return elt.InnerText.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(s) Single.Parse(s, CultureInfo.InvariantCulture)).ToArray
    End Function

    ''' <summary>
    ''' Writes the arrays under workingFolder\Arrays in the given format: the XML file
    ''' (relationship_regime.xml) and a text table for the GARNEMEX text formats, and the series to
    ''' arrays.dss (and to the output DSS file when one is given) for the formats with RTS.
    ''' </summary>
    Public Sub CloseArrayDump(ByVal workingFolder As String, ByVal analysisCode As String, ByVal format As enuArraysFormat, ByVal outputDssFile As String)
        Dim folder As String = Path.Combine(workingFolder, "Arrays")
        mDumpOpen = False
        mDump.SetAttribute("analysis", analysisCode)
        Directory.CreateDirectory(folder)
        If format <> enuArraysFormat.formatRTS Then WriteArrayFiles(workingFolder, mDump.GetAttribute("relationship"))
        If format <> enuArraysFormat.formatGARNEMEX2005Text Then
            StoreArraysRTS(Path.Combine(folder, "arrays.dss"), mDump)
            If outputDssFile <> "" Then StoreArraysRTS(outputDssFile, mDump)
        End If
    End Sub

    ''' <summary>Rewrites the XML and text arrays once the eco value is known.</summary>
    Public Sub PostArrayDump(ByVal workingFolder As String, ByVal criterionName As String)
        mDump("result").SetAttribute("ecovalue", CStr(EcoValue))
        WriteArrayFiles(workingFolder, criterionName)
    End Sub

    Private Sub WriteArrayFiles(ByVal workingFolder As String, ByVal criterionName As String)
        Dim baseName As String = Path.Combine(workingFolder, "Arrays", SafeName(criterionName & "_" & TSIdentifier))
        Dim text As New Text.StringBuilder
        Dim series As New List(Of Single())
        Dim firsts As New List(Of Integer)
        Dim firstDay As Integer = Integer.MaxValue
        Dim lastDay As Integer = Integer.MinValue

        mDump.OwnerDocument.Save(baseName & ".xml")

        text.AppendLine("Project" & vbTab & ProjectName)
        text.AppendLine("Relationship" & vbTab & criterionName)
        text.AppendLine("Flow regime" & vbTab & TSIdentifier)
        For Each att As XmlAttribute In mDump("result").Attributes
            text.AppendLine(att.Name & vbTab & att.Value)
        Next
        text.Append("Date")
        For Each elt As XmlElement In mDump.SelectNodes("series")
            Dim first As Integer
            series.Add(SeriesOf(elt, first))
            firsts.Add(first)
            firstDay = Math.Min(firstDay, first)
            lastDay = Math.Max(lastDay, first + series(series.Count - 1).Length - 1)
            text.Append(vbTab & elt.GetAttribute("name"))
        Next
        text.AppendLine()
        For d As Integer = firstDay To lastDay
            text.Append(GetDate(d).ToString("yyyy-MM-dd", CultureInfo.InvariantCulture))
            For k As Integer = 0 To series.Count - 1
                Dim i As Integer = d - firsts(k)
                text.Append(vbTab & If(i >= 0 And i < series(k).Length, series(k)(i), Missing).ToString(CultureInfo.InvariantCulture))
            Next
            text.AppendLine()
        Next
        File.WriteAllText(baseName & ".txt", text.ToString)
    End Sub

    ''' <summary>Stores each series of the arrays as /project/regime/relationship-SERIES//1DAY/analysis/.</summary>
    Friend Shared Sub StoreArraysRTS(ByVal dssFileName As String, ByVal dump As XmlElement)
        Using dss As New HecDssFile
            If dss.ZOPEN(dssFileName) <> 0 Then Throw New IOException("Unable to open " & dssFileName)
            For Each elt As XmlElement In dump.SelectNodes("series")
                Dim first, status As Integer
                Dim values() As Single = SeriesOf(elt, first)
                Dim pathname As String = "/" & SafePart(dump.GetAttribute("project")) & "/" & SafePart(dump.GetAttribute("dataset")) & "/" & _
                    SafePart(dump.GetAttribute("relationship") & "-" & elt.GetAttribute("name")).ToUpper & "//1DAY/" & SafePart(dump.GetAttribute("analysis")) & "/"
                dss.ZSRTS(pathname, GetDate(first), values, elt.GetAttribute("units"), "PER-AVG", 0, status)
            Next
            dss.ZCLOSE()
        End Using
    End Sub

    Private Shared Function SafeName(ByVal name As String) As String
        For Each c As Char In Path.GetInvalidFileNameChars
            name = name.Replace(c, "_"c)
        Next
        Return name.Replace(" "c, "_"c)
    End Function

    Private Shared Function SafePart(ByVal part As String) As String
        Return part.Replace("/"c, "_"c)
    End Function

End Class
