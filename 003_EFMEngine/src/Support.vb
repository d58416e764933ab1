''' <summary>
''' A Hashtable that enumerates its entries, keys and values in key order: numbers by value,
''' anything else by its text (keys that are objects keep an unspecified order).
''' </summary>
Public Class SortedDictionary
    Inherits Hashtable
    Implements IEnumerable

    Public Overrides Function GetEnumerator() As IDictionaryEnumerator
        Return SortedEntries().GetEnumerator()
    End Function

    Private Function GetEntries() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

    Public Overrides ReadOnly Property Keys() As ICollection
        Get
            Return SortedEntries().Keys
        End Get
    End Property

    Public Overrides ReadOnly Property Values() As ICollection
        Get
            Return SortedEntries().Values
        End Get
    End Property

    Private Function SortedEntries() As Specialized.ListDictionary
        Dim keyList As New ArrayList(MyBase.Keys)
        Dim sorted As New Specialized.ListDictionary
        keyList.Sort(New KeyComparer)
        For Each key As Object In keyList
            sorted.Add(key, Me(key))
        Next
        Return sorted
    End Function

    Private Class KeyComparer
        Implements IComparer

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            If IsNumeric(x) AndAlso IsNumeric(y) Then Return CDbl(x).CompareTo(CDbl(y))
            Return String.CompareOrdinal(x.ToString, y.ToString)
        End Function
    End Class
End Class

''' <summary>A day of the year, as a season limit is entered (m/d or mm/dd).</summary>
Public Class MonthDay
    Public Month As Integer = 1
    Public Day As Integer = 1

    ''' <summary>Parses m/d or mm/dd of a real date (29 February included); raises on anything else.</summary>
    Public Sub SetMonthDay(ByVal text As String)
        Dim m As Match = Regex.Match(text.Trim, "^(\d{1,2})/(\d{1,2})$")
        If Not m.Success OrElse CInt(m.Groups(1).Value) < 1 OrElse CInt(m.Groups(1).Value) > 12 OrElse _
            CInt(m.Groups(2).Value) < 1 OrElse CInt(m.Groups(2).Value) > Date.DaysInMonth(2000, CInt(m.Groups(1).Value)) Then
            Throw New FormatException("""" & text & """ is not a day of the year entered as m/d or mm/dd.")
        End If
        Month = CInt(m.Groups(1).Value)
        Day = CInt(m.Groups(2).Value)
    End Sub

    ''' <summary>mm/dd, e.g. "08/15".</summary>
    Public ReadOnly Property Formatted() As String
        Get
            Return Month.ToString("00") & "/" & Day.ToString("00")
        End Get
    End Property
End Class

''' <summary>Daily values of consecutive days, addressed by day number (QZData.GetDays); -901 = missing.</summary>
Public Class TimeLineArray
    Public DataArray() As Single
    Public ReadOnly FirstDay As Integer

    Public Sub New(ByVal count As Integer, ByVal firstDay As Integer)
        ReDim DataArray(count - 1)
        For i As Integer = 0 To count - 1
            DataArray(i) = -901
        Next
        Me.FirstDay = firstDay
    End Sub

    Public ReadOnly Property Item(ByVal dayNumber As Integer) As Single
        Get
            Return DataArray(dayNumber - FirstDay)
        End Get
    End Property
End Class
