' Lets the user view and edit the list of numeric missing-data identifiers held in the loaded
' model of the main form. On load, the model's identifiers are copied into a private working
' dictionary. Add, Delete and Rename open modal dialogs and change only that working copy,
' refreshing the label and enabling Apply and OK. Apply (or OK, which calls Apply when changes are
' pending) writes the working copy back to the model. A shared default instance is created on
' demand, in the VB6 style.
Imports System.Text

Friend Class frmMissingDataIdentifiers
	Inherits System.Windows.Forms.Form
    Private Shared m_vb6FormDefInstance As frmMissingDataIdentifiers
    Private Shared m_InitializingDefInstance As Boolean

    Private visualControls() As String = New String() {"components", "ToolTipMain", "cmdCancel", "cmdOK", "cmdApply", "cmdAdd", "cmdDelete", "cmdRename", "lblMissingData", "lblMValue", "fraMissingDataIdentifiers"}

    ''' <summary>
    ''' Working copy of the identifiers; each entry uses the Double as both key and value, and the
    ''' model sees changes only through cmdApply_Click.
    ''' </summary>
    Private _mdictMDI As System.Collections.IDictionary = Nothing

    ''' <summary>
    ''' Returns the shared instance, building a new one when none exists or the old one was
    ''' disposed; the flag tells the constructor to register itself as that instance.
    ''' </summary>
    Public Shared Property DefInstance() As frmMissingDataIdentifiers
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmMissingDataIdentifiers()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal value As frmMissingDataIdentifiers)
            m_vb6FormDefInstance = value
        End Set
    End Property

    ''' <summary>
    ''' The constructor passes False, so the Load and Closed handlers come only from the Handles
    ''' clauses; passing True would attach them a second time.
    ''' </summary>
    Public Sub ReLoadForm(ByVal addEvents As Boolean)
        If addEvents Then
            AddHandler Load, AddressOf frmMissingDataIdentifiers_Load
            AddHandler Closed, AddressOf frmMissingDataIdentifiers_Closed
        End If
    End Sub

	Public Sub New()
		MyBase.New()
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				' The first instance becomes the default only when this form's type declares the
				' program entry point; any exception from that lookup is ignored.
				Try 
					'For the start-up form, the first instance created is the default instance.
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
		'This call is required by the Windows Form Designer.
		InitializeComponent()
        ReLoadForm(False)
	End Sub

    ''' <summary>
    ''' Created lazily, so the buttons and Load can use it without a null check.
    ''' </summary>
    Private Property mdictMDI As System.Collections.IDictionary
        Get
            If _mdictMDI Is Nothing Then
                _mdictMDI = New EFMEngine.SortedDictionary
            End If
            Return _mdictMDI
        End Get
        Set(ByVal value As System.Collections.IDictionary)
            _mdictMDI = value
        End Set
    End Property

    ''' <summary>
    ''' Copies each value of the source into the working copy as both key and value; a value already
    ''' present would make Add throw, which is why Load clears first.
    ''' </summary>
    Private Sub SetDictMDI(ByVal dict As System.Collections.IDictionary)
        If dict.Values.Count > 0 Then
            For Each KEY As Object In dict.Keys
                Dim newValue As Object
                newValue = dict(KEY)
                mdictMDI.Add(newValue, newValue)
            Next KEY
        End If
    End Sub

    ''' <summary>
    ''' Replaces the target's contents with the working copy, but does nothing when the copy is
    ''' empty, which is why cmdApply_Click clears the model itself in that case.
    ''' </summary>
    Private Sub SetDict(ByVal dict As System.Collections.IDictionary)
        If mdictMDI.Values.Count > 0 Then
            dict.Clear()
            For Each KEY As Object In mdictMDI.Keys
                Dim newValue As Object
                newValue = mdictMDI(KEY)
                dict.Add(newValue, newValue)
            Next KEY
        End If
    End Sub


    Private Sub frmMissingDataIdentifiers_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Icon = frmMain.DefInstance.Icon


        ' Clearing first discards edits left from an earlier showing of this form.
        mdictMDI.Clear()
        Call SetDictMDI(frmMain.DefInstance.mobjEFM.LoadedModelData.MissingDataIdentifiers)

        Me.lblMissingData.Text = Me.FormValueString(Me.mdictMDI)
        ' Apply and OK stay disabled until an edit is made, so OK is not usable without changes.
        Me.cmdApply.Enabled = False
        Me.cmdOK.Enabled = False

        Call UpdateButtons()

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' Pending changes are written to the model before closing; with none, OK just closes.
        If Me.cmdApply.Enabled = True Then
            cmdApply_Click(Me.cmdApply, New System.EventArgs)
        End If
        Me.Close()
    End Sub


    Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click
        With frmMain.DefInstance
            ' SetDict leaves an empty working copy unwritten, so the model is cleared directly
            ' here.
            If Me.mdictMDI.Count > 0 Then
                Me.SetDict(.mobjEFM.LoadedModelData.MissingDataIdentifiers)
            Else
                .mobjEFM.LoadedModelData.MissingDataIdentifiers.Clear()
            End If
        End With

        ' Once written, nothing is pending until the next edit.
        Me.cmdApply.Enabled = False
        Me.cmdOK.Enabled = False
        Me.cmdCancel.Focus()

    End Sub


    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        Dim value As Double
        Dim sValue As String
        Dim strExists As String = "A missing data identifier exists with this value."
        Dim strNoNumeric As String = "Missing data identifiers must be numeric. The value "

        With frmAdd.DefInstance
            .Text = "Add Identifier"
            .txtName.Text = ""
            .Label5.Text = "Value:"

            ' Highlight the default name
            .txtName.SelectionStart = 0
            .txtName.SelectionLength = strExists.Length
            ' This overrides the length set on the line above; with txtName emptied it becomes 0.
            .txtName.SelectionLength = Len(.txtName.Text)

            ' Show the form and get the results
            Microsoft.VisualBasic.Compatibility.VB6.Support.ShowForm(frmAdd.DefInstance, Microsoft.VisualBasic.Compatibility.VB6.FormShowConstants.Modal, Me)
            ' An empty NewName from the dialog is taken as cancel.
            sValue = .NewName
        End With

        If sValue.Length = 0 Then
            'User cancelled->do nothing

        Else


            ' NumberStyles.Number allows a sign, a decimal point and thousands separators in the
            ' current culture but no exponent, so "-999" is accepted and "1E5" is rejected.
            If Double.TryParse(sValue, Globalization.NumberStyles.Number, Globalization.CultureInfo.CurrentCulture.NumberFormat, value) = False Then
                'new value is not numeric
                MessageBox.Show(strNoNumeric & sValue & " will not be added.", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Dim curValue As String

                ' Duplicate check against the working copy; a non-empty result means the value is
                ' already listed.
                curValue = Me.FindValue(sValue, Me.mdictMDI)

                If curValue.Length > 0 Then
                    MessageBox.Show(strExists, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' The parsed Double, not the typed text, is stored, so "1.0" and "1" count as
                    ' the same identifier.
                    Me.mdictMDI.Add(value, value)
                    Me.lblMissingData.Text = Me.FormValueString(mdictMDI)
                    Me.cmdApply.Enabled = True
                    Me.cmdOK.Enabled = True

                    Me.cmdApply.Focus()
                    Call UpdateButtons()

                End If

            End If

        End If

    End Sub

    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        ' Delete is enabled only when the working copy is not empty (see UpdateButtons), so the
        ' combo gets at least one item and SelectedIndex 0 is valid.
        Using frmDeleteDialog As frmDelete = frmDelete.DefInstance
            With frmDelete.DefInstance

                .Text = "Delete Identifier"
                .Label5.Text = "Value:"
                For Each sKey As String In Me.mdictMDI.Keys
                    .cboName.Items.Add(sKey)

                Next

                .cboName.SelectedIndex = 0


                Microsoft.VisualBasic.Compatibility.VB6.Support.ShowForm(frmDelete.DefInstance, Microsoft.VisualBasic.Compatibility.VB6.FormShowConstants.Modal, Me)

                Dim sName As String
                Dim value As Double

                sName = .DeleteName
                ' Parses with the current culture so that the Double matches the key that was
                ' listed as text.
                Double.TryParse(sName, value)
                'get the numeric value of the value they want to delete

                ' An empty name from the dialog means the user cancelled; 0 is a value like any other.
                If sName.Length > 0 Then
                    ' Removing a key that is not present leaves the dictionary unchanged.
                    Me.mdictMDI.Remove(value)
                    Me.lblMissingData.Text = Me.FormValueString(mdictMDI)
                    Me.cmdApply.Enabled = True
                    Me.cmdOK.Enabled = True

                    Me.cmdApply.Focus()

                    Call UpdateButtons()

                End If
            End With
        End Using


    End Sub


    ''' <summary>
    ''' Builds a comma-separated list of the keys in enumeration order. Keys are written into the
    ''' array from the end and read back from the end, which cancels out: keys 1, 2, 3 fill the
    ''' array as 3, 2, 1, and reading index 2 down to 0 gives "1, 2, 3". An empty dictionary gives
    ''' an array of length 0, the loop does not run, and the result is "".
    ''' </summary>
    Public Function FormValueString(ByVal dictValues As IDictionary) As String
        Dim sString As StringBuilder
        Dim currentindex As Integer
        Dim bFirstvalue As Boolean
        Dim value As String
        Dim i As Integer

        sString = New StringBuilder

        bFirstvalue = True
        Dim organizedValues(dictValues.Keys.Count - 1) As String
        currentindex = dictValues.Keys.Count - 1

        sString = New StringBuilder("")
        ' Each key is converted to its String form as it is read into value.
        For Each value In dictValues.Keys
            organizedValues(currentindex) = value
            currentindex = currentindex - 1
        Next value

        For i = organizedValues.Length - 1 To 0 Step -1

            If bFirstvalue = True Then

                sString = New StringBuilder(organizedValues(i))

                bFirstvalue = False
            Else
                sString.Append(", " & organizedValues(i))

            End If

        Next i
        FormValueString = sString.ToString

    End Function

    ''' <summary>
    ''' Converts the text with CDbl, so callers must pass text that has already parsed as a number;
    ''' returns the stored value as text, or an empty string when it is absent.
    ''' </summary>
    Private Function FindValue(ByVal Value As String, ByVal dictValues As IDictionary) As String

        If dictValues.Contains(CDbl(Value)) Then

            Return CStr(dictValues(CDbl(Value)))
        Else
            'value not found
            Return ""

        End If


    End Function

    Private Sub cmdRename_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRename.Click
        Dim parsedValue As Double
        Dim value As Double
        Dim oldValue As Double
        Dim strExists As String = "A missing data identifier exists with this value."
        Dim strNoNumeric As String = "Missing data identifiers must be numeric. The value "

        ' As with Delete, the combo is filled from a non-empty working copy, so selecting index 0
        ' is valid.
        Using frmRenameDialog As frmRename = frmRename.DefInstance
            With frmRename.DefInstance
                .Text = "Change Identifier"
                For Each sValue As String In Me.mdictMDI.Keys
                    .cboExisting.Items.Add(sValue)

                Next
                .cboExisting.SelectedIndex = 0
                ' The new value starts as the selected existing one, and it is highlighted so
                ' typing replaces it.
                .txtName.Text = .cboExisting.Text
                .Label5.Text = "Existing:"
                .Label1.Text = "New value:"

                ' Highlight the default name
                .txtName.SelectionStart = 0
                .txtName.SelectionLength = Len(.cboExisting.Text)

                ' Show the form and get the results
                Microsoft.VisualBasic.Compatibility.VB6.Support.ShowForm(frmRename.DefInstance, Microsoft.VisualBasic.Compatibility.VB6.FormShowConstants.Modal, Me)

                ' OldName and NewName are parsed after the dialog closes; the OldName value is the
                ' key removed below.
                Double.TryParse(.NewName, value)
                Double.TryParse(.OldName, oldValue)
            End With
        End Using

        If value = 0 Then
            'User cancelled->do nothing

        Else


            If Double.TryParse(CStr(value), Globalization.NumberStyles.Number, Globalization.CultureInfo.CurrentCulture.NumberFormat, parsedValue) = False Then
                'new  value  is not numeric
                MessageBox.Show(strNoNumeric & CStr(value) & " will not be added.", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' When the new value equals the old one, it is found here and reported as
                ' existing, so nothing changes.
                Dim curValue As String = Me.FindValue(CStr(value), Me.mdictMDI)

                If curValue.Length > 0 Then
                    MessageBox.Show(strExists, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' The old value is removed before the new one is added; the count stays the
                    ' same, so UpdateButtons is not needed.
                    Me.mdictMDI.Remove(oldValue)
                    Me.mdictMDI.Add(value, value)
                    Me.lblMissingData.Text = Me.FormValueString(mdictMDI)
                    Me.cmdApply.Enabled = True
                    Me.cmdOK.Enabled = True

                    Me.cmdApply.Focus()
                End If

            End If


        End If

    End Sub

    ''' <summary>
    ''' Delete and Rename are enabled only while the working copy has entries, which both dialogs
    ''' rely on when they select the first combo item.
    ''' </summary>
    Private Sub UpdateButtons()

        If Me.mdictMDI.Count = 0 Then
            Me.cmdDelete.Enabled = False
            Me.cmdRename.Enabled = False

        Else
            Me.cmdDelete.Enabled = True
            Me.cmdRename.Enabled = True

        End If

    End Sub

    Private Sub frmMissingDataIdentifiers_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed

    End Sub
End Class
