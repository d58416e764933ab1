''' <summary>
''' An EFM project: its properties, flow regimes (QZData, 1-based), relationships (Criterion,
''' 1-based), combo relationships, tags and geographic data, and its .efm file (XML, root
''' EFMModel). The compute part of the class is in the Compute*.vb files.
''' </summary>
Partial Public Class ModelData

    Private mInfo(3) As String
    Public WorkingFolder As String = ""
    Public UseSI As Boolean
    Public CheckMissing As Boolean
    Public PlottingPositionMethodFF As QZData.enuPlotPosns = Global.EFMEngine.QZData.enuPlotPosns.Weibull
    Public PlottingPositionMethodFD As QZData.enuPlotPosns = Global.EFMEngine.QZData.enuPlotPosns.BetaDistributionKimball
    Public ArraysFormat As QZData.enuArraysFormat = Global.EFMEngine.QZData.enuArraysFormat.App1
    Public MissingDataIdentifiers As IDictionary = New SortedDictionary

    Private mConfTrackDesc As XmlElement = New XmlDocument().CreateElement("ConfTrackDesc")
    Private mGeoEFM As New GeoEFM
    Private mProjectTags As New OrderedDictionary
    Private mNextProjectTagID As Integer = 1
    Private mQZs As New List(Of QZData)
    Private mCriteria As New List(Of Criterion)
    Private mPriors As New Dictionary(Of Criterion, Criterion)
    Private mComboRels As New List(Of ProjComboRel)
    Private mNextCritID As Integer = 1
    Private mNextTSID As Integer = 1

#Region "Properties"

    ''' <summary>0 title, 1 author, 2 description, 3 location (txtInfo(0..3)).</summary>
    Public Property Info(ByVal index As Integer) As String
        Get
            Return "" & mInfo(index)
        End Get
        Set(ByVal value As String)
            mInfo(index) = value
        End Set
    End Property

    ''' <summary>The index descriptions (items index, description) that frmIndicesManager edits in place.</summary>
    Public ReadOnly Property ConfTrackDesc() As XmlElement
        Get
            Return mConfTrackDesc
        End Get
    End Property

    Public ReadOnly Property GeoEFMData() As GeoEFM
        Get
            Return mGeoEFM
        End Get
    End Property

    ''' <summary>Replaces the project tags (ProjectTag values).</summary>
    Public WriteOnly Property ProjectTags() As OrderedDictionary
        Set(ByVal value As OrderedDictionary)
            mProjectTags = value
        End Set
    End Property

    Public ReadOnly Property ProjectTagsClone() As OrderedDictionary
        Get
            Dim copy As New OrderedDictionary
            For Each tag As ProjectTag In mProjectTags.Values
                Dim tagCopy As New ProjectTag
                tagCopy.ID = tag.ID
                tagCopy.Name = tag.Name
                copy.Add(Guid.NewGuid.ToString, tagCopy)
            Next
            Return copy
        End Get
    End Property

    Public ReadOnly Property GetNextProjectTagID() As Integer
        Get
            Return mNextProjectTagID
        End Get
    End Property

    Public Sub UpdateNextProjectTagID(ByVal nextID As Integer)
        mNextProjectTagID = nextID
    End Sub

#End Region

#Region "Flow regimes"

    Public ReadOnly Property TimeSeriesRecordFileCount() As Integer
        Get
            Return mQZs.Count
        End Get
    End Property

    Public ReadOnly Property QZData(ByVal index As Integer) As QZData
        Get
            Return mQZs(index - 1)
        End Get
    End Property

    ''' <summary>The regime's name; setting it for index Count + 1 adds a new regime.</summary>
    Public Property TimeSeriesIdentifier(ByVal index As Integer) As String
        Get
            Return mQZs(index - 1).TSIdentifier
        End Get
        Set(ByVal value As String)
            If index = mQZs.Count + 1 Then mQZs.Add(New QZData)
            mQZs(index - 1).TSIdentifier = value
        End Set
    End Property

    Public Property TimeSeriesRecordFile(ByVal index As Integer) As String
        Get
            Return mQZs(index - 1).mTimeSeriesRecordFile
        End Get
        Set(ByVal value As String)
            mQZs(index - 1).mTimeSeriesRecordFile = value
        End Set
    End Property

    Public Property TimeSeriesRecordActive(ByVal index As Integer) As Boolean
        Get
            Return mQZs(index - 1).Active
        End Get
        Set(ByVal value As Boolean)
            mQZs(index - 1).Active = value
        End Set
    End Property

    Public Property TimeSeriesID(ByVal index As Integer) As Integer
        Get
            Return mQZs(index - 1).mID
        End Get
        Set(ByVal value As Integer)
            mQZs(index - 1).mID = value
        End Set
    End Property

    ''' <summary>The reference regime's index, 0 for none.</summary>
    Public Property ReferenceTimeSeriesRecord() As Integer
        Get
            Return mQZs.FindIndex(Function(qz) qz.IsReference) + 1
        End Get
        Set(ByVal value As Integer)
            For i As Integer = 1 To mQZs.Count
                mQZs(i - 1).IsReference = (i = value)
            Next
        End Set
    End Property

    ''' <summary>Hands out the next regime ID.</summary>
    Public Function GetNextTSID() As Integer
        mNextTSID = Math.Max(mNextTSID, MaxID(mQZs.ConvertAll(Function(qz) qz.mID)) + 1)
        GetNextTSID = mNextTSID
        mNextTSID = mNextTSID + 1
    End Function

    Public Sub TimeSeriesDelete(ByVal index As Integer)
        mQZs.RemoveAt(index - 1)
    End Sub

#End Region

#Region "Relationships"

    Public ReadOnly Property CriterionCount() As Integer
        Get
            Return mCriteria.Count
        End Get
    End Property

    ''' <summary>The relationship names in order: position i - 1 (and Value) holds relationship i's name.</summary>
    Public ReadOnly Property CriterionNames() As OrderedDictionary
        Get
            Return Numbered(mCriteria.ConvertAll(Function(c) c.CriterionName))
        End Get
    End Property

    Public Function CriterionByIndex(ByVal index As Integer) As Criterion
        Return mCriteria(index - 1)
    End Function

    ''' <summary>The relationship of that name, Nothing when there is none.</summary>
    Public Function Criterion(ByVal name As String) As Criterion
        Return mCriteria.Find(Function(c) c.CriterionName = name)
    End Function

    Public Function AddNewCriterion() As Criterion
        AddNewCriterion = New Criterion
        AddCriterion(AddNewCriterion)
    End Function

    ''' <summary>Adds the relationship at the end and returns its index.</summary>
    Public Function AddCriterion(ByVal crit As Criterion) As Integer
        mCriteria.Add(crit)
        RenumberPriors()
        Return mCriteria.Count
    End Function

    Public Sub RemoveCriterion(ByVal crit As Criterion)
        ' PriorCriterionNumber is a position: each relationship's prior is kept by reference while
        ' Edit > Relationships > Reorder (remove all, add in the new order) or Delete moves the rest
        For Each c As Criterion In mCriteria
            With c.TimeSeriesSpec
                If .PriorCriterionNumber > 0 AndAlso .PriorCriterionNumber <= mCriteria.Count Then
                    mPriors(c) = mCriteria(.PriorCriterionNumber - 1)
                ElseIf mPriors.ContainsKey(c) AndAlso mCriteria.Contains(mPriors(c)) Then
                    mPriors.Remove(c)
                End If
            End With
        Next
        mCriteria.Remove(crit)
        RenumberPriors()
    End Sub

    ''' <summary>Points each remembered prior number at its relationship's place now, 0 while it is absent.</summary>
    Private Sub RenumberPriors()
        For Each c As Criterion In mCriteria
            If mPriors.ContainsKey(c) Then c.TimeSeriesSpec.PriorCriterionNumber = mCriteria.IndexOf(mPriors(c)) + 1
        Next
    End Sub

    ''' <summary>Hands out the next ID of a relationship or combo relationship.</summary>
    Public Function GetNextCritID() As Integer
        mNextCritID = Math.Max(mNextCritID, Math.Max(MaxID(mCriteria.ConvertAll(Function(c) c.ID)), MaxID(mComboRels.ConvertAll(Function(c) c.ID))) + 1)
        GetNextCritID = mNextCritID
        mNextCritID = mNextCritID + 1
    End Function

    ''' <summary>
    ''' Fills cbo with the relationship names in order, leaving out excludeCriterion; each entry's
    ''' ItemData is the index that CriterionByIndex takes.
    ''' </summary>
    Public Sub PopulateCombobox(ByVal cbo As ComboBox, Optional ByVal excludeCriterion As Criterion = Nothing)
        Fill(cbo, CriterionNames, mCriteria.IndexOf(excludeCriterion) + 1)
    End Sub

#End Region

#Region "Combo relationships"

    Public ReadOnly Property ComboRelCount() As Integer
        Get
            Return mComboRels.Count
        End Get
    End Property

    Public ReadOnly Property ComboRelNames() As OrderedDictionary
        Get
            Return Numbered(mComboRels.ConvertAll(Function(c) c.Name))
        End Get
    End Property

    Public Function ComboRelByIndex(ByVal index As Integer) As ProjComboRel
        Return mComboRels(index - 1)
    End Function

    Public Function ComboRel(ByVal name As String) As ProjComboRel
        Return mComboRels.Find(Function(c) c.Name = name)
    End Function

    Public Function AddNewComboRel() As ProjComboRel
        AddNewComboRel = New ProjComboRel
        AddComboRel(AddNewComboRel)
    End Function

    Public Sub AddComboRel(ByVal rel As ProjComboRel)
        mComboRels.Add(rel)
    End Sub

    Public Sub RemoveComboRel(ByVal rel As ProjComboRel)
        mComboRels.Remove(rel)
    End Sub

    ''' <summary>A relationship was renamed: its layers in the combo relationships follow.</summary>
    Public Sub ComboRenameLayers(ByVal oldName As String, ByVal newName As String)
        For Each rel As ProjComboRel In mComboRels
            rel.RenameLayer(oldName, newName)
        Next
    End Sub

    ''' <summary>A relationship was deleted: its layers leave the combo relationships.</summary>
    Public Sub ComboDeleteLayers(ByVal relationshipName As String)
        For Each rel As ProjComboRel In mComboRels
            rel.DeleteLayer(relationshipName)
        Next
    End Sub

    ''' <summary>Fills cbo with the combo relationship names; ItemData is the index that ComboRelByIndex takes.</summary>
    Public Sub PopulateProjComboRelbox(ByVal cbo As ComboBox, Optional ByVal x As Object = Nothing)
        Fill(cbo, ComboRelNames, 0)
    End Sub

    ' The names numbered 1, 2, ... in order.
    Private Shared Function Numbered(ByVal names As List(Of String)) As OrderedDictionary
        Numbered = New OrderedDictionary
        For i As Integer = 1 To names.Count
            Numbered.Add(i, names(i - 1))
        Next
    End Function

    ' Fills cbo with the numbered names but the one numbered skip; each entry's ItemData is its number.
    Private Shared Sub Fill(ByVal cbo As ComboBox, ByVal names As OrderedDictionary, ByVal skip As Integer)
        Dim itemData As New List(Of Integer)
        cbo.Items.Clear()
        For Each entry As DictionaryEntry In names
            If entry.Key <> skip Then
                cbo.Items.Add(entry.Value)
                itemData.Add(entry.Key)
            End If
        Next
        Helpers.Gui.ListControlHelper.SetItemData(cbo, itemData.ToArray)
    End Sub

#End Region

#Region "The .efm file"

    ''' <summary>Loads the project from an .efm file; raises when it is missing or is not an EFM project.</summary>
    Public Sub ReadFrom(ByVal pathName As String)
        Dim doc As New XmlDocument
        Dim root As XmlElement
        Dim settings As XmlElement

        If Not File.Exists(pathName) Then Throw New FileNotFoundException("The project file " & pathName & " does not exist.", pathName)
        Try
            doc.Load(pathName)
        Catch ex As XmlException
            Throw New InvalidDataException("The project file " & pathName & " is not a valid EFM project: " & ex.Message, ex)
        End Try
        root = doc.DocumentElement
        If root.Name <> "EFMModel" Then Throw New InvalidDataException("The project file " & pathName & " is not a valid EFM project: its root element is " & root.Name & ", not EFMModel.")

        ' The working folder is the project file's folder (as frmMain.SetModelData also sets it).
        WorkingFolder = Path.GetDirectoryName(pathName)
        For i As Integer = 0 To 3
            mInfo(i) = root("Info")(InfoNames(i)).InnerText
        Next
        settings = root("Settings")
        UseSI = GetBool(settings, "UseSI")
        CheckMissing = GetBool(settings, "CheckMissing")
        PlottingPositionMethodFF = CInt(Val(settings.GetAttribute("PlottingPositionMethodFF")))
        PlottingPositionMethodFD = CInt(Val(settings.GetAttribute("PlottingPositionMethodFD")))
        ArraysFormat = CInt(Val(settings.GetAttribute("ArraysFormat")))
        mNextCritID = CInt(Val(settings.GetAttribute("NextCritID")))
        mNextTSID = CInt(Val(settings.GetAttribute("NextTSID")))
        mNextProjectTagID = CInt(Val(settings.GetAttribute("NextProjectTagID")))
        For Each elt As XmlElement In root.SelectNodes("MissingDataIdentifiers/value")
            MissingDataIdentifiers.Add(Val(elt.InnerText), Val(elt.InnerText))
        Next
        mConfTrackDesc = mConfTrackDesc.OwnerDocument.ImportNode(root("ConfTrackDesc"), True)
        For Each elt As XmlElement In root.SelectNodes("ProjectTags/ProjectTag")
            Dim tag As New ProjectTag
            tag.ID = CInt(Val(elt.GetAttribute("ID")))
            tag.Name = elt.GetAttribute("name")
            mProjectTags.Add(Guid.NewGuid.ToString, tag)
        Next
        For Each elt As XmlElement In root.SelectNodes("FileLocations")
            Dim qz As New QZData
            qz.ReadSpecsFrom(elt)
            mQZs.Add(qz)
        Next
        For Each elt As XmlElement In root.SelectNodes("Criteria/Criterion")
            Dim crit As New Criterion
            crit.ReadXML(elt)
            mCriteria.Add(crit)
        Next
        For Each elt As XmlElement In root.SelectNodes("ComboRelationships/ComboRelationship")
            Dim rel As New ProjComboRel
            rel.ReadXML(elt)
            mComboRels.Add(rel)
        Next
        mGeoEFM.GeoEFMNode = New XmlDocument().ImportNode(root("GeoEFM"), True)
    End Sub

    Public Sub WriteTo(ByVal pathName As String)
        AsXML(False, False).OwnerDocument.Save(pathName)
    End Sub

    ''' <summary>The text of the project as WriteTo would save it; equal texts mean equal projects.</summary>
    Public Function MakeCurrentModelDoc() As String
        Return AsXML(False, False).OwnerDocument.OuterXml
    End Function

    ''' <summary>
    ''' The project as the root element (EFMModel) of a new document, which names report.xsl as
    ''' its stylesheet with includeStylesheet.
    ''' </summary>
    Public Function AsXML(ByVal includeStylesheet As Boolean, ByVal networkDrive As Boolean) As XmlElement
        Dim root As XmlElement = NewOutputDocument("EFMModel", If(includeStylesheet, "report.xsl", ""), networkDrive).DocumentElement
        Dim doc As XmlDocument = root.OwnerDocument
        Dim elt As XmlElement
        elt = root.AppendChild(doc.CreateElement("Info"))
        For i As Integer = 0 To 3
            elt.AppendChild(doc.CreateElement(InfoNames(i))).InnerText = Info(i)
        Next
        elt = root.AppendChild(doc.CreateElement("Settings"))
        PutAtt(elt, "UseSI", UseSI)
        PutAtt(elt, "CheckMissing", CheckMissing)
        PutAtt(elt, "PlottingPositionMethodFF", CInt(PlottingPositionMethodFF))
        PutAtt(elt, "PlottingPositionMethodFD", CInt(PlottingPositionMethodFD))
        PutAtt(elt, "ArraysFormat", CInt(ArraysFormat))
        PutAtt(elt, "NextCritID", mNextCritID)
        PutAtt(elt, "NextTSID", mNextTSID)
        PutAtt(elt, "NextProjectTagID", mNextProjectTagID)
        elt = root.AppendChild(doc.CreateElement("MissingDataIdentifiers"))
        For Each value As Object In MissingDataIdentifiers.Values
            elt.AppendChild(doc.CreateElement("value")).InnerText = NumText(value)
        Next
        root.AppendChild(doc.ImportNode(mConfTrackDesc, True))
        elt = root.AppendChild(doc.CreateElement("ProjectTags"))
        For Each tag As ProjectTag In mProjectTags.Values
            Dim eltTag As XmlElement = elt.AppendChild(doc.CreateElement("ProjectTag"))
            PutAtt(eltTag, "ID", tag.ID)
            PutAtt(eltTag, "name", tag.Name)
        Next
        For Each qz As QZData In mQZs
            root.AppendChild(qz.ToXML(doc))
        Next
        elt = root.AppendChild(doc.CreateElement("Criteria"))
        For Each crit As Criterion In mCriteria
            elt.AppendChild(crit.ToXML(doc))
        Next
        elt = root.AppendChild(doc.CreateElement("ComboRelationships"))
        For Each rel As ProjComboRel In mComboRels
            elt.AppendChild(rel.ToXML(doc))
        Next
        root.AppendChild(doc.ImportNode(mGeoEFM.GeoEFMNode, True))
        Return root
    End Function

    Private Shared ReadOnly InfoNames() As String = {"Title", "Author", "Description", "Location"}

    Private Shared Function MaxID(ByVal ids As List(Of Integer)) As Integer
        If ids.Count = 0 Then Return 0
        Return ids.Max
    End Function

#End Region

End Class
