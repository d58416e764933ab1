Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility

Imports EFMEngine.Support
Imports Helpers.Gui
Imports Helpers.Utils

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Event handlers "

	''' <summary>
	''' A radio button was selected in the Region Parameterization frame.
	''' </summary>
	''' <param name="eventSender"></param>
	''' <param name="eventArgs"></param>
    ''' <remarks>This is a result of either selecting a new model from the toolbar, or by clicking on the button array.</remarks>
	Private Sub optRateParam_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optRateParam_0.CheckedChanged, _optRateParam_1.CheckedChanged


		' Both buttons raise CheckedChanged on one switch. Reacting only to the newly checked one
		' updates the captions once.
		If CBool(eventSender.Checked) Then
			'Part of initializing a new model!
			If isInitializingComponent Then Exit Sub

			UpdateUnitsCaptions()
		End If

	End Sub

    ''' <summary>
    ''' Time Series specification changed
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
	Private Sub optTSanalysisType_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optTSanalysisType_1.CheckedChanged, _optTSanalysisType_0.CheckedChanged

		If CBool(eventSender.Checked) Then
			' Controls are being set while a model initializes, so no syncing happens yet.
			If isInitializingComponent Then Exit Sub

            SyncControls()
            'Make sure that only the Individual or % exceedance measure is checked.
			Call cbTimeSeriesSpec_CheckStateChanged(cbTimeSeriesSpec(0), New System.EventArgs())
		End If

	End Sub

    ''' <summary>
    ''' The tab control was changed
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
	Private Sub SSTab1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSTab1.SelectedIndexChanged

        Dim bCancel As Boolean

        Select Case SSTab1PreviousTab
            Case 1
                ValidateRelationshipControls(bCancel)
                If bCancel Then

                    ' The SetSelectedIndex call below raises this event again. This flag makes
                    ' that nested call skip the saves and SyncControls, so the rejected tab change
                    ' leaves no trace.
                    isSSTab1SelectedIndexChanged = True

                Helpers.Gui.SSTabHelper.SetSelectedIndex(SSTab1, SSTab1PreviousTab)
                    isSSTab1SelectedIndexChanged = False
                    Exit Sub
                End If
        End Select
        If Not isSSTab1SelectedIndexChanged Then
            Select Case Helpers.Gui.SSTabHelper.GetSelectedIndex(SSTab1)
                Case 0
                Case 1
                    Call SaveCurrentCriterion()
                Case 2
            End Select

            Select Case SSTab1PreviousTab
                Case 3
                    Call SaveCurrentComboRel()
            End Select

            Call SyncControls()
        End If
        ' This must run last so the next change knows which tab was left, including after the
        ' nested call that the bounce back to tab 1 raises.
        SSTab1PreviousTab = SSTab1.SelectedIndex

	End Sub

    ''' <summary>
    ''' t he user clicked the status bar
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
	Private Sub StatusBar1_PanelClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles msg.Click, refresh_Renamed.Click
		Dim panel As System.Windows.Forms.ToolStripStatusLabel = CType(eventSender, System.Windows.Forms.ToolStripStatusLabel)
        ' Only the refresh panel acts on a click, and only while SyncControls has enabled it,
        ' which requires a criterion.
        If panel.Name = "refresh_Renamed" And panel.Enabled Then Call mnuEditRefresh_Click(mnuEditRefresh, New System.EventArgs())
	End Sub

    ''' <summary>
    ''' a key was pressed
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
	Private Sub frmMain_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		' KeyData carries the modifier flags above the low 16 bits, so dividing by &H10000 leaves
		' Shift=1, Control=2 and Alt=4 as a VB6-style mask; for example, Ctrl+Shift gives 3.
		Dim Shift As Integer = eventArgs.KeyData \ &H10000


        If Helpers.Gui.SSTabHelper.GetSelectedIndex(SSTab1) = 1 And Len(cmbCriterionSelector.Text) > 0 Then
            With cmbCriterionSelector
                On Error GoTo Err_Handler
                If eventArgs.KeyCode = System.Windows.Forms.Keys.PageDown Then
                    Call Compatibility.VB6.Support.ValidateControls(Me)
                    ' ValidateControls runs the current control's Validating before the criterion
                    ' switches. The index is clamped, so PageDown on the last item stays there.
                    .SelectedIndex = CInt(IIf(.SelectedIndex < .Items.Count - 1, .SelectedIndex + 1, .Items.Count - 1))
                    KeyCode = 0
                ElseIf eventArgs.KeyCode = System.Windows.Forms.Keys.PageUp Then
                    Call Compatibility.VB6.Support.ValidateControls(Me)
                    ' PageUp stops at the first item.
                    .SelectedIndex = CInt(IIf(.SelectedIndex > 0, .SelectedIndex - 1, 0))
                    KeyCode = 0
                End If
            End With
        End If
        Exit Sub
' Any error while switching criteria is reported only with a beep.
Err_Handler:
        'cbBox_validating ensures that a crit. is selected. If one is not selected
        'it will display a message.
        System.Media.SystemSounds.Beep.Play()

    End Sub

    ''' <summary>
    ''' A condition was selected for a specific TS type (e.g., Max)
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    ''' <remarks>If any other search type is selected (e.g., not Monthly), then
    ''' the max, min, mean, volume, max. def and representative options are deselected.</remarks>
	Private Sub cbTimeSeriesSpec_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cbTimeSeriesSpec_5.CheckStateChanged, _cbTimeSeriesSpec_4.CheckStateChanged, _cbTimeSeriesSpec_3.CheckStateChanged, _cbTimeSeriesSpec_2.CheckStateChanged, _cbTimeSeriesSpec_1.CheckStateChanged, _cbTimeSeriesSpec_0.CheckStateChanged
        If isInitializingComponent Then Exit Sub
        Dim currentIndex As Integer
        Dim isIndividual As Boolean

        ' The sender's position in the control array identifies which box changed. Each CheckState
        ' assignment below raises this handler again for that box before the SyncControls at the
        ' end runs.
        currentIndex = Array.IndexOf(cbTimeSeriesSpec, eventSender)

        If cbTimeSeriesSpec(currentIndex).CheckState = System.Windows.Forms.CheckState.Unchecked Then
            If currentIndex = 0 Then
                ' Unchecking exceedance takes the -50% measure with it, because that measure
                ' depends on exceedance. The combo and caption go back to their fixed-percent
                ' state.
                If cbTimeSeriesSpec(4).CheckState = System.Windows.Forms.CheckState.Checked Then
                    'if the -50% value is checked and the user unchecks Exceedance 
                    'Then uncheck the -50% measure
                    cbTimeSeriesSpec(4).CheckState = System.Windows.Forms.CheckState.Unchecked
                    cmbExceedancePct.Enabled = True
                    cmbExceedancePct.BackColor = System.Drawing.SystemColors.Window
                    cbOptions(1).Text = "&Hypothesis tracking - increased flow will"
                    Call cbOptions_CheckStateChanged(cbOptions(1), New System.EventArgs())
                    Call cbOptions_CheckStateChanged(cbOptions(2), New System.EventArgs())
                End If
            End If
        Else

            '# Get the value of the TS type indicated by "Individual"    
            isIndividual = optTSanalysisType(0).Checked

            If currentIndex = 0 Then
                If isIndividual Then
                    For cnt As Integer = 2 To 3
                        cbTimeSeriesSpec(cnt).CheckState = System.Windows.Forms.CheckState.Unchecked
                    Next
                End If
            ElseIf currentIndex = 4 Then
                'Exceedance % <= 50 ( for individuals ) and 100-% Exceedance <=50 for FDs
                If cbTimeSeriesSpec(0).CheckState = System.Windows.Forms.CheckState.Checked Then
                    ' Option 4 (the -50% mean measure) may stay checked only while exceedance
                    ' (option 0) is checked. Otherwise it is forced back off.
                    cbTimeSeriesSpec(4).CheckState = System.Windows.Forms.CheckState.Checked
                Else
                    cbTimeSeriesSpec(4).CheckState = System.Windows.Forms.CheckState.Unchecked

                End If
            Else
                ' Any index other than 0 and 4, including 5, clears every checked box among 1 to 3
                ' except itself, so at most one of 1 to 3 stays checked.
                For cntIndex As Integer = 1 To 3
                    'Check the cur. index #. If cur. index = cntIndex then do noth.
                    'Also, if cntIndex is not checked then nothing to do.
                    If cntIndex <> currentIndex And cbTimeSeriesSpec(cntIndex).CheckState = System.Windows.Forms.CheckState.Checked Then
                        cbTimeSeriesSpec(cntIndex).CheckState = System.Windows.Forms.CheckState.Unchecked
                    End If
                Next
            End If

            'test to be sure that we don't check the -50% option when a value other than the Exceed is checked (e.g., Max is checked).
            If cbTimeSeriesSpec(0).CheckState = System.Windows.Forms.CheckState.Checked Then

                If currentIndex = 1 Then

                    'only max or min can be checked here.
                    'nothing to do then (for max).

                ElseIf currentIndex = 2 Or currentIndex = 3 Then

                    'these options (-50% and max & min) can not be used with Individual
                    If isIndividual Then
                        'and must be prevented here
                        cbTimeSeriesSpec(0).CheckState = System.Windows.Forms.CheckState.Unchecked
                        ' With Individual analysis, options 2 and 3 cannot be combined with
                        ' exceedance. Both exceedance and the -50% measure are dropped, and the
                        ' percent combo and hypothesis caption are restored.
                        cbTimeSeriesSpec(4).CheckState = System.Windows.Forms.CheckState.Unchecked

                        cmbExceedancePct.Enabled = True
                        cmbExceedancePct.BackColor = System.Drawing.SystemColors.Window
                        cbOptions(1).Text = "&Hypothesis tracking - increased flow will"
                        Call cbOptions_CheckStateChanged(cbOptions(1), New System.EventArgs())
                        Call cbOptions_CheckStateChanged(cbOptions(2), New System.EventArgs())

                    End If
                End If
            End If
        End If

        Call SyncControls()

    End Sub

    ''' <summary>
    ''' The exceedance combobox was changed
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
	Private Sub cmbExceedancePct_SelectionChangeCommitted(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbExceedancePct.SelectionChangeCommitted
        Call SyncExceedance()
	End Sub

    ''' <summary>
    ''' Change the exceedance probability based on a user selection.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SyncExceedance()
        Dim labelText As String
        Dim pct As Single

        labelText = ""

        With cmbExceedancePct

            If .SelectedIndex = -1 Then
                'Get the % exceedance combo value
                pct = CSng(Val(.Text))
            Else
                pct = CSng(.GetListItem(.SelectedIndex))
            End If

        End With

        If optTSanalysisType(0).Checked Then
            ' A percent of 0 has no return period, because 100/0 is undefined, so the label falls
            ' back to n-yr.
            If pct = 0 Then
                lblExYear.Text = "% &exceedance (n-yr)"
            Else
                If pct = -50 Then
                    lblExYear.Text = "% &exceedance (mean)"
                Else
                    ' The label shows the return period 100/pct. For example, 2 gives "50.00", 0.5
                    ' gives "200.0" and 0.05 gives "2000". The format widens as pct shrinks.
                    If (pct) > 1 Then
                        labelText = StringsHelper.Format(100 / pct, "##.00")
                    ElseIf (pct <= 1 And pct > 0.1) Then 
                        labelText = StringsHelper.Format(100 / pct, "###.0")
                    Else
                        labelText = StringsHelper.Format(100 / pct, "####")
                    End If
                    lblExYear.Text = "% &exceedance (" & labelText & "-yr)"
                End If
            End If
        Else
            ' For the other analysis type the percent is a share of time, not a return period.
            If pct = -50 Then
                lblExYear.Text = "% &exceedance (mean)"
            Else
                lblExYear.Text = "% &exceedance (of time)"
            End If
        End If

    End Sub

    ''' <summary>
    ''' The percent exceedance combo box changed.  Be sure it is a legal value.
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
	Private Sub cmbExceedancePct_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cmbExceedancePct.Validating

		Dim Cancel As Boolean = eventArgs.Cancel
		Dim sngPct As Single

        'if percent -50 , dont do any checking
        If Val(cmbExceedancePct.Text) = -50 Then Exit Sub


        With cmbExceedancePct
			' 0, 100 and negative values (other than -50 above) are rejected. The accepted range
			' is 0.00001 to 99.9999.
			sngPct = Val(.Text)
			If sngPct < 0.00001 Or sngPct > 99.9999 Then
				MessageBox.Show("Percent exceedance must be a number between 0 and 100% or equal to -50%.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				Cancel = True
			Else
				' A typed value is matched to an existing list entry or inserted at the top.
				' SyncExceedance then reads it back through the list.
				If .SelectedIndex = -1 Then
					For lngIndex As Integer = 0 To .Items.Count
                        If .GetListItem(lngIndex) = .Text Then
                            .SelectedIndex = lngIndex
                            Exit Sub
                        End If
                    Next
                    .AddItem(.Text, 0)
					.SelectedIndex = 0
				End If
			End If
		End With
		eventArgs.Cancel = Cancel

	End Sub

    ''' <summary>
    ''' The days for calculating the rate of change was modified.
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
	Private Sub cmbRateOfChangeDays_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cmbRateOfChangeDays.Validating

		Dim Cancel As Boolean = eventArgs.Cancel
		Dim intRateDays As Integer

		If cbStatisticalQueryWanted(2).CheckState Then
			With cmbRateOfChangeDays
				intRateDays = CInt(Val(.Text))
				' CInt rounds the Val result, so "2.4" becomes 2. Text that is not a number
				' becomes 0 and is rejected. The check only applies while the rate-of-change query
				' is checked.
				If intRateDays < 2 Or intRateDays > 366 Then
					MessageBox.Show("Rate of change must use a number of days greater than or equal to 2.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
					Cancel = True
				Else
					If .SelectedIndex = -1 Then
						For lngIndex As Integer = 0 To .Items.Count
                            If .GetListItem(lngIndex) = .Text Then
                                .SelectedIndex = lngIndex
                                Exit Sub
                            End If
                        Next
                        .AddItem(.Text, 0)
						.SelectedIndex = 0
					End If
				End If
			End With
		End If

		eventArgs.Cancel = Cancel

	End Sub

    ''' <summary>
    ''' Check the Exceedance option button
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    ''' <remarks>Clicked on the exceedance macro.</remarks>
	Private Sub lblExYear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblExYear.Click

		' Force the exceedance checkbox on!
		cbTimeSeriesSpec(0).CheckState = System.Windows.Forms.CheckState.Checked

	End Sub

	''' <summary>
	''' It's time to stop displaying a warning message in the status bar.
	''' </summary>
	''' <param name="eventSender"></param>
	''' <param name="eventArgs"></param>
	Private Sub tmrFlashCancel_Tick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles tmrFlashCancel.Tick

        With tmrFlashCancel
            ' Disabling the timer makes it one-shot. It undoes the bold that SetMessage set for a
            ' flashed message.
            .Enabled = False
        End With
        With StatusBar1
            .Font = VB6.FontChangeBold(.Font, False)
        End With

	End Sub

	''' <summary>
	''' The user clicked the [...] button on the time series grid
	''' meanning that they are trying to change the TS file name.
	''' </summary>
	''' <param name="eventSender"></param>
	''' <param name="eventArgs"></param>
    ''' <remarks>If the user selects cancel, then replace the file name with the original name.  If the user selects
    ''' OK then handle the new file path.</remarks>
	Private Sub fgTSGrid_ButtonClick(ByVal eventSender As Object, ByVal eventArgs As FlexCell.Grid.ButtonClickEventArgs) Handles fgTSGrid.ButtonClick

        Dim TSLongFileName As String = ""

        ' Only column 4 holds the file picker button.
        If eventArgs.Col <> cGridColFilename Then Exit Sub

        With CommonDialog1Open
            .Title = "Select time series record file"

            ' With no previous folder, the working folder is used if it exists, otherwise My
            ' Documents.
            If mInitDir = "" Then
                If IO.Directory.Exists(WorkingFolder) Then
                    .InitialDirectory = WorkingFolder
                Else
                    .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
                End If
            Else
                .InitialDirectory = mInitDir
            End If
            .Filter = "DSS files (*.dss)|*.dss|Text files (.txt)|*.txt|DAT files (*.dat)|*.dat|CSV files (*.csv)|*.csv|PRN files (*.prn)|*.prn"

            .ShowReadOnly = False
            .CheckFileExists = True
            .CheckPathExists = True
            .CheckPathExists = True

            'IIF method to see if the file-name is in the Grid
            If fgTSGrid.ActiveCell.Text = "" Then
                TSLongFileName = ""
                .FileName = ""
            Else
                ' The grid shows only the file name. mInitDir ends with "\", so joining the two
                ' rebuilds the full path for the dialog.
                .FileName = mInitDir & fgTSGrid.ActiveCell.Text
                TSLongFileName = .FileName
            End If

            ' Cancel leaves both grid cells unchanged.
            If .ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
            fgTSGrid.ActiveCell.Text = System.IO.Path.GetFileName(.FileName)
            ' Column 4 shows the file name and column 17 keeps the full path for later use.
            fgTSGrid.Cell(fgTSGrid.ActiveCell.Row, cGridColFullPath).Text = .FileName
            mInitDir = GetPath(.FileName) 'NOTE: returns with a trailing "\"
        End With

        'Get the last 3 characters (never starting before the first one) and compare them
        'in lower case with DSS (could be DSS, dss, dSS, etc); if so enable dss open button
        cmdOpenDSS.Enabled = (fgTSGrid.ActiveCell.Text.Substring(Math.Max(fgTSGrid.ActiveCell.Text.Length - 3, 0)) _
            ).ToLower = "dss"
	End Sub

    ''' <summary>
    ''' A cell in the time series grid was clicked.
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
	Private Sub fgTSGrid_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles fgTSGrid.Click
        Dim Row As Integer
        With fgTSGrid
            Select Case .ActiveCell.Col

                Case cGridColRef : 'Determine whether the Y/N col has been clicked.

                    'If a TS is currently highlighted then deselect it.
                    For Row = 1 To .Rows - 1
                        ' Column 1 works like a radio group. Every data row is cleared first,
                        ' starting at 1 because row 0 is the header, so exactly one row ends up
                        ' marked.
                        .Cell(Row, .ActiveCell.Col).Text = "0"
                        .Cell(Row, cGridColActive).Locked = False
                    Next Row

                    'Select the time series row for the subsequent geoquery manipulation
                    .Cell(.ActiveCell.Row, .ActiveCell.Col).Text = "1"
                    ' Locking the marked cell stops it from being toggled off by editing.
                    .Cell(.ActiveCell.Row, .ActiveCell.Col).Locked = True
                    'Force a value into the TS pick-list
                    .Cell(.ActiveCell.Row, cGridColActive).Locked = True
                    ' The selected row is forced into the column 2 pick-list and locked there, so
                    ' it cannot be dropped.
                    .Cell(.ActiveCell.Row, cGridColActive).Text = "1"


                    ' Selections are stored only when a criterion exists to hold them.
                    If Not mobjEFM.CurrentCriterion Is Nothing Then
                        'Save the time series selections with the current criterion
                        Call SaveCurrentCriterion()
                    End If

                    ' This enables the Deselect menu on the next SyncControls.
                    mblnDeselectEnabled = True

            End Select

        End With
    End Sub

    ''' <summary>
    ''' User entered data into the duration cell.
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    Private Sub txtDuration_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDuration.Enter

        Call SetDataEntry(Me.txtDuration)

    End Sub

    ''' <summary>
    ''' Only permit digits into the duration text box
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    Private Sub txtDuration_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDuration.KeyPress

        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        ' Only digits (48-57) and backspace (8) are accepted, so a minus sign cannot be typed.
        ' Validating still checks pasted text.
        If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 8 Then
            KeyAscii = 0
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
        ' A rejected key becomes character 0, and Handled was already set for it.
        eventArgs.KeyChar = Convert.ToChar(KeyAscii)

	End Sub

    ''' <summary>
    ''' Be sure that the duration is not negative
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    ''' <remarks>Validating could have been cancelled (t/f).</remarks>
    Private Sub txtDuration_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtDuration.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim dblDuration As Double
        Dim durString As String

        durString = Me.txtDuration.Text.Trim()
        dblDuration = Val(durString)

        ' An empty box is allowed. Only a negative number cancels, and it keeps focus here.
        Cancel = (durString.Length > 0) And dblDuration < 0

        If Cancel Then

            SetMessage("Duration must be non-negative ", True)

        End If

        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' When the user selects a duration text box, select all the content.
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
	Private Sub txtDurationUserDef_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _txtDurationUserDef_1.Enter, _txtDurationUserDef_0.Enter
        Dim crntIndex As Integer

        crntIndex = Array.IndexOf(txtDurationUserDef, eventSender)

		SetDataEntry(txtDurationUserDef(crntIndex))

	End Sub

    ''' <summary>
    ''' Only permit numeric keys into the durationUserDef text box (e.g., txtDurationUserDef(int))
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
	Private Sub txtDurationUserDef_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles _txtDurationUserDef_1.KeyPress, _txtDurationUserDef_0.KeyPress

        Dim crntIndex As Integer
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        crntIndex = Array.IndexOf(txtDurationUserDef, eventSender)
        ' This box also accepts "." (46) and "-" (45). Only one decimal point is allowed.
        If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 8 And KeyAscii <> 46 And KeyAscii <> 45 Then
            KeyAscii = 0
        End If
        If KeyAscii = 46 And txtDurationUserDef(crntIndex).Text.IndexOf("."c) >= 0 Then
            KeyAscii = 0
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
        eventArgs.KeyChar = Convert.ToChar(KeyAscii)

	End Sub

	''' <summary>
	''' Be sure that the user has selected 2 or more days and that the percent is less than 100
	''' </summary>
	''' <param name="intDays"></param>
	''' <param name="sngUserPct"></param>
	''' <returns>True - this is a valid setting, False - the settings are not valid</returns>
	Private Function IsValidUserDuration(ByRef intDays As Integer, ByRef sngUserPct As Single) As Boolean

        ' The percent must be at least 100/intDays. For example, 4 days needs at least 25%. Zero
        ' days makes the bound infinite, so the result is False.
        IsValidUserDuration = sngUserPct >= 100 / intDays And sngUserPct <= 100

	End Function

    ''' <summary>
    ''' User clicked into the flow text box.  Select ALL the content
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
	Private Sub txtLookupFlow_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLookupFlow.Enter

        Call SetDataEntry(Me.txtLookupFlow)

    End Sub

    ''' <summary>
    ''' Only enable numerics and a single decimal place.
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
	Private Sub txtLookupFlow_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLookupFlow.KeyPress

        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 8 And KeyAscii <> 46 And KeyAscii <> 45 Then
            KeyAscii = 0
        End If
        If KeyAscii = 46 And txtLookupFlow.Text.IndexOf("."c) >= 0 Then
            KeyAscii = 0
        End If
        ' A minus sign (45) is accepted only at the start of the text.
        If KeyAscii = 45 And txtLookupFlow.SelectionStart > 0 Then
            KeyAscii = 0
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
        eventArgs.KeyChar = Convert.ToChar(KeyAscii)

	End Sub

    ''' <summary>
    ''' When the user selects the rate of change value box, select the contents.
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
	Private Sub txtRateOfChangeValue_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRateOfChangeValue.Enter

		SetDataEntry(txtRateOfChangeValue)

	End Sub

    Private Sub txtSeasonLimit_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _txtSeasonLimit_1.Enter, _txtSeasonLimit_2.Enter
        Dim crntIndex As Integer

        crntIndex = Array.IndexOf(txtSeasonLimit, eventSender)
        SetDataEntry(txtSeasonLimit(crntIndex))
    End Sub

    Private Sub txtSeasonLimit_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles _txtSeasonLimit_1.KeyPress, _txtSeasonLimit_2.KeyPress
        Dim crntIndex As Integer

        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        crntIndex = Array.IndexOf(txtSeasonLimit, eventSender)

        ' Digits, backspace and one "/" (47) are allowed, to match the m/d form.
        If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 8 And KeyAscii <> 47 Then
            KeyAscii = 0
        End If
        If KeyAscii = 47 And txtSeasonLimit(crntIndex).Text.IndexOf("/"c) >= 0 Then
            KeyAscii = 0
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
        eventArgs.KeyChar = Convert.ToChar(KeyAscii)
    End Sub

    Private Sub txtSeasonLimit_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles _txtSeasonLimit_1.Validating, _txtSeasonLimit_2.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim crntIndex As Integer

        crntIndex = Array.IndexOf(txtSeasonLimit, eventSender)

        Dim monday As New EFMEngine.MonthDay

        On Error GoTo err_handler

        ' Any error raised while parsing or formatting jumps to the message and cancels
        ' validation.
        monday.SetMonthDay(txtSeasonLimit(crntIndex).Text)

        ' The text is rewritten in the standard format on success.
        txtSeasonLimit(crntIndex).Text = monday.Formatted
        Exit Sub

err_handler:
        Cancel = True
        MessageBox.Show("Season must be entered as m/d or mm/dd.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        eventArgs.Cancel = Cancel

    End Sub

    Private Sub txtTsWyIndividual_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTsWyIndividual.Enter

        Call SetDataEntry(Me.txtTsWyIndividual)

    End Sub

    Private Sub txtTsWyIndividual_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTsWyIndividual.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 8 Then
            KeyAscii = 0
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
        eventArgs.KeyChar = Convert.ToChar(KeyAscii)
    End Sub

    Private Sub txtTsWyRange_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _txtTsWyRange_0.Enter, _txtTsWyRange_1.Enter
        Dim crntIndex As Integer

        crntIndex = Array.IndexOf(txtTsWyRange, eventSender)
        SetDataEntry(txtTsWyRange(crntIndex))
    End Sub

#End Region

#Region " Main form helper methods"

    ''' <summary>
    ''' Prepare the widget for data entry.  Select all the content.
    ''' </summary>
    ''' <param name="txt">The txt box in question.</param>
    ''' <remarks></remarks>
    Private Sub SetDataEntry(ByRef txt As System.Windows.Forms.TextBox)

        With txt
            ' Selecting all the text lets the next keystroke replace the old value.
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With

    End Sub

	''' <summary>
	''' Set the Status bar message.
	''' </summary>
    ''' <param name="strMessage">What to say in the status bar.</param>
    ''' <param name="Flash">Do we sound a beep?</param>
	Public Sub SetMessage(ByVal strMessage As String, ByVal Flash As Boolean)

        StatusBar1.Items("msg").Text = strMessage

        ' A flashed message is bolded and beeps. tmrFlashCancel later restores the normal font.
        If Flash Then
            With tmrFlashCancel
                .Enabled = True
            End With

            With StatusBar1
                .Font = VB6.FontChangeBold(.Font, True)
            End With
            System.Media.SystemSounds.Beep.Play()
        End If

    End Sub

    ''' <summary>
    ''' Make sure that the menus and buttons are set/enabled properly.
    ''' </summary>
    ''' <remarks>Make sure that the Global State variable is set properly.</remarks>
	Private Sub SyncControls()
        Dim duration As Boolean

		Dim PlayRelationship As Boolean
        Dim boolIsIndividual As Boolean
		Dim PlayCriteriaOptions As Boolean
		Dim PlayDuration As Boolean
		Dim i As Integer

        'For some reason valid controls keeps validating the Relationships
        'screen when the selected tab changes and it just tests the data
        'programmers sure do like these global variables.
        If mblnDontSync Then Exit Sub

        'Set the caption...
        If Len(mobjEFM.SourcePathname) = 0 Then
            Me.Text = My.Application.Info.Title
        Else
            Me.Text = IO.Path.GetFileName(mobjEFM.SourcePathname) & " - " & My.Application.Info.Title
        End If

        txtEFMPathname.Text = mobjEFM.SourcePathname

        ' Printing applies only to the tab at index 2.
        mnuFilePrint.Enabled = Helpers.Gui.SSTabHelper.GetSelectedIndex(SSTab1) = 2
        mnuFilePrintPreview.Enabled = Helpers.Gui.SSTabHelper.GetSelectedIndex(SSTab1) = 2

        Dim PlayDesc As Boolean
        'Set the visibility of the tabs
        PlayDesc = Not mobjEFM.LoadedModelData Is Nothing
        SSTab1.Visible = PlayDesc
        mnuEdit.Available = PlayDesc
        'The report needs a report.xsl beside the program or beside the model file
        If IO.File.Exists(My.Application.Info.DirectoryPath & "\report.xsl") OrElse Not String.IsNullOrEmpty(mobjEFM.SourcePathname) AndAlso IO.File.Exists(IO.Path.GetDirectoryName(mobjEFM.SourcePathname) & "\report.xsl") Then
            mnuFileReport.Enabled = PlayDesc
        Else
            mnuFileReport.Enabled = False
        End If


        Dim hasCriterion As Boolean

        hasCriterion = False
        PlayRelationship = False

        If PlayDesc Then

            With SSTab1
                ' Refresh requires both a time series in the first grid row and at least one
                ' criterion.
                If Len(fgTSGrid.Cell(1, cGridColIdentifier).Text) > 0 And _
                    mobjEFM.LoadedModelData.CriterionCount > 0 Then hasCriterion = True
                PlayRelationship = Helpers.Gui.SSTabHelper.GetSelectedIndex(SSTab1) = 1

            End With

        End If

        StatusBar1.Items("refresh_Renamed").Enabled = hasCriterion
        mnuEditRefresh.Enabled = hasCriterion
        mnuEditFlowRegimes.Enabled = Helpers.Gui.SSTabHelper.GetSelectedIndex(SSTab1) = 0

        mnuEditRelationships.Enabled = PlayRelationship
        mnuEditRelationshipAdd.Enabled = PlayRelationship
        mnuEditCombo.Enabled = Helpers.Gui.SSTabHelper.GetSelectedIndex(SSTab1) = 3

        If PlayDesc And mblnDeselectEnabled Then
            mnuEditDeselect.Enabled = PlayDesc
        Else
            mnuEditDeselect.Enabled = False
        End If


		If PlayDesc Then  'Set the individual tab
			txtEFMPathname.Text = mobjEFM.SourcePathname
            If mobjEFM.LoadedModelData.CriterionCount > 0 Then
                fraBoundingBox.Visible = True

                fraOptions.Visible = True
                txtCriterionDescription.Enabled = True
                lblDescription.Enabled = True
                mnuEditGeoqueryTags.Enabled = True
            Else
                fraBoundingBox.Visible = False
                fraOptions.Visible = False
                txtCriterionDescription.Text = ""
                txtCriterionDescription.Enabled = False
                lblDescription.Enabled = False
                mnuEditGeoqueryTags.Enabled = False
                mnuEditComboConnectedLayerDelete.Enabled = False
            End If

            '# Get the value of the TS type indicated by "Individual"
            boolIsIndividual = optTSanalysisType(0).Checked
			' Under Option Strict Off the CheckState converts to Boolean, so Checked and
			' Indeterminate both count as true.
			PlayCriteriaOptions = CInt(cbTimeSeriesSpec(4).CheckState)
            PlayDuration = cbStatisticalQueryWanted(2).CheckState = CheckState.Checked

            ' Duration is disabled when exceedance is checked and either the analysis is not
            ' Individual or the rate-of-change query is on, or when option 2 or 3 is checked with
            ' the rate-of-change query on. Example: Individual with exceedance and no rate query
            ' leaves duration enabled.
            duration = Not ((cbTimeSeriesSpec(0).CheckState = CheckState.Checked And (Not boolIsIndividual Or boolIsIndividual And cbStatisticalQueryWanted(2).CheckState = CheckState.Checked)) Or _
                        ((cbTimeSeriesSpec(2).CheckState = CheckState.Checked Or cbTimeSeriesSpec(3).CheckState = CheckState.Checked) And cbStatisticalQueryWanted(2).CheckState = CheckState.Checked))

            cmbDuration.Enabled = duration
            cmbDurationValues.Enabled = duration


            lblDuration(0).Enabled = duration
            lblDuration(1).Enabled = duration

            'If duration selected is tagged as user defined then enable the duration textbox
            If cmbDuration.SelectedIndex >= 0 Then
                ' Item data 3 marks the user-defined duration entry that needs a typed value.
                If cmbDuration.GetItemData(cmbDuration.SelectedIndex) = 3 Then
                    txtDurationUserDef(0).Enabled = duration
                Else
                    txtDurationUserDef(0).Enabled = False
                End If
            Else
                txtDurationUserDef(0).Enabled = False
            End If

            'If duration value selected is tagged as user defined then enable the duration textbox
            If cmbDurationValues.SelectedIndex > 0 Then
                If cmbDurationValues.GetItemData(cmbDurationValues.SelectedIndex) = 3 Then
                    txtDurationUserDef(1).Enabled = duration
                Else
                    txtDurationUserDef(1).Enabled = False
                End If
            Else
                txtDurationUserDef(1).Enabled = False
            End If


            If optTSanalysisType(1).Checked And cbTimeSeriesSpec(0).CheckState = CheckState.Checked Then
				' The guard makes any SyncControls call raised by this check change return at once
				' instead of recursing.
				mblnDontSync = True
                cbStatisticalQueryWanted(2).CheckState = CheckState.Unchecked
				mblnDontSync = False
			End If

            ' The analysis type only matters for exceedance queries, so it is locked otherwise.
            If cbTimeSeriesSpec(0).CheckState = CheckState.Unchecked Then
				optTSanalysisType(0).Enabled = False
				optTSanalysisType(1).Enabled = False
			Else
				optTSanalysisType(0).Enabled = True
				optTSanalysisType(1).Enabled = True
                ' The -50% mean measure replaces a fixed percent. The percent combo and index
                ' boxes are disabled, and the hypothesis caption refers to %X.
                If PlayCriteriaOptions Then
                    cmbExceedancePct.Enabled = False
					cmbExceedancePct.BackColor = System.Drawing.SystemColors.Menu
                    cbOptions(1).Text = "&Hypothesis tracking - increased %X will"
                    For i = cbIndex.GetLowerBound(0) To cbIndex.GetUpperBound(0)
                        cbIndex(i).Enabled = False
                    Next i
                    cmdConfDescriptions.Enabled = False
                Else
                    cmbExceedancePct.Enabled = True
                    cmbExceedancePct.BackColor = System.Drawing.SystemColors.Window
					cbOptions(1).Text = "&Hypothesis tracking - increased flow will"
                    For i = cbIndex.GetLowerBound(0) To cbIndex.GetUpperBound(0)
                        cbIndex(i).Enabled = True
                    Next i
					cmdConfDescriptions.Enabled = True
					Call cbOptions_CheckStateChanged(cbOptions(2), New System.EventArgs())
				End If
			End If

            'The rate of change should be checked if the Rate of change query is true.
            If optTSanalysisType(1).Enabled And optTSanalysisType(1).Checked Then
                SyncROC(False)
            Else
                SyncROC(True)
            End If

            'An exceedance query needs an analysis type; default to individual.
            If (cbTimeSeriesSpec(0).CheckState = CheckState.Checked) Then
                If Not optTSanalysisType(0).Checked And Not optTSanalysisType(1).Checked Then
                    optTSanalysisType(0).Checked = True
                End If
            End If

            ' This runs last because the label depends on the analysis type settled above.
            SyncExceedance()
        Else  'No model object is laoded
            StatusBar1.Items("refresh_Renamed").Enabled = False
        End If

	End Sub

    ''' <summary>
    ''' Activate the rate of change controls.
    ''' </summary>
    ''' <param name="bln">True - enabled, False - disabled</param>
    ''' <remarks></remarks>
    Private Sub SyncROC(ByVal bln As Boolean)

        Dim i As Integer

        For i = 0 To 1
            optRateParam(i).Enabled = bln
        Next

        lblratedays.Enabled = bln
        lblRateParm.Enabled = bln
        txtRateOfChangeValue.Enabled = bln
        cmbRateOfChangeDays.Enabled = bln

        For i = 0 To 2

            optRateCalcType(i).Enabled = bln

        Next

    End Sub

    ''' <summary>
    ''' Initializes the "Add" frame
    ''' </summary>
    ''' <param name="strTitle">The Window title to display</param>
    ''' <param name="strDefaultName">The suggested name to display</param>
    ''' <returns>The value that the user entered</returns>
    ''' <remarks>Helper proc used by numerous other subs to get a name</remarks>
    Private Function GetNewName(ByVal strTitle As String, ByVal strDefaultName As String) As String
        Dim NewName As String = String.Empty

        With frmAdd.DefInstance
            .Text = strTitle
            .txtName.Text = strDefaultName
            ' The suggested name is selected whole, so typing replaces it.
            .txtName.SelectionStart = 0
            .txtName.SelectionLength = Len(.txtName.Text)

            ' The dialog is shown modally with this form as owner. The default frmAdd
            ' instance is reused, so its title and prompt are reset on every call.
            VB6.ShowForm(frmAdd.DefInstance, VB6.FormShowConstants.Modal, Me)
            NewName = .NewName
        End With

        GetNewName = NewName

    End Function

#End Region

End Class
