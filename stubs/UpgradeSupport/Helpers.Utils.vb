' Stands in for the upgrade run-time's Helpers.Utils: the VB6 Format function with VB6 format
' patterns, VB6 string-to-number conversion and VB6 text of a date.

Namespace Helpers.Utils

    Public NotInheritable Class StringsHelper

        ''' <summary>
        ''' VB6 Format(value, pattern). A date (or a string that reads as a date and not as a number)
        ''' is formatted with the VB6 date tokens d, m, y in either case, other characters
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

        ' Translates a VB6 date pattern into a .NET custom date pattern: d, m and y in either case are
        ' day, month and year, / and : the separators; any other character stays literal.
        Private Shared Function ToDateFormat(ByVal pattern As String) As String
            Dim sb As New StringBuilder
            For Each c As Char In pattern
                Select Case Char.ToLowerInvariant(c)
                    Case "d"c : sb.Append("d"c)
                    Case "m"c : sb.Append("M"c)
                    Case "y"c : sb.Append("y"c)
                    Case "/"c, ":"c : sb.Append(c)
                    Case Else : sb.Append("\"c).Append(c)
                End Select
            Next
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
