' Stands in for Microsoft.VisualBasic.Compatibility.dll (namespace
' Microsoft.VisualBasic.Compatibility.VB6), which Mono does not have: twips/pixels conversion at
' 15 twips per pixel (96 dpi), the VB6 font changes, fixed-length strings, Show with a modal style
' and owner, and validation of the active control.

Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Enum FormShowConstants
        Modal = 1
    End Enum

    ''' <summary>VB6 String * n: the value is cut or padded with spaces to n characters.</summary>
    Public Class FixedLengthString
        Private ReadOnly mMaxChars As Integer
        Private mValue As String

        Public Sub New(ByVal maxChars As Integer)
            mMaxChars = maxChars
            mValue = New String(ChrW(0), maxChars)
        End Sub

        Public Property Value() As String
            Get
                Return mValue
            End Get
            Set(ByVal value As String)
                mValue = If(value.Length >= mMaxChars, value.Substring(0, mMaxChars), value.PadRight(mMaxChars))
            End Set
        End Property
    End Class

    Public Module Support

        Private Const TwipsPerPixel As Single = 15

        Public Function TwipsToPixelsX(ByVal x As Double) As Double
            Return x / TwipsPerPixel
        End Function

        Public Function TwipsToPixelsY(ByVal y As Double) As Double
            Return y / TwipsPerPixel
        End Function

        Public Function PixelsToTwipsX(ByVal x As Double) As Double
            Return x * TwipsPerPixel
        End Function

        Public Function PixelsToTwipsY(ByVal y As Double) As Double
            Return y * TwipsPerPixel
        End Function

        Public Function TwipsPerPixelX() As Single
            Return TwipsPerPixel
        End Function

        ''' <summary>VB6 Form.Show style, owner: style 1 shows form modally over ownerForm.</summary>
        Public Sub ShowForm(ByVal form As Form, ByVal modal As Integer, ByVal ownerForm As Form)
            If modal = FormShowConstants.Modal Then form.ShowDialog(ownerForm) Else form.Show(ownerForm)
        End Sub

        Public Function FontChangeBold(ByVal currentFont As Font, ByVal bold As Boolean) As Font
            Dim style As FontStyle = If(bold, currentFont.Style Or FontStyle.Bold, currentFont.Style And Not FontStyle.Bold)
            Return New Font(currentFont, style)
        End Function

        Public Function FontChangeName(ByVal currentFont As Font, ByVal name As String) As Font
            Return New Font(name, currentFont.Size, currentFont.Style, currentFont.Unit, currentFont.GdiCharSet)
        End Function

        ''' <summary>
        ''' VB6 ValidateControls: raises Validating, then Validated, of the active control of form and
        ''' of the controls that hold it (Mono's ContainerControl.Validate validates nothing); when a
        ''' handler cancels, throws, so that the caller's error handler runs.
        ''' </summary>
        Public Sub ValidateControls(ByVal form As ContainerControl)
            Dim ctl As Control = form.ActiveControl
            Do While TypeOf ctl Is ContainerControl AndAlso CType(ctl, ContainerControl).ActiveControl IsNot Nothing
                ctl = CType(ctl, ContainerControl).ActiveControl
            Loop
            Do While ctl IsNot Nothing AndAlso ctl IsNot form
                Dim e As New ComponentModel.CancelEventArgs
                GetType(Control).GetMethod("OnValidating", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ctl, New Object() {e})
                If e.Cancel Then Throw New InvalidOperationException("A control failed validation.")
                GetType(Control).GetMethod("OnValidated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ctl, New Object() {EventArgs.Empty})
                ctl = ctl.Parent
            Loop
        End Sub

    End Module

End Namespace
