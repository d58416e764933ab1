' Stands in for the upgrade run-time's Helpers.Utils: the VB6 Format function with VB6 format
' patterns, VB6 string-to-number conversion and VB6 text of a date.
Imports System.Globalization
Imports System.Text

Namespace Helpers.Utils

    Public NotInheritable Class StringsHelper

        ''' <summary>
        ''' VB6 Format(value, pattern). A date (or a string that reads as a date and not as a number)
        ''' is formatted with the VB6 date tokens d, m, y, h, n, s in either case, other characters
        ''' such as the 0s of "MM/DD/YYYY 00:00:00" staying literal; a number takes the digit
        ''' placeholders # 0 . , as VB6 does.
        ''' </summary>
        Public Shared Function Format(ByVal value As Object, ByVal formatString As String) As String
            If TypeOf value Is Date OrElse (TypeOf value Is String AndAlso Not IsNumeric(value) AndAlso IsDate(value)) Then
                Return CDate(value).ToString(ToDateFormat(formatString), CultureInfo.CurrentCulture)
            ElseIf IsNumeric(value) Then
                Return CDbl(value).ToString(formatString, CultureInfo.CurrentCulture)
            End If
            Return CStr(value)
        End Function

        ''' <summary>The number that text reads as, 0 when it reads as none (no error).</summary>
        Public Shared Function ToDoubleSafe(ByVal text As String) As Double
            Dim result As Double
            Double.TryParse(text, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, result)
            Return result
        End Function

        ' Translates a VB6 date pattern into a .NET custom date pattern. m after h is the minute.
        Private Shared Function ToDateFormat(ByVal pattern As String) As String
            Dim sb As New StringBuilder
            Dim i As Integer = 0
            Dim afterHour As Boolean = False
            While i < pattern.Length
                Dim c As Char = Char.ToLowerInvariant(pattern(i))
                Dim n As Integer = 1
                While i + n < pattern.Length AndAlso Char.ToLowerInvariant(pattern(i + n)) = c
                    n += 1
                End While
                Select Case c
                    Case "d"c
                        sb.Append(New String("d"c, Math.Min(n, 4)))
                    Case "y"c
                        sb.Append(If(n >= 3, "yyyy", "yy"))
                    Case "m"c
                        sb.Append(New String(If(afterHour, "m"c, "M"c), Math.Min(n, If(afterHour, 2, 4))))
                    Case "n"c
                        sb.Append(New String("m"c, Math.Min(n, 2)))
                    Case "h"c
                        sb.Append(New String("H"c, Math.Min(n, 2)))
                    Case "s"c
                        sb.Append(New String("s"c, Math.Min(n, 2)))
                    Case "/"c, ":"c
                        sb.Append(pattern, i, n)
                    Case Else
                        For k As Integer = 0 To n - 1
                            sb.Append("\"c).Append(pattern(i + k))
                        Next
                End Select
                If Char.IsLetter(c) Then afterHour = (c = "h"c)
                i += n
            End While
            If sb.Length = 1 Then sb.Insert(0, "%"c)
            Return sb.ToString()
        End Function
    End Class

    Public NotInheritable Class DateTimeHelper
        ''' <summary>The VB6 text of a date (CStr): the date alone at midnight, else date and time.</summary>
        Public Overloads Shared Function ToString(ByVal value As Date) As String
            Return CStr(value)
        End Function
    End Class

End Namespace
