''' <summary>The output documents of the compute (efmoutput.xml and efmdatasummary.xml).</summary>
Partial Public Class ModelData

    ''' <summary>
    ''' An element named elementName as the root of a new output document that names EFMstats.xsl
    ''' as its stylesheet, with the project's title, units and the time of the compute.
    ''' </summary>
    Public Function NewResultOutputElt(ByVal elementName As String, ByVal networkDrive As Boolean) As XmlElement
        Dim root As XmlElement = NewOutputDocument(elementName, "EFMstats.xsl", networkDrive).DocumentElement
        root.SetAttribute("title", Info(0))
        root.SetAttribute("flowunits", If(UseSI, "cms", "cfs"))
        root.SetAttribute("stageunits", If(UseSI, "m", "ft"))
        root.SetAttribute("computed", Now.ToString("yyyy-MM-dd HH:mm"))
        Return root
    End Function

    ''' <summary>A new document naming datasummary.xsl, with root elementName for the project file projectFileName.</summary>
    Public Function NewSummaryDataOutputElt(ByVal elementName As String, ByVal projectFileName As String, ByVal networkDrive As Boolean) As XmlDocument
        Dim doc As XmlDocument = NewOutputDocument(elementName, "datasummary.xsl", networkDrive)
        doc.DocumentElement.SetAttribute("project", projectFileName)
        doc.DocumentElement.SetAttribute("title", Info(0))
        doc.DocumentElement.SetAttribute("computed", Now.ToString("yyyy-MM-dd HH:mm"))
        Return doc
    End Function

    ' A new document with root elementName that names styleSheet ("" none): the program's own copy
    ' unless the output is on a network drive or the program has none, then the copy beside the output.
    Private Function NewOutputDocument(ByVal elementName As String, ByVal styleSheet As String, ByVal networkDrive As Boolean) As XmlDocument
        Dim doc As New XmlDocument
        Dim programStylesheet As String = Path.Combine(Application.StartupPath, styleSheet)
        doc.AppendChild(doc.CreateXmlDeclaration("1.0", "utf-8", Nothing))
        If styleSheet <> "" Then
            If Not networkDrive AndAlso File.Exists(programStylesheet) Then styleSheet = New Uri(programStylesheet).AbsoluteUri
            doc.AppendChild(doc.CreateProcessingInstruction("xml-stylesheet", "type=""text/xsl"" href=""" & styleSheet & """"))
        End If
        doc.AppendChild(doc.CreateElement(elementName))
        Return doc
    End Function

End Class
