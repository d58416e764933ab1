''' <summary>Reading and writing the attributes of the .efm file.</summary>
Friend Module ModelXml

    ''' <summary>Booleans as "true"/"false", numbers with a "." decimal point (Val reads them back).</summary>
    Friend Sub PutAtt(ByVal elt As XmlElement, ByVal name As String, ByVal value As Object)
        If TypeOf value Is Boolean Then
            elt.SetAttribute(name, CStr(value).ToLower)
        Else
            elt.SetAttribute(name, NumText(value))
        End If
    End Sub

    Friend Function NumText(ByVal value As Object) As String
        Return Convert.ToString(value, CultureInfo.InvariantCulture)
    End Function

    Friend Function GetBool(ByVal elt As XmlElement, ByVal name As String) As Boolean
        Return elt.GetAttribute(name).ToLower = "true"
    End Function

End Module
