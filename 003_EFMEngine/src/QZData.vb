''' <summary>
''' A flow regime: a paired time series of flow (Q) and stage (Z) in a record file. This part
''' holds its specification as the .efm file keeps it (a FileLocations element); the data and
''' the compute are in the Compute*.vb files.
''' </summary>
Partial Public Class QZData

    ''' <summary>Plotting-position methods (Plotting position menus: mnuPPff, mnuPPfd).</summary>
    Public Enum enuPlotPosns
        Weibull = 0
        filliben = 1
        hazan = 2
        blom = 3
        cunnane = 4
        Gringorten = 5
        BetaDistributionKimball = 6
    End Enum

    ''' <summary>
    ''' Format of the computation arrays (mnuArrays(0..2)). formatGARNEMEX2005Text: XML and text
    ''' arrays; formatGARNEMEX2005TextAndRTS: those and arrays.dss; formatRTS: arrays.dss.
    ''' </summary>
    Public Enum enuArraysFormat
        App1 = 0
        AllSingle = 1
        AllDouble = 2
        formatGARNEMEX2005Text = App1
        formatGARNEMEX2005TextAndRTS = AllSingle
        formatRTS = AllDouble
    End Enum

    ' Day numbers count from 31 December 1899 (day 0), so 1 January 1900 is day 1.
    Private Shared ReadOnly DayZero As Date = #12/31/1899#

    ' The specification: name (Identifier), active, reference, record file and ID.
    Public TSIdentifier As String = ""
    Public Active As Boolean = True
    Public IsReference As Boolean
    Friend mTimeSeriesRecordFile As String = ""
    Friend mID As Integer
    Private mDSSInfo As XmlElement = New XmlDocument().CreateElement("DSSinfo")

    ' Set by the compute before Populate (from ModelData, and the project's name).
    Public MissingDataIdentifiers As IDictionary
    Public UseSI As Boolean
    Public CheckMissing As Boolean
    Public ProjectName As String = ""

    Public Shared Function GetDays(ByVal d As Date) As Integer
        Return CInt((d.Date - DayZero).TotalDays)
    End Function

    Public Shared Function GetDate(ByVal dayNumber As Integer) As Date
        Return DayZero.AddDays(dayNumber)
    End Function

    ''' <summary>
    ''' The DSS pathname parts and period of the record, as attributes ApartFlow, BpartFlow,
    ''' CpartFlow, FpartFlow, ApartStage, BpartStage, CpartStage, FpartStage, starting, ending and
    ''' RatingCurve ("true" when the stage record is a FLOW-STAGE rating curve). Edited in place.
    ''' </summary>
    Public ReadOnly Property DSSInfo() As XmlElement
        Get
            Return mDSSInfo
        End Get
    End Property

    ''' <summary>The regime names a record file to read.</summary>
    Public ReadOnly Property Valid() As Boolean
        Get
            Return mTimeSeriesRecordFile.Length > 0
        End Get
    End Property

    ''' <summary>
    ''' Takes the specification from a FileLocations element (attributes active, reference, ID;
    ''' children Identifier, TimeSeriesRecordFile, DSSinfo).
    ''' </summary>
    Public Sub ReadSpecsFrom(ByVal elemFileLocation As XmlElement)
        Active = GetBool(elemFileLocation, "active")
        IsReference = GetBool(elemFileLocation, "reference")
        mID = CInt(Val(elemFileLocation.GetAttribute("ID")))
        TSIdentifier = elemFileLocation("Identifier").InnerText
        mTimeSeriesRecordFile = elemFileLocation("TimeSeriesRecordFile").InnerText
        mDSSInfo = mDSSInfo.OwnerDocument.ImportNode(elemFileLocation("DSSinfo"), True)
    End Sub

    ''' <summary>The specification as a FileLocations element of doc.</summary>
    Friend Function ToXML(ByVal doc As XmlDocument) As XmlElement
        Dim elt As XmlElement = doc.CreateElement("FileLocations")
        PutAtt(elt, "active", Active)
        PutAtt(elt, "reference", IsReference)
        PutAtt(elt, "ID", mID)
        elt.AppendChild(doc.CreateElement("Identifier")).InnerText = TSIdentifier
        elt.AppendChild(doc.CreateElement("TimeSeriesRecordFile")).InnerText = mTimeSeriesRecordFile
        elt.AppendChild(doc.ImportNode(mDSSInfo, True))
        Return elt
    End Function

End Class
