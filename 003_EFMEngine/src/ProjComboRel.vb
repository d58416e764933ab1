''' <summary>
''' A combo relationship (Combo tab): a primary layer (cboPrimaryLayer(0)) and up to 15 rows
''' (cboAction(i), cboConnectedLayer(i), i = 0..14), of which the first ConnectedLayerCount are
''' in use. Layers are relationship names.
''' </summary>
Public Class ProjComboRel
    Public Const MaxConnectedLayers As Integer = 15

    Public ID As Integer
    Public Name As String = ""
    Public PrimaryLayer As String = ""
    Public Action(MaxConnectedLayers - 1) As String
    Public ConnectedLayer(MaxConnectedLayers - 1) As String
    Public ConnectedLayerCount As Integer

    ''' <summary>Renames a relationship wherever this combo names it.</summary>
    Friend Sub RenameLayer(ByVal oldName As String, ByVal newName As String)
        If PrimaryLayer = oldName Then PrimaryLayer = newName
        For i As Integer = 0 To ConnectedLayerCount - 1
            If ConnectedLayer(i) = oldName Then ConnectedLayer(i) = newName
        Next
    End Sub

    ''' <summary>Drops a deleted relationship: as primary layer it becomes "", its rows are removed.</summary>
    Friend Sub DeleteLayer(ByVal layerName As String)
        Dim kept As Integer = 0
        If PrimaryLayer = layerName Then PrimaryLayer = ""
        For i As Integer = 0 To ConnectedLayerCount - 1
            If ConnectedLayer(i) <> layerName Then
                Action(kept) = Action(i)
                ConnectedLayer(kept) = ConnectedLayer(i)
                kept = kept + 1
            End If
        Next
        For i As Integer = kept To ConnectedLayerCount - 1
            Action(i) = Nothing
            ConnectedLayer(i) = Nothing
        Next
        ConnectedLayerCount = kept
    End Sub

    Friend Function ToXML(ByVal doc As XmlDocument) As XmlElement
        Dim elt As XmlElement = doc.CreateElement("ComboRelationship")
        PutAtt(elt, "ID", ID)
        PutAtt(elt, "name", Name)
        PutAtt(elt, "PrimaryLayer", PrimaryLayer)
        For i As Integer = 0 To ConnectedLayerCount - 1
            Dim row As XmlElement = elt.AppendChild(doc.CreateElement("Layer"))
            PutAtt(row, "Action", "" & Action(i))
            PutAtt(row, "ConnectedLayer", "" & ConnectedLayer(i))
        Next
        Return elt
    End Function

    Friend Sub ReadXML(ByVal elt As XmlElement)
        ID = CInt(Val(elt.GetAttribute("ID")))
        Name = elt.GetAttribute("name")
        PrimaryLayer = elt.GetAttribute("PrimaryLayer")
        For Each row As XmlElement In elt.SelectNodes("Layer")
            Action(ConnectedLayerCount) = row.GetAttribute("Action")
            ConnectedLayer(ConnectedLayerCount) = row.GetAttribute("ConnectedLayer")
            ConnectedLayerCount = ConnectedLayerCount + 1
        Next
    End Sub
End Class
