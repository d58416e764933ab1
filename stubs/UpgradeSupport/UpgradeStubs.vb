' Stands in for the upgrade run-time's UpgradeSupport.UpgradeStubs: the VB6 global App object and
' the MSXML 3 parseError of a document, which the upgraded code reaches through these classes.

Namespace UpgradeSupport.UpgradeStubs

    Public NotInheritable Class VB_Global
        Private Shared ReadOnly TheApp As New App

        ''' <summary>VB6 App.</summary>
        Public Shared ReadOnly Property getApp() As App
            Get
                Return TheApp
            End Get
        End Property
    End Class

    Public NotInheritable Class App
        ''' <summary>VB6 App.HelpFile: empty, as no help file is named for the program.</summary>
        Public ReadOnly Property getHelpFile() As String
            Get
                Return ""
            End Get
        End Property
    End Class

    Public NotInheritable Class MSXML2_DOMDocument30
        ''' <summary>
        ''' MSXML parseError of doc: System.Xml reports a parse error as the XmlException being
        ''' handled (Err), so that is returned; with none, an error at line 0 as MSXML gives when
        ''' there was no parse error.
        ''' </summary>
        Public Shared Function getparseError(ByVal doc As Object) As Object
            Dim parseError As XmlException = TryCast(Err.GetException(), XmlException)
            If parseError IsNot Nothing Then Return parseError
            Return New XmlException("", Nothing, 0, 0)
        End Function
    End Class

End Namespace
