' Stand-in for the outside installer "Rolling River.exe" that Help > Install Demo starts from the
' program folder. It puts a small sample project into the user's Documents folder: a DSS
' stand-in file with daily flow and stage of water years 2001-2004 at one gauge, unregulated and
' below a reservoir, and an .efm project with these two flow regimes and two relationships.
Module RollingRiver
    Private Const A As String = "ROLLING RIVER"
    Private Const B As String = "MILLBROOK"

    Sub Main()
        Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "Rolling River")
        Directory.CreateDirectory(folder)
        Dim dssFile As String = Path.Combine(folder, "Rolling River.dss")
        File.Delete(dssFile)
        WriteSeries(dssFile)
        MessageBox.Show("The Rolling River demonstration project was installed in" & vbCrLf & folder & vbCrLf & vbCrLf & _
                        "Open ""Rolling River.efm"" there with File - Open...", "Rolling River", MessageBoxButtons.OK, MessageBoxIcon.Information)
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
