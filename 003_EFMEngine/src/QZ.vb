''' <summary>
''' The result of one relationship for one flow regime: the flow found (Q), its stage (Z), its
''' % exceedance (Freq) and its water year (WY). -901 marks a value that has no result.
''' </summary>
Public Class QZ
    Public ReadOnly Q As Single
    Public ReadOnly Z As Single
    Public ReadOnly Freq As Single
    Public ReadOnly WY As Integer

    Friend Sub New(ByVal q As Single, ByVal z As Single, ByVal freq As Single, ByVal wy As Integer)
        Me.Q = q
        Me.Z = z
        Me.Freq = freq
        Me.WY = wy
    End Sub

    ''' <summary>A result element of its own document: result with the attributes Q, Z, Freq and WY.</summary>
    Public ReadOnly Property AsXML() As XmlElement
        Get
            Dim elt As XmlElement = New XmlDocument().CreateElement("result")
            elt.SetAttribute("Q", NumText(Q))
            elt.SetAttribute("Z", NumText(Z))
            elt.SetAttribute("Freq", NumText(Freq))
            elt.SetAttribute("WY", NumText(WY))
            Return elt
        End Get
    End Property
End Class
