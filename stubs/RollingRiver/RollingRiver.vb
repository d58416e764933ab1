' Stand-in for the outside installer "Rolling River.exe" that Help > Install Demo starts from the
' program folder. It puts a small sample project into the user's Documents folder: a DSS
' stand-in file with daily flow and stage of water years 2001-2004 at one gauge, unregulated and
' below a reservoir, and an .efm project with these two flow regimes and two relationships.
Module RollingRiver
    Private Const A As String = "ROLLING RIVER"
    Private Const B As String = "MILLBROOK"

    Sub Main()
        ' Help > Install Demo starts "<program folder>\Rolling River.exe"; Mono then takes the folder
        ' above as the application's, so the libraries beside this exe are looked up here.
        AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf FindLibrary
        Install()
    End Sub

    Private Function FindLibrary(ByVal sender As Object, ByVal e As ResolveEventArgs) As Reflection.Assembly
        Dim dll As String = Path.Combine(Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location.Replace("\"c, "/"c)), New Reflection.AssemblyName(e.Name).Name & ".dll")
        Return If(File.Exists(dll), Reflection.Assembly.LoadFrom(dll), Nothing)
    End Function

    Private Sub Install()
        Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "Rolling River")
        Directory.CreateDirectory(folder)
        Dim dssFile As String = Path.Combine(folder, "Rolling River.dss")
        File.Delete(dssFile)
        WriteSeries(dssFile)
        WriteProject(Path.Combine(folder, "Rolling River.efm"), dssFile)
        MessageBox.Show("The Rolling River demonstration project was installed in" & vbCrLf & folder & vbCrLf & vbCrLf & _
                        "Open ""Rolling River.efm"" there with File - Open...", "Rolling River", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ' The project, made and saved through the engine's ModelData as the program does it.
    Private Sub WriteProject(ByVal efmFile As String, ByVal dssFile As String)
        Dim model As New ModelData
        model.Info(0) = "Rolling River"
        model.Info(1) = "Demonstration project"
        model.Info(2) = "Spring spawning flows and summer bank stability at Millbrook, unregulated and below the reservoir, water years 2001-2004."
        model.Info(3) = "Rolling River at Millbrook"
        model.WorkingFolder = Path.GetDirectoryName(efmFile)
        ' The computation arrays also go to Arrays\arrays.dss, which Plot > Activate Plotter shows.
        model.ArraysFormat = QZData.enuArraysFormat.formatGARNEMEX2005TextAndRTS
        Dim regimes() As String = {"Unregulated", "With reservoir"}
        For i As Integer = 1 To 2
            model.TimeSeriesIdentifier(i) = regimes(i - 1)
            model.TimeSeriesRecordFile(i) = dssFile
            model.TimeSeriesID(i) = model.GetNextTSID()
            Dim fPart As String = If(i = 1, "UNREGULATED", "REGULATED")
            With model.QZData(i).DSSInfo
                .SetAttribute("ApartFlow", A)
                .SetAttribute("BpartFlow", B)
                .SetAttribute("CpartFlow", "FLOW")
                .SetAttribute("FpartFlow", fPart)
                .SetAttribute("ApartStage", A)
                .SetAttribute("BpartStage", B)
                .SetAttribute("CpartStage", "STAGE")
                .SetAttribute("FpartStage", fPart)
                .SetAttribute("starting", Helpers.Utils.DateTimeHelper.ToString(#10/1/2000#))
                .SetAttribute("ending", Helpers.Utils.DateTimeHelper.ToString(#9/30/2004#))
                .SetAttribute("RatingCurve", "false")
            End With
        Next
        model.ReferenceTimeSeriesRecord = 1

        ' Median over the years of the highest 7-day average flow from April to June.
        Dim crit As Criterion = model.AddNewCriterion()
        crit.ID = model.GetNextCritID()
        crit.CriterionName = "Spring spawning flows"
        crit.Description = "Higher spring flows give more spawning habitat."
        crit.SeasonalLimitWanted = True
        crit.SeasonLimit(1) = "04/01"
        crit.SeasonLimit(2) = "06/30"
        crit.StatisticalQueryWanted(1) = True
        crit.Duration = 7
        crit.DurationType = 1
        crit.DurationStatistic = 2
        crit.DurationValueStatistic = 1
        crit.Options(0) = True

        ' Median over the years of the largest 2-day fall of stage from July to September.
        crit = model.AddNewCriterion()
        crit.ID = model.GetNextCritID()
        crit.CriterionName = "Summer bank stability"
        crit.Description = "Fast falls of stage in summer slump the banks."
        crit.SeasonalLimitWanted = True
        crit.SeasonLimit(1) = "07/01"
        crit.SeasonLimit(2) = "09/30"
        crit.StatisticalQueryWanted(1) = True
        crit.StatisticalQueryWanted(2) = True
        crit.RateParam = 0
        crit.RateOfChangeValue = 0.5
        crit.RateOfChangeDays = 2
        crit.RateCalcType = 1
        crit.DurationStatistic = 2
        crit.DurationValueStatistic = 1
        crit.HypoTrackValue = 1
        crit.Options(0) = True

        model.WriteTo(efmFile)
    End Sub

    ' Daily flows: a base flow, winter storms that recede, and a snowmelt peak in late spring that
    ' differs from year to year; the regulated flows are those passed through a reservoir that
    ' evens them out over 30 days and keeps a minimum release. Stage follows a rating curve.
    Private Sub WriteSeries(ByVal dssFile As String)
        Dim start As New Date(2000, 10, 1)
        Dim n As Integer = (New Date(2004, 10, 1) - start).Days
        Dim peaks() As Single = {4200, 6100, 2900, 5300}
        Dim rnd As New Random(2001)
        Dim natural(n - 1), regulated(n - 1) As Single
        Dim storm As Double = 0
        For i As Integer = 0 To n - 1
            Dim d As Date = start.AddDays(i)
            Dim wy As Integer = If(d.Month >= 10, d.Year + 1, d.Year) - 2001
            storm *= 0.85
            If d.Month >= 11 Or d.Month <= 3 Then
                If rnd.NextDouble() < 0.04 Then storm += 500 + rnd.NextDouble() * 1500
            End If
            Dim melt As Double = peaks(wy) * Math.Exp(-((d.DayOfYear - 150) / 28.0) ^ 2)
            natural(i) = CSng(Math.Round((260 + storm + melt) * (0.95 + rnd.NextDouble() * 0.1)))
        Next
        For i As Integer = 0 To n - 1
            Dim sum As Double = 0
            For j As Integer = Math.Max(0, i - 29) To i
                sum += natural(j)
            Next
            regulated(i) = CSng(Math.Round(Math.Max(400, 0.2 * natural(i) + 0.8 * sum / (i - Math.Max(0, i - 29) + 1))))
        Next
        Using dss As New HecDssFile
            dss.ZOPEN(dssFile)
            Dim status As Integer
            For Each regime As String In New String() {"UNREGULATED", "REGULATED"}
                Dim flow() As Single = If(regime = "REGULATED", regulated, natural)
                Dim stage(n - 1) As Single
                For i As Integer = 0 To n - 1
                    stage(i) = CSng(Math.Round(1.2 + 0.12 * flow(i) ^ 0.55, 2))
                Next
                dss.ZSRTS("/" & A & "/" & B & "/FLOW//1DAY/" & regime & "/", start, flow, "CFS", "PER-AVG", 0, status)
                dss.ZSRTS("/" & A & "/" & B & "/STAGE//1DAY/" & regime & "/", start, stage, "FEET", "PER-AVG", 0, status)
            Next
            dss.ZCLOSE()
        End Using
    End Sub
End Module
