' Stand-in for the DSS library's pathname helper class clsDom2Dss: only its pathname structure is used.
Public Class clsDom2Dss
    ' The six parts of a DSS pathname /A/B/C/D/E/F/.
    Public Structure typPathname
        Public A As String
        Public B As String
        Public C As String
        Public D As String
        Public E As String
        Public F As String

        Public Shared Function CreateInstance() As typPathname
            Dim pn As New typPathname
            pn.A = "" : pn.B = "" : pn.C = "" : pn.D = "" : pn.E = "" : pn.F = ""
            Return pn
        End Function
    End Structure
End Class
