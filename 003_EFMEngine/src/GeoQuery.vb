''' <summary>A tag of the project (Edit > Geoquery tags).</summary>
Public Class ProjectTag
    Public ID As Integer
    Public Name As String = ""
End Class

''' <summary>A project tag as one relationship uses it, with its description and query.</summary>
Public Class GeoQueryTag
    Public ID As Integer
    Public Name As String = ""
    Public TagDescription As String = ""
    Public QueryESRI As String = ""
End Class

''' <summary>
''' The tags of one relationship, in order. Items are 1-based; enumerating gives DictionaryEntry
''' items whose Value is the GeoQueryTag.
''' </summary>
Public Class GeoQueryTags
    Implements IEnumerable

    Private mTags As New OrderedDictionary

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return mTags.GetEnumerator()
    End Function

    Public ReadOnly Property Count() As Integer
        Get
            Return mTags.Count
        End Get
    End Property

    Public ReadOnly Property Item(ByVal index As Integer) As GeoQueryTag
        Get
            Return mTags(index - 1)
        End Get
    End Property

    ''' <summary>The tag of that name (names are compared as they are now), or Nothing.</summary>
    Public Function GetByName(ByVal name As String) As GeoQueryTag
        For Each tag As GeoQueryTag In mTags.Values
            If tag.Name = name Then Return tag
        Next
        Return Nothing
    End Function

    Public Sub Add(ByVal tag As GeoQueryTag)
        mTags.Add(Guid.NewGuid.ToString, tag)
    End Sub

    Public Sub Remove(ByVal index As Integer)
        mTags.RemoveAt(index - 1)
    End Sub

    Public Sub RemoveByName(ByVal name As String)
        For i As Integer = mTags.Count To 1 Step -1
            If Item(i).Name = name Then Remove(i)
        Next
    End Sub

    ''' <summary>The tag names joined with ", ".</summary>
    Public ReadOnly Property FormTagsString() As String
        Get
            Dim names As New List(Of String)
            For Each tag As GeoQueryTag In mTags.Values
                names.Add(tag.Name)
            Next
            Return String.Join(", ", names.ToArray)
        End Get
    End Property

    Friend Function Clone() As GeoQueryTags
        Dim copy As New GeoQueryTags
        copy.ReadXML(ToXML(New XmlDocument))
        Return copy
    End Function

    Friend Function ToXML(ByVal doc As XmlDocument) As XmlElement
        Dim elt As XmlElement = doc.CreateElement("GeoQueryTags")
        For Each tag As GeoQueryTag In mTags.Values
            Dim eltTag As XmlElement = elt.AppendChild(doc.CreateElement("GeoQueryTag"))
            PutAtt(eltTag, "ID", tag.ID)
            PutAtt(eltTag, "name", tag.Name)
            PutAtt(eltTag, "description", tag.TagDescription)
            PutAtt(eltTag, "query", tag.QueryESRI)
        Next
        Return elt
    End Function

    Friend Sub ReadXML(ByVal elt As XmlElement)
        For Each eltTag As XmlElement In elt.SelectNodes("GeoQueryTag")
            Dim tag As New GeoQueryTag
            tag.ID = CInt(Val(eltTag.GetAttribute("ID")))
            tag.Name = eltTag.GetAttribute("name")
            tag.TagDescription = eltTag.GetAttribute("description")
            tag.QueryESRI = eltTag.GetAttribute("query")
            Add(tag)
        Next
    End Sub
End Class

''' <summary>
''' The project's geographic (spatial layer) data, kept as the GeoEFM element of the .efm file.
''' Its elements name flow regimes, relationships, combos, layers and tags.
''' </summary>
Public Class GeoEFM
    Private mNode As XmlNode = New XmlDocument().CreateElement("GeoEFM")

    Public Property GeoEFMNode() As XmlNode
        Get
            Return mNode
        End Get
        Set(ByVal value As XmlNode)
            mNode = value
        End Set
    End Property

    ''' <summary>
    ''' Renames oldName to newName in every element of the given kind ("FlowRegime",
    ''' "Relationship", "ComboRelationship", "PrimaryLayer", "ConnectedLayer", "Tag"): in its
    ''' name attribute, or in its text when it has no child elements.
    ''' </summary>
    Public Sub RenameElements(ByVal elementKind As String, ByVal oldName As String, ByVal newName As String)
        For Each elt As XmlElement In mNode.SelectNodes("descendant-or-self::" & elementKind).Cast(Of XmlElement)().ToList()
            If elt.GetAttribute("name") = oldName Then elt.SetAttribute("name", newName)
            If elt.SelectSingleNode("*") Is Nothing AndAlso elt.InnerText = oldName Then elt.InnerText = newName
        Next
    End Sub
End Class
