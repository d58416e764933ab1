' Stand-in for the DSS time-series file library (class HecDssFile; its pathname structure is in
' clsDom2Dss.vb). The real library is native outside code; this one keeps a "DSS file" as a plain
' text file that can also be written by hand in an editor:
'
'   # Lines starting with # are comments. Key words may be written in any case.
'   SERIES /ROLLING RIVER/GAUGE 1/FLOW//1DAY/OBS/
'   START 1990-10-01
'   UNITS CFS
'   TYPE PER-AVG
'   1200 1180
'   1175
'   PAIRED /ROLLING RIVER/GAUGE 1/FLOW-STAGE///RATING/
'   C1UNIT CFS
'   C1TYPE UNT
'   C2UNIT FEET
'   C2TYPE UNT
'   LABELS RATING
'   0 0.5
'   1000 3.2
'
' A SERIES holds regular values at the interval of its E part (1DAY, 12HOUR ... 1MIN); the first
' value is that of the period (day, hour ...) holding START, and -901 marks a missing value. A
' PAIRED record holds one line per ordinate: X, then one Y per curve; LABELS are split by "|".
' Records are found by their A, B, C, E and F parts, whatever their D part.
' Status codes: 0 all values found, 1 some values missing, 4 no values or no such record,
' 11 error (no open file, bad pathname or E part, unreadable or unwritable file). Unless
' SuppressErrors is set, a read or store with a non-zero status raises instead.
Public Class HecDssFile
    Implements IDisposable

    Private Const Missing As Single = -901.0F
    Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

    Private Class DssRecord
        Public Pathname As String
        Public IsPaired As Boolean
        Public Start As Date
        Public Units As String = ""
        Public DataType As String = ""
        Public Values As New List(Of Single)
        Public C1Unit As String = ""
        Public C1Type As String = ""
        Public C2Unit As String = ""
        Public C2Type As String = ""
        Public Labels As String = ""
        Public Rows As New List(Of Single())
    End Class

    Private mFileName As String
    Private mRecords As List(Of DssRecord)

    Public Property SuppressErrors() As Boolean

    ' Opens the file, creating an empty one when there is none. Returns 0, or 11 on failure.
    Public Function ZOPEN(ByVal dssFileName As String) As Integer
        ZCLOSE()
        Try
            If Not File.Exists(dssFileName) Then File.WriteAllText(dssFileName, Header())
            mRecords = ReadRecords(dssFileName)
            mFileName = dssFileName
            Return 0
        Catch
            Return 11
        End Try
    End Function

    Public Sub ZCLOSE()
        mFileName = Nothing
        mRecords = Nothing
    End Sub

    ' Writes a catalog: ten header lines, then per record its number (first 8 characters), tag and
    ' pathname. A series is listed once per calendar year it covers, with D = 01JAN<year>.
    Public Sub MakeCat(ByVal catalogFileName As String)
        Dim lines As New List(Of String)
        For Each rec As DssRecord In mRecords
            Dim p() As String = Parts(rec.Pathname)
            If rec.IsPaired Then
                lines.Add(rec.Pathname)
            Else
                Dim lastTime As Date = rec.Start.AddMinutes(Math.Max(rec.Values.Count - 1, 0) * CDbl(Interval(p(5))))
                For y As Integer = rec.Start.Year To lastTime.Year
                    lines.Add("/" & p(1) & "/" & p(2) & "/" & p(3) & "/01JAN" & y & "/" & p(5) & "/" & p(6) & "/")
                Next
            End If
        Next
        Dim cat As New StringBuilder
        cat.AppendLine(" Catalog of record pathnames")
        cat.AppendLine(" File: " & mFileName)
        cat.AppendLine(" Made: " & Now.ToString("yyyy-MM-dd HH:mm", Inv))
        cat.AppendLine(" Number of records: " & lines.Count)
        For i As Integer = 1 To 5
            cat.AppendLine()
        Next
        cat.AppendLine("    Ref. Tag     Record Pathname")
        For i As Integer = 1 To lines.Count
            cat.AppendLine(CStr(i).PadLeft(7) & " " & ("T" & i).PadRight(8) & lines(i - 1))
        Next
        File.WriteAllText(catalogFileName, cat.ToString)
    End Sub

    Public Function FormPathname(ByVal pn As clsDom2Dss.typPathname) As String
        Return "/" & pn.A & "/" & pn.B & "/" & pn.C & "/" & pn.D & "/" & pn.E & "/" & pn.F & "/"
    End Function

    ' Reads a regular series into values(), one value per period from the period holding
    ' startTime, for the length of the array given; periods without data get -901.
    Public Function ZRRTS(ByVal pathname As String, ByVal startTime As Date, ByRef values() As Single, ByRef units As String, ByRef dataType As String, ByVal flags As Integer, ByRef status As Integer) As Integer
        Dim message As String = "Some or all values are missing in " & pathname
        units = ""
        dataType = ""
        Try
            Dim minutes As Integer = Interval(Parts(pathname)(5))
            Dim rec As DssRecord = Find(pathname, False)
            Dim first As Integer = 0
            If rec IsNot Nothing Then
                units = rec.Units
                dataType = rec.DataType
                first = PeriodIndex(startTime, rec.Start, minutes)
            End If
            Dim nMissing As Integer = 0
            For i As Integer = 0 To values.Length - 1
                values(i) = Missing
                If rec IsNot Nothing AndAlso first + i >= 0 AndAlso first + i < rec.Values.Count Then values(i) = rec.Values(first + i)
                If values(i) = Missing Then nMissing += 1
            Next
            status = If(nMissing = 0, 0, If(nMissing = values.Length, 4, 1))
        Catch ex As Exception
            status = 11
            message = ex.Message
        End Try
        Return Report(status, message)
    End Function

    ' Stores a regular series from the period holding startTime. A record with the same pathname
    ' takes the values over their span and keeps the rest; otherwise a new record is added.
    Public Function ZSRTS(ByVal pathname As String, ByVal startTime As Date, ByVal values() As Single, ByVal units As String, ByVal dataType As String, ByVal flags As Integer, ByRef status As Integer) As Integer
        Dim message As String = ""
        Try
            Dim minutes As Integer = Interval(Parts(pathname)(5))
            Dim start As Date = PeriodStart(startTime, minutes)
            Dim rec As DssRecord = Find(pathname, False)
            If rec Is Nothing Then
                rec = New DssRecord With {.Pathname = pathname, .Start = start}
                mRecords.Add(rec)
            End If
            Dim k As Integer = PeriodIndex(start, rec.Start, minutes)
            If k < 0 Then
                rec.Values.InsertRange(0, Enumerable.Repeat(Missing, -k))
                rec.Start = start
                k = 0
            End If
            Do While rec.Values.Count < k + values.Length
                rec.Values.Add(Missing)
            Loop
            For i As Integer = 0 To values.Length - 1
                rec.Values(k + i) = values(i)
            Next
            rec.Units = units
            rec.DataType = dataType
            Save()
            status = 0
        Catch ex As Exception
            status = 11
            message = ex.Message
        End Try
        Return Report(status, message)
    End Function

    ' Reads paired data: values() gets the nord ordinates, then nord values per curve.
    Public Function ZRPD(ByVal pathname As String, ByRef nord As Integer, ByRef ncurve As Integer, ByRef ihoriz As Integer, ByRef c1unit As String, ByRef c1type As String, ByRef c2unit As String, ByRef c2type As String, ByRef values() As Single, ByRef labels() As String, ByVal flags As Integer, ByRef status As Integer) As Integer
        Dim message As String = "No paired data record " & pathname
        Try
            Dim rec As DssRecord = Find(pathname, True)
            status = 4
            If rec IsNot Nothing Then
                nord = rec.Rows.Count
                ncurve = If(nord = 0, 0, rec.Rows(0).Length - 1)
                c1unit = rec.C1Unit
                c1type = rec.C1Type
                c2unit = rec.C2Unit
                c2type = rec.C2Type
                ReDim values(nord * (ncurve + 1) - 1)
                For j As Integer = 0 To nord - 1
                    For c As Integer = 0 To ncurve
                        values(c * nord + j) = rec.Rows(j)(c)
                    Next
                Next
                Dim stored() As String = rec.Labels.Split("|"c)
                ReDim labels(ncurve - 1)
                For c As Integer = 0 To ncurve - 1
                    labels(c) = If(c < stored.Length, stored(c), "")
                Next
                status = 0
            End If
        Catch ex As Exception
            status = 11
            message = ex.Message
        End Try
        Return Report(status, message)
    End Function

    ' Stores paired data laid out as ZRPD returns it, replacing a record of the same pathname.
    Public Function ZSPD(ByVal pathname As String, ByVal nord As Integer, ByVal ncurve As Integer, ByVal ihoriz As Integer, ByVal c1unit As String, ByVal c1type As String, ByVal c2unit As String, ByVal c2type As String, ByVal values() As Single, ByVal labels() As String, ByVal flags As Integer, ByRef status As Integer) As Integer
        Dim message As String = ""
        Try
            Dim rec As DssRecord = Find(pathname, True)
            If rec Is Nothing Then
                rec = New DssRecord With {.IsPaired = True}
                mRecords.Add(rec)
            End If
            rec.Pathname = pathname
            rec.C1Unit = c1unit
            rec.C1Type = c1type
            rec.C2Unit = c2unit
            rec.C2Type = c2type
            rec.Labels = If(labels Is Nothing, "", String.Join("|", labels))
            rec.Rows.Clear()
            For j As Integer = 0 To nord - 1
                Dim row(ncurve) As Single
                For c As Integer = 0 To ncurve
                    row(c) = values(c * nord + j)
                Next
                rec.Rows.Add(row)
            Next
            Save()
            status = 0
        Catch ex As Exception
            status = 11
            message = ex.Message
        End Try
        Return Report(status, message)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ZCLOSE()
    End Sub

    Private Function Report(ByVal status As Integer, ByVal message As String) As Integer
        If status <> 0 And Not SuppressErrors Then
            Err.Raise(vbObjectError + 8192 + status, "HecDssFile", "DSS status " & status & ": " & message)
        End If
        Return status
    End Function

    ' Splits "/A/B/C/D/E/F/" into 8 pieces; the parts A to F are at 1 to 6.
    Private Shared Function Parts(ByVal pathname As String) As String()
        Dim p() As String = pathname.Trim.Split("/"c)
        If p.Length <> 8 OrElse p(0) <> "" OrElse p(7) <> "" Then Throw New FormatException("Not a pathname /A/B/C/D/E/F/: " & pathname)
        Return p
    End Function

    ' A record matches on A, B, C, E and F, in any case.
    Private Function Find(ByVal pathname As String, ByVal paired As Boolean) As DssRecord
        Dim p() As String = Parts(pathname)
        For Each rec As DssRecord In mRecords
            Dim q() As String = Parts(rec.Pathname)
            If rec.IsPaired = paired AndAlso String.Equals(p(1) & "/" & p(2) & "/" & p(3) & "/" & p(5) & "/" & p(6), _
                    q(1) & "/" & q(2) & "/" & q(3) & "/" & q(5) & "/" & q(6), StringComparison.OrdinalIgnoreCase) Then Return rec
        Next
        Return Nothing
    End Function

    ' Minutes per value for the E parts a regular series may have.
    Private Shared Function Interval(ByVal ePart As String) As Integer
        Select Case ePart.Trim.ToUpperInvariant
            Case "1DAY" : Return 1440
            Case "12HOUR" : Return 720
            Case "8HOUR" : Return 480
            Case "6HOUR" : Return 360
            Case "4HOUR" : Return 240
            Case "3HOUR" : Return 180
            Case "2HOUR" : Return 120
            Case "1HOUR" : Return 60
            Case "30MIN" : Return 30
            Case "20MIN" : Return 20
            Case "15MIN" : Return 15
            Case "10MIN" : Return 10
            Case "5MIN" : Return 5
            Case "4MIN" : Return 4
            Case "3MIN" : Return 3
            Case "2MIN" : Return 2
            Case "1MIN" : Return 1
        End Select
        Throw New FormatException("Interval not supported: " & ePart)
    End Function

    ' Start of the period that holds t; periods are counted from midnight.
    Private Shared Function PeriodStart(ByVal t As Date, ByVal minutes As Integer) As Date
        Return t.Date.AddMinutes(Math.Floor((t - t.Date).TotalMinutes / minutes) * minutes)
    End Function

    Private Shared Function PeriodIndex(ByVal t As Date, ByVal start As Date, ByVal minutes As Integer) As Integer
        Return CInt(Math.Floor((t - start).TotalMinutes / minutes))
    End Function

    Private Shared Function Header() As String
        Return "# DSS records as text: SERIES and PAIRED records (see the README)." & Environment.NewLine
    End Function

    Private Shared Function ReadRecords(ByVal fileName As String) As List(Of DssRecord)
        Dim recs As New List(Of DssRecord)
        Dim rec As DssRecord = Nothing
        For Each rawLine As String In File.ReadAllLines(fileName)
            Dim line As String = rawLine.Trim
            If line = "" OrElse line.StartsWith("#") Then Continue For
            Dim words() As String = line.Split(New Char() {" "c, ControlChars.Tab, ","c}, StringSplitOptions.RemoveEmptyEntries)
            Dim rest As String = line.Substring(words(0).Length).Trim
            Select Case words(0).ToUpperInvariant
                Case "SERIES", "PAIRED"
                    rec = New DssRecord With {.Pathname = rest, .IsPaired = (words(0).ToUpperInvariant = "PAIRED")}
                    recs.Add(rec)
                Case "START" : rec.Start = PeriodStart(Date.Parse(rest, Inv), Interval(Parts(rec.Pathname)(5)))
                Case "UNITS" : rec.Units = rest
                Case "TYPE" : rec.DataType = rest
                Case "C1UNIT" : rec.C1Unit = rest
                Case "C1TYPE" : rec.C1Type = rest
                Case "C2UNIT" : rec.C2Unit = rest
                Case "C2TYPE" : rec.C2Type = rest
                Case "LABELS" : rec.Labels = rest
                Case Else
                    Dim row(words.Length - 1) As Single
                    For i As Integer = 0 To words.Length - 1
                        row(i) = Single.Parse(words(i), Inv)
                    Next
                    If rec.IsPaired Then rec.Rows.Add(row) Else rec.Values.AddRange(row)
            End Select
        Next
        Return recs
    End Function

    Private Sub Save()
        Dim sb As New StringBuilder(Header())
        For Each rec As DssRecord In mRecords
            sb.AppendLine()
            If rec.IsPaired Then
                sb.AppendLine("PAIRED " & rec.Pathname)
                sb.AppendLine("C1UNIT " & rec.C1Unit)
                sb.AppendLine("C1TYPE " & rec.C1Type)
                sb.AppendLine("C2UNIT " & rec.C2Unit)
                sb.AppendLine("C2TYPE " & rec.C2Type)
                If rec.Labels <> "" Then sb.AppendLine("LABELS " & rec.Labels)
                For Each row As Single() In rec.Rows
                    sb.AppendLine(String.Join(" ", row.Select(Function(v) v.ToString("R", Inv))))
                Next
            Else
                sb.AppendLine("SERIES " & rec.Pathname)
                sb.AppendLine("START " & rec.Start.ToString("yyyy-MM-dd HH:mm", Inv))
                sb.AppendLine("UNITS " & rec.Units)
                sb.AppendLine("TYPE " & rec.DataType)
                For Each v As Single In rec.Values
                    sb.AppendLine(v.ToString("R", Inv))
                Next
            End If
        Next
        File.WriteAllText(mFileName, sb.ToString)
    End Sub
End Class
