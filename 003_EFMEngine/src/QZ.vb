Imports System.Xml

''' <summary>
''' The result of one relationship for one flow regime: the flow found (Q), its stage (Z), its
''' % exceedance (Freq) and its water year (WY). -901 marks a value that has no result.
''' </summary>
Public Class QZ
    Private mQ As Single = -901
    Private mZ As Single = -901
    Private mFreq As Single = -901
    Private mWY As Integer = -901

    Friend Sub New(ByVal q As Single, ByVal z As Single, ByVal freq As Single, ByVal wy As Integer)
        mQ = q
        mZ = z
        mFreq = freq
        mWY = wy
    End Sub

    Public ReadOnly Property Q() As Single
        Get
            Return mQ
        End Get
    End Property

    Public ReadOnly Property Z() As Single
        Get
            Return mZ
        End Get
    End Property

    Public ReadOnly Property Freq() As Single
        Get
            Return mFreq
        End Get
    End Property

    Public ReadOnly Property WY() As Integer
        Get
            Return mWY
        End Get
    End Property

    ''' <summary>A result element of its own document: result with the attributes Q, Z, Freq and WY.</summary>
    Public ReadOnly Property AsXML() As XmlElement
        Get
            Dim elt As XmlElement = New XmlDocument().CreateElement("result")
            elt.SetAttribute("Q", NumText(mQ))
            elt.SetAttribute("Z", NumText(mZ))
            elt.SetAttribute("Freq", NumText(mFreq))
            elt.SetAttribute("WY", NumText(mWY))
            Return elt
        End Get
    End Property
End Class
