' Implements the main form's close handling and the menu commands that edit model options, combo
' relationships and flow regimes, all working on the shared model object mobjEFM and its
' LoadedModelData. Combo relationship commands keep the cboCombo list, mobjEFM.CurrentCombo and
' the connected-layer combo slots in step. Each one saves pending edits with SaveCurrentComboRel
' where needed, changes the model, refills the list with PopulateProjComboRelbox and then resyncs
' the controls. Flow regime commands work through the fgTSGrid grid: row 0 is the header and row n
' shows time-series record n, which is 1-based. So grid edits are saved with TSGridSave before
' records are looked up, deleted or reordered. Renames also go through GeoEFMData.RenameElements,
' so spatial layers that refer to the old name follow the new one.
Option Strict Off
Option Explicit On

Imports FlexCell
Imports System.IO
Imports EFMEngine
Imports EFMEngine.enumLoadDataResponse
Imports EFMEngine.enumSimulationType
Imports EFMEngine.enumConstants
Imports System.ComponentModel
Imports EFMEngine.enumDefaultSpacialLayers
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports EFMEditor.Helpers.Utils
Imports EFMEditor.Helpers.Gui
Imports EFMEditor.Helpers.DateHelper
Imports EFMEditor.Helpers.Win.ShellExecute
Imports EFMEditor.Helpers
Imports EFMEditor.Helpers.Gui.FlexCellHelper

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Events"
    ''' <summary>
    ''' Closing normally syncs the controls, saves the current edits and lets SaveModelChanges ask
    ''' about unsaved work. When mIsWATOutPut is set, all saving is skipped and only the splash and
    ''' about forms are closed.
    ''' </summary>
    Private Sub frmMain_Closing(ByVal eventSender As System.Object, ByVal eventArgs As CancelEventArgs) Handles Me.Closing
        Dim Cancel As Boolean
        Dim blnChanged As Boolean

        If Not mIsWATOutPut Then
            'Save changes if there are any

            Call SyncControls()
            ' SaveModelChanges reports a user cancel through the ByRef Cancel flag, and that flag
            ' decides whether the close goes ahead.
            Call SaveCurrent()
            blnChanged = SaveModelChanges(Cancel, "")
            If Cancel = True Then
                'User wishes to cancel exit operation
                eventArgs.Cancel = IIf(Cancel = False, False, True)
                ' Jumping to Exit_Sub also skips closing the splash and about forms, because the
                ' application is not shutting down.
                GoTo Exit_Sub
            Else
                ' Temp files are deleted only once the close is confirmed. The statistic is then
                ' stored under a key built from the version as Major*100 + Minor*10 + Revision;
                ' for example, version 4.2.1 gives "Settings 421".
                DeleteTempFiles()
                'Save system statistics
                Call SaveSetting("HEC-EFM", "Settings " & CStr((My.Application.Info.Version.Major * 100) + (My.Application.Info.Version.Minor * 10) + (My.Application.Info.Version.Revision)), "System Statistic", ComputeSystemStatistic())
            End If

            'Mantis 479 : Currently EFME does not exit when output file (.wat) is opening.
        End If
        'Unload ones that are open here
        Call frmSplash.DefInstance.Close()
        Call frmAbout.DefInstance.Close()
Exit_Sub:
    End Sub
    ''' <summary>
    ''' Starts the plotter with the loaded model's source path name and its working path.
    ''' </summary>
    Public Sub mnuActivatePlotter_Click(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuActivatePlotter.Click
        RunEFMPlotter(mobjEFM.SourcePathname, mobjEFM.WorkingPath)
        Exit Sub
    End Sub
    ''' <summary>
    ''' The three array-format items act as a radio group: the position of the sender in mnuArrays
    ''' is the selection, and only that item ends up checked.
    ''' </summary>
    Public Sub mnuArrays_Click(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles _mnuArrays_0.Click, _mnuArrays_1.Click, _mnuArrays_2.Click
        ' Update the checked member for the control array
        Dim Index As Integer = Array.IndexOf(mnuArrays, eventSender)
        Dim intCtr As Integer

        For intCtr = mnuArrays.GetLowerBound(0) To mnuArrays.GetUpperBound(0)
            mnuArrays(intCtr).Checked = (Index = intCtr)
        Next intCtr
        ' The clicked position indexes a fixed three-value table: 0 gives App1, 1 gives AllSingle
        ' and 2 gives AllDouble. The order of items in mnuArrays must therefore match this table.
        mobjEFM.LoadedModelData.ArraysFormat = New QZData.enuArraysFormat() {QZData.enuArraysFormat.App1, QZData.enuArraysFormat.AllSingle, QZData.enuArraysFormat.AllDouble}(Index)
        Exit Sub
    End Sub
    Public Sub mnuHandleMissingData_Click(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuHandleMissingData.Click
        ' Flips the check mark, and the model's missing-data flag is then copied from the new
        ' check state, so menu and model always agree.
        mnuHandleMissingData.Checked = (Not mnuHandleMissingData.Checked)
        mobjEFM.LoadedModelData.CheckMissing = mnuHandleMissingData.Checked
        Exit Sub
    End Sub
    ''' <summary>
    ''' Runs when the Edit menu is opened. Relationship items are enabled only when a criterion name
    ''' is showing and tab 1 is selected. Combo items are enabled only when a combo name is showing
    ''' and tab 3 is selected.
    ''' </summary>
    Public Sub mnuEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuEdit.Click
        ' Updates the state of the Edit menu options.
        Dim enabled As Boolean
        'relationship objects
        enabled = (Len(cmbCriterionSelector.Text) > 0 And Helpers.Gui.SSTabHelper.GetSelectedIndex(SSTab1) = 1)
        mnuEditRelationshipDelete.Enabled = enabled
        mnuEditRelationshipDuplicate.Enabled = enabled
        mnuEditRelationshipClearAll.Enabled = enabled
        mnuEditRelationshipRename.Enabled = enabled
        mnuEditRelationshipReorder.Enabled = enabled
        'combo objects
        enabled = (Len(cboCombo.Text) > 0 And Helpers.Gui.SSTabHelper.GetSelectedIndex(SSTab1) = 3)
        mnuEditComboDelete.Enabled = enabled
        mnuEditComboRename.Enabled = enabled
        mnuEditComboReorder.Enabled = enabled
        mnuEditComboConnectedLayer.Enabled = enabled
        Exit Sub
    End Sub
    ''' <summary>
    ''' Adds a combo relationship after asking for a unique name. Edits to the currently shown
    ''' relationship are saved first, so switching the selection to the new entry does not lose
    ''' them.
    ''' </summary>
    Public Sub mnuEditComboAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuEditComboAdd.Click
        Dim strNewName As String = ""
        Dim strMsg As String
        Dim bCanSaveName As Boolean
        Dim iyn As DialogResult
        Dim Index As Integer
        Dim objProjComboRel As EFMEngine.ProjComboRel

        strMsg = "A combo relationship already exists with this name."
        strMsg = strMsg & " Would you like to enter a new name?"

        Call SaveCurrentComboRel()
        ' Prompt for a name.
label_PromptForName:
        ' Each pass through the prompt starts by assuming the name is usable. An empty name from
        ' GetNewName means the user gave up, and nothing is added.
        bCanSaveName = True
        strNewName = GetNewName("Add Combo Relationship", "")
        If strNewName.Length = 0 Then
            GoTo Exit_Sub
        End If

        'Prevent duplicate criterion names
        For Index = 1 To mobjEFM.LoadedModelData.ComboRelCount
            ' The name check ignores case, so "Flow" clashes with an existing "FLOW". Yes sends
            ' the user back to the prompt, while No or Cancel aborts the add.
            If strNewName.ToUpper = CStr(mobjEFM.LoadedModelData.ComboRelNames(Index - 1)).ToUpper Then
                iyn = MessageBox.Show(strMsg, My.Application.Info.Title, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If iyn = Windows.Forms.DialogResult.Yes Then
                    bCanSaveName = False
                Else
                    GoTo Exit_Sub
                End If
            End If
        Next Index

        If bCanSaveName = False Then 'Criterion name already exists in database, go back and ask for new name
            GoTo label_PromptForName
        Else
            ' The new relationship is created, and CurrentCombo is cleared before the list is
            ' refilled. The ID is assigned before the name is set.
            objProjComboRel = mobjEFM.LoadedModelData.AddNewComboRel()
            mobjEFM.CurrentCombo = Nothing
            objProjComboRel.ID = mobjEFM.LoadedModelData.GetNextCritID()
            objProjComboRel.Name = strNewName
            mobjEFM.LoadedModelData.PopulateProjComboRelbox(cboCombo, Nothing)
            ' Selects the last entry of the refilled list, which is where the code expects the
            ' newly added relationship to be, and then syncs the controls to it.
            cboCombo.SelectedIndex = cboCombo.Items.Count - 1
            Call SyncComboRelationships()
            GoTo Exit_Sub
        End If

Exit_Sub:
    End Sub
    Public Sub mnuEditComboConnectedLayerAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuEditComboConnectedLayerAdd.Click
        'This procedure adds a connected layer to the model for this combo relationship
        Dim i As Integer
        ' The first hidden slot from 0 up to the last one is shown. When every slot is
        ' already visible, nothing happens.
        For i = 0 To cboAction.GetUpperBound(0)
            ' cboAction and cboConnectedLayer are parallel slot arrays, so a given index shows
            ' both the action and its layer.
            If Not cboAction(i).Visible Then
                cboAction(i).Visible = True
                ' Tag is set to True together with Visible and marks the slot as in use. Delete
                ' resets it to False.
                cboAction(i).Tag = True
                ' Clearing the action selection keeps a choice made earlier in a reused slot from
                ' reappearing. The layer list is then refilled from the model.
                cboAction(i).SelectedIndex = -1
                cboConnectedLayer(i).Visible = True
                mobjEFM.LoadedModelData.PopulateCombobox(cboConnectedLayer(i), Nothing)
                mnuEditComboConnectedLayerDelete.Enabled = True
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Scans from the highest slot down, so the last visible slot is removed first, the reverse of
    ''' the order in which Add shows them.
    ''' </summary>
    Public Sub mnuEditComboConnectedLayerDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuEditComboConnectedLayerDelete.Click
        'This procedure deletes a connected layer from the displayed model
        Dim Response As Windows.Forms.DialogResult
        Dim Prompt As String = ""
        Dim i As Integer
        For i = cboAction.GetUpperBound(0) To 0 Step -1
            If cboAction(i).Visible Then
                'Mantis 1949 - update prompt
                Prompt = "Delete connected layer """ + cboConnectedLayer(i).Text + """ ?"
                ' The prompt names the layer that is about to go. Cancel leaves every slot as it
                ' is.
                Response = MessageBox.Show(Prompt, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
                If Response = Windows.Forms.DialogResult.Cancel Then Exit For
                cboAction(i).Visible = False
                cboAction(i).Tag = False
                cboConnectedLayer(i).Visible = False
                ' When slot 0 is the one hidden, no visible slot is left, so the Delete command is
                ' disabled until Add shows a slot again.
                If i = 0 Then mnuEditComboConnectedLayerDelete.Enabled = False
                Exit For
            End If
        Next
    End Sub
    Public Sub mnuEditComboDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuEditComboDelete.Click
        Dim strMsg As String
        Dim iyn As Windows.Forms.DialogResult

        'Quit if menu item is disabled. infinite loop if combo relationship not present
        If mobjEFM.CurrentCombo Is Nothing Then
            ' With no current relationship there is nothing to delete, so the handler returns
            ' before any dialog is shown.
            Exit Sub
        End If

        ' Prompt the user to delete the current relationship.
        frmDeleteRelationship.DefInstance.Text = "Delete Combo Relationship"
        ' Two confirmations are needed. First the modal delete dialog, whose Button text "Cancel"
        ' aborts; then a warning that linked spatial layers and layer properties go too.
        frmDeleteRelationship.DefInstance.lblPrompt.Text = "Delete combo relationship " & ControlChars.Quote & mobjEFM.CurrentCombo.Name & ControlChars.Quote & " ?"
        Call ShowForm(frmDeleteRelationship.DefInstance, FormShowConstants.Modal, Me)

        ' If the user did not want to delete the relationship, get outta here.
        If frmDeleteRelationship.DefInstance.Button = "Cancel" Then GoTo Exit_Sub

        strMsg = "Deleting a combo relationship will also remove any spatial layers" & Environment.NewLine
        strMsg = strMsg & "and layer properties associated with this combo relationship." & Environment.NewLine
        strMsg = strMsg & "Continue with delete?"
        iyn = MessageBox.Show(strMsg, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)

        If iyn = Windows.Forms.DialogResult.OK Then
            ' intCurrentIndex is read after the relationship is removed but before the list is
            ' refilled, so it still holds the old position.
            mobjEFM.LoadedModelData.RemoveComboRel(mobjEFM.CurrentCombo)
            mobjEFM.CurrentCombo = Nothing
            Dim intCurrentIndex As Integer = cboCombo.SelectedIndex
            ' Fill the relationship names combo box.
            mobjEFM.LoadedModelData.PopulateProjComboRelbox(cboCombo, Nothing)
            ' The selection moves to the previous entry. Deleting index 2 of 4 selects index 1;
            ' deleting index 0 selects the new index 0.
            If mobjEFM.LoadedModelData.ComboRelCount > 0 Then
                If intCurrentIndex > 0 Then
                    cboCombo.SelectedIndex = intCurrentIndex - 1
                Else
                    cboCombo.SelectedIndex = 0
                End If
            Else
                ' When no relationship remains, the slot-0 primary, action and layer boxes are
                ' cleared so no stale choice stays on show.
                cboPrimaryLayer(0).SelectedIndex = -1
                cboAction(0).SelectedIndex = -1
                cboConnectedLayer(0).SelectedIndex = -1
            End If
            Call SyncControls()
        End If
        Exit Sub

Exit_Sub:
    End Sub
    Public Sub mnuEditComboRename_Click(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuEditComboRename.Click
        Dim strNewName As String = ""
        Dim strOldName As String
        Dim strMsg As String
        Dim iyn As DialogResult
        Dim Index As Integer
        strMsg = "A combo relationship already exists with this name."
        strMsg = strMsg & " Would you like to enter a new name?"

        ' Prompt for a name.
        Do
            ' The prompt is seeded with the current name, and an empty result cancels the rename.
            strNewName = GetNewName("Rename Combo Relationship", mobjEFM.CurrentCombo.Name)
            'Make sure that name actually changed and there were no previous entries with same name
            If strNewName.Length = 0 Then
                GoTo Exit_Sub
            End If
            ' iyn is reset on each pass. If it is still None after the scan, no clash was found
            ' and the loop ends.
            iyn = DialogResult.None
            For Index = 1 To mobjEFM.LoadedModelData.ComboRelCount
                ' The relationship's own entry is skipped by an exact, case-sensitive match.
                ' Renaming "flow" to "FLOW" is therefore allowed, while a case-insensitive clash
                ' with any other name prompts the user; Yes asks again.
                If CStr(mobjEFM.LoadedModelData.ComboRelNames(Index - 1)) <> mobjEFM.CurrentCombo.Name AndAlso _
                   strNewName.ToUpper = CStr(mobjEFM.LoadedModelData.ComboRelNames(Index - 1)).ToUpper Then
                    iyn = MessageBox.Show(strMsg, My.Application.Info.Title, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    If iyn <> DialogResult.Yes Then GoTo Exit_Sub
                    Exit For
                End If
            Next Index
            If iyn = DialogResult.None Then
                Exit Do
            End If
        Loop

        ' Update the combo relationship name.
        strOldName = mobjEFM.CurrentCombo.Name
        ' The old name is kept so that RenameElements can move "ComboRelationship" references in
        ' the spatial data from the old name to the new one.
        mobjEFM.CurrentCombo.Name = strNewName
        mobjEFM.LoadedModelData.GeoEFMData.RenameElements("ComboRelationship", strOldName, strNewName)

        ' Fill the relationship names combo box.
        Index = cboCombo.SelectedIndex
        ' A rename does not change a relationship's position, so the saved selected index is
        ' restored after the list is refilled.
        mobjEFM.LoadedModelData.PopulateProjComboRelbox(cboCombo, Nothing)
        cboCombo.SelectedIndex = Index

        Call SyncControls()
        GoTo Exit_Sub

Exit_Sub:
    End Sub
    Public Sub mnuEditComboReorder_Click(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuEditComboReorder.Click
        Dim tempProjComboRel As New Collections.Specialized.OrderedDictionary
        Dim ComboText As String
        ' The shown name is kept so the same relationship can be reselected after the reorder.
        ' Pending edits are saved before the list is rebuilt.
        ComboText = cboCombo.Text
        Call SaveCurrentComboRel()
        Using frmReorder.DefInstance
            With frmReorder.DefInstance
                .Text = "Reorder Combo Relationships"

                For lngIndex As Integer = 1 To mobjEFM.LoadedModelData.ComboRelCount
                    ' The dialog lists names in the model's current order, and the first one is
                    ' preselected.
                    .lstItems.AddItem(CStr(mobjEFM.LoadedModelData.ComboRelNames(lngIndex - 1)))
                Next lngIndex
                ListBoxHelper.SetSelectedIndex(.lstItems, 0)
                Call ShowForm(frmReorder.DefInstance, FormShowConstants.Modal, Me)
                'Reorder the combo relationship in EFM appropriately
                If .NewOrder.Count = mobjEFM.LoadedModelData.ComboRelCount Then
                    ' The reorder is applied only when the dialog returns one name per
                    ' relationship; any other count leaves the model unchanged. Each object is
                    ' looked up by name and stored in an OrderedDictionary under a fresh GUID key;
                    ' the keys only need to be unique, because lookups are by position.
                    For intIndex As Integer = 1 To .NewOrder.Count
                        tempProjComboRel.Add(Guid.NewGuid().ToString, mobjEFM.LoadedModelData.ComboRel(CStr(.NewOrder.Item(intIndex - 1))))
                    Next
                    For intIndex As Integer = 1 To mobjEFM.LoadedModelData.ComboRelCount
                        ' Every relationship is removed from the model by way of the saved
                        ' objects, and the same objects are then added back in the chosen order.
                        mobjEFM.LoadedModelData.RemoveComboRel(tempProjComboRel.Item(intIndex - 1))
                    Next
                    For intIndex As Integer = 1 To .NewOrder.Count
                        mobjEFM.LoadedModelData.AddComboRel(tempProjComboRel.Item(intIndex - 1))
                    Next
                    'Fill the rel pull down with new order
                    mobjEFM.LoadedModelData.PopulateProjComboRelbox(cboCombo, Nothing)
                    ' The list is searched for the name shown before the reorder, so the same
                    ' relationship stays selected at its new position.
                    For intIndex As Integer = 0 To cboCombo.Items.Count - 1
                        If cboCombo.GetListItem(intIndex) = ComboText Then
                            cboCombo.SelectedIndex = intIndex
                            Exit For
                        End If
                    Next intIndex
                    Call SyncComboRelationships()
                End If
            End With
        End Using
    End Sub
    Public Sub mnuEditFlowRegimeAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuEditFlowRegimeAdd.Click
        Dim strName As String = ""
        Dim strMsg As String

        ' Prompt for a new name.
        strMsg = " A flow regime exists with this name.  "

        ' Any positive ID from FindFRId means the name is already used. Yes asks again, while No
        ' or Cancel aborts the add.
        strMsg = strMsg & Environment.NewLine & _
                                "Would you like to enter a new name?"

        Do
            strName = GetNewName("Add Flow Regime", "")
            If strName.Length = 0 Then
                GoTo Exit_Sub
            End If
            If FindFRId(strName) > 0 Then  'Check for duplicates
                If MessageBox.Show(strMsg, My.Application.Info.Title, _
                                   MessageBoxButtons.YesNoCancel, _
                                   MessageBoxIcon.Question) <> DialogResult.Yes Then
                    GoTo Exit_Sub
                End If
            Else
                Exit Do
            End If
        Loop

        ' The identifier is written at index count + 1, one past the last record; for example,
        ' with 3 regimes it goes to index 4. This matches the new grid row at Rows - 1, since row
        ' 0 is the header.
        mobjEFM.LoadedModelData.TimeSeriesIdentifier(mobjEFM.LoadedModelData.TimeSeriesRecordFileCount + 1) = strName
        Call TSGridAddRows(1)
        fgTSGrid.Cell(fgTSGrid.Rows - 1, cGridColIdentifier).Text = strName
        ' Focus moves to the new row's filename cell so the file can be entered next, and the row
        ' gets the next time-series ID.
        fgTSGrid.Cell(fgTSGrid.Rows - 1, cGridColFilename).SetFocus()
        fgTSGrid.Cell(fgTSGrid.Rows - 1, cGridColID).Text = CStr(mobjEFM.LoadedModelData.GetNextTSID())
        Exit Sub

Exit_Sub:
    End Sub
    Public Sub mnuEditFlowRegimeDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuEditFlowRegimeDelete.Click
        Dim strName As String = ""
        Dim strMsg As String

        Using frmDelete.DefInstance
            With frmDelete.DefInstance
                .Text = "Delete Flow Regime"
                ' The dialog lists model identifiers in record order. Grid row n preselects item n
                ' - 1, and the header row preselects the first item.
                For intIndex As Integer = 1 To mobjEFM.LoadedModelData.TimeSeriesRecordFileCount
                    .cboName.AddItem(mobjEFM.LoadedModelData.QZData(intIndex).TSIdentifier)
                Next
                If fgTSGrid.ActiveCell.Row = 0 Then .cboName.SelectedIndex = 0 Else .cboName.SelectedIndex = fgTSGrid.ActiveCell.Row - 1
                Call ShowForm(frmDelete.DefInstance, FormShowConstants.Modal, Me)
                ' An empty DeleteName means the dialog was closed without a choice, and nothing is
                ' deleted.
                strName = .DeleteName
            End With
        End Using

        ' Make sure a flow regime will be deleted.
        strMsg = "Deleting a flow regime will also remove any spatial layers and layer" & Environment.NewLine
        ' FindFRId turns the chosen name into a 1-based record index, and the user must then
        ' confirm the warning.
        strMsg = strMsg & "properties associated with this flow regime.  Continue with delete?"
        If strName.Length > 0 Then
            Dim lngTS As Integer = FindFRId(strName)
            If lngTS > 0 Then
                If MessageBox.Show(strMsg, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then
                    With fgTSGrid
                        ' Rows = 2 means only one regime row is present. That row is reset to a
                        ' placeholder marked reference and active, and Add, Delete and Reorder are
                        ' disabled; rename enables them again.
                        If .Rows = 2 Then
                            .Cell(1, cGridColRef).Text = "1"
                            .Cell(1, cGridColActive).Text = "1"
                            .Cell(1, cGridColIdentifier).Text = "Use edit menu to rename"
                            .Cell(1, cGridColFilename).Text = ""
                            .Cell(1, cGridColPathA).Text = ""
                            .Cell(1, cGridColPathB).Text = ""
                            .Cell(1, cGridColPathF).Text = ""
                            .Cell(1, cGridColStart).Text = ""
                            .Cell(1, cGridColEnd).Text = ""
                            .Cell(1, cGridColPathAStage).Text = ""
                            .Cell(1, cGridColPathBStage).Text = ""
                            .Cell(1, cGridColPathFStage).Text = ""
                            mnuEditFlowRegimeAdd.Enabled = False
                            mnuEditFlowRegimeDelete.Enabled = False
                            mnuEditFlowRegimeReorder.Enabled = False
                        Else
                            ' Grid edits are saved before deleting, because deleting renumbers the
                            ' records that rows map to.
                            Call TSGridSave()
                            If mobjEFM.LoadedModelData.ReferenceTimeSeriesRecord = lngTS Then
                                ' A reference of 0 means no regime is the reference any more.
                                mobjEFM.LoadedModelData.ReferenceTimeSeriesRecord = 0
                            End If
                            mobjEFM.LoadedModelData.TimeSeriesDelete(lngTS)
                            ' The grid is cut back to its header row, rebuilt with one row per
                            ' remaining record, and then filled from the model.
                            .Rows = 1
                            Call TSGridAddRows(mobjEFM.LoadedModelData.TimeSeriesRecordFileCount)
                            Call TSGridUpdate()
                        End If
                    End With
                End If
            Else
                ' Shown when FindFRId finds no record for the chosen name.
                MessageBox.Show(" Sorry, unable to delete time series.  ", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub
    Public Sub mnuEditFlowRegimeRename_Click(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuEditFlowRegimeRename.Click
        Dim strMsg As String
        Dim strNewName As String
        Dim lngTS As Integer
        Dim iyn As DialogResult
        Dim strOldName As String
        Dim index As Integer

        strMsg = " A flow regime exists with this name.  " & Environment.NewLine & " Would you like to enter a new name? "

        Do
            Using frmRename.DefInstance
                With frmRename.DefInstance
                    .Text = "Rename Flow Regime"

                    ' With a single record, the list is filled from grid row 1 rather than from
                    ' the model's identifiers.
                    If mobjEFM.LoadedModelData.TimeSeriesRecordFileCount = 1 Then
                        .cboExisting.AddItem(fgTSGrid.Cell(1, cGridColIdentifier).Text)
                    Else
                        For lngIndex As Integer = 1 To mobjEFM.LoadedModelData.TimeSeriesRecordFileCount
                            .cboExisting.AddItem(mobjEFM.LoadedModelData.QZData(lngIndex).TSIdentifier)
                        Next lngIndex
                    End If
                    If fgTSGrid.ActiveCell.Row = 0 Then .cboExisting.SelectedIndex = 0 Else .cboExisting.SelectedIndex = fgTSGrid.ActiveCell.Row - 1
                    ' The dialog's zero-based Index becomes the 1-based record number lngTS, which
                    ' is also the grid row to update.
                    Call ShowForm(frmRename.DefInstance, FormShowConstants.Modal, Me)
                    strNewName = .NewName
                    lngTS = .Index + 1
                End With
            End Using
            If strNewName.Length = 0 Then
                GoTo Exit_Sub
            End If
            ' Any existing match counts as a clash, including the regime's own current name. Yes
            ' reopens the dialog, while No or Cancel aborts.
            index = FindFRId(strNewName)
            If index > 0 Then
                iyn = MessageBox.Show(strMsg, My.Application.Info.Title, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If iyn <> DialogResult.Yes Then GoTo Exit_Sub
            Else
                Exit Do
            End If
        Loop
        If strNewName.Length > 0 Then
            ' The old name is read before the update so that RenameElements can repoint
            ' "FlowRegime" references from it.
            strOldName = mobjEFM.LoadedModelData.TimeSeriesIdentifier(lngTS)
            mobjEFM.LoadedModelData.TimeSeriesIdentifier(lngTS) = strNewName
            fgTSGrid.Cell(lngTS, cGridColIdentifier).Text = strNewName
            ' Update spatial layers and layer properties and combo relationships.
            mobjEFM.LoadedModelData.GeoEFMData.RenameElements("FlowRegime", strOldName, strNewName)
            ' These menus are enabled again, which undoes the disabling done when the last regime
            ' was deleted.
            mnuEditFlowRegimeAdd.Enabled = True
            mnuEditFlowRegimeDelete.Enabled = True
            mnuEditFlowRegimeReorder.Enabled = True
            ' With a single record, focus goes to its filename cell, and mblnDeselectEnabled is
            ' set before the option handler is run for cbOptions(1) and the controls are synced.
            If mobjEFM.LoadedModelData.TimeSeriesRecordFileCount = 1 Then
                fgTSGrid.Cell(lngTS, cGridColFilename).SetFocus()
            End If
            If mobjEFM.LoadedModelData.TimeSeriesRecordFileCount = 1 Then
                mblnDeselectEnabled = True
                cbOptions_CheckStateChanged(cbOptions(1), New System.EventArgs)
                SyncControls()
            End If
        End If

Exit_Sub:
    End Sub
    Public Sub mnuEditFlowRegimeReorder_Click(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuEditFlowRegimeReorder.Click
        Dim strDate As String = ""
        Dim actTS As Integer

        ' Saves the grid first, so each record read back below reflects the latest edits.
        Call TSGridSave()

        Using frmReorder.DefInstance
            With frmReorder.DefInstance
                .Text = "Reorder Flow Regime"

                For lngIndex As Integer = 1 To mobjEFM.LoadedModelData.TimeSeriesRecordFileCount
                    .lstItems.AddItem(mobjEFM.LoadedModelData.TimeSeriesIdentifier(lngIndex))
                Next lngIndex
                If fgTSGrid.ActiveCell.Row = 0 Then
                    ListBoxHelper.SetSelectedIndex(.lstItems, 0)
                Else
                    ListBoxHelper.SetSelectedIndex(.lstItems, fgTSGrid.ActiveCell.Row - 1)
                End If
                Call ShowForm(frmReorder.DefInstance, FormShowConstants.Modal, Me)

                ' Only the grid is rewritten here, and only when the dialog returns one name per
                ' record. Row n gets the record whose identifier is the nth name, looked up with
                ' FindFRId.
                If .NewOrder.Count = mobjEFM.LoadedModelData.TimeSeriesRecordFileCount Then
                    For lngIndex As Integer = 1 To .NewOrder.Count
                        fgTSGrid.Cell(lngIndex, cGridColIdentifier).Text = CStr(.NewOrder.Item(lngIndex - 1))
                        actTS = FindFRId(CStr(.NewOrder.Item(lngIndex - 1)))
                        With mobjEFM.LoadedModelData
                            fgTSGrid.Cell(lngIndex, cGridColActive).Text = CStr(IIf(.TimeSeriesRecordActive(actTS), "1", "0"))
                            ' Only the reference record's row gets Ref "1", and its Active cell is
                            ' locked so it cannot be edited there; all other rows are unlocked.
                            If .ReferenceTimeSeriesRecord = actTS Then
                                fgTSGrid.Cell(lngIndex, cGridColRef).Text = "1"
                                fgTSGrid.Cell(lngIndex, cGridColActive).Locked = True
                            Else
                                fgTSGrid.Cell(lngIndex, cGridColRef).Text = "0"
                                fgTSGrid.Cell(lngIndex, cGridColActive).Locked = False
                            End If
                            ' There are three file cases. A path containing a separator shows only
                            ' its file name, as "C:\data\flow.dss" gives "flow.dss". A bare name
                            ' is joined to the working path, as "flow.dss" gives WorkingPath plus
                            ' separator plus "flow.dss". An empty value leaves both cells empty.
                            If .TimeSeriesRecordFile(actTS).IndexOf(Path.DirectorySeparatorChar) + 1 <> 0 Then
                                fgTSGrid.Cell(lngIndex, cGridColFilename).Text = Path.GetFileName(.TimeSeriesRecordFile(actTS))
                                fgTSGrid.Cell(lngIndex, cGridColFullPath).Text = .TimeSeriesRecordFile(actTS)
                            ElseIf .TimeSeriesRecordFile(actTS).Length > 0 Then
                                fgTSGrid.Cell(lngIndex, cGridColFilename).Text = .TimeSeriesRecordFile(actTS)
                                fgTSGrid.Cell(lngIndex, cGridColFullPath).Text = mobjEFM.WorkingPath & Path.DirectorySeparatorChar & .TimeSeriesRecordFile(actTS)
                            Else
                                fgTSGrid.Cell(lngIndex, cGridColFilename).Text = .TimeSeriesRecordFile(actTS)
                                fgTSGrid.Cell(lngIndex, cGridColFullPath).Text = .TimeSeriesRecordFile(actTS)
                            End If
                            fgTSGrid.Cell(lngIndex, cGridColID).Text = .TimeSeriesID(actTS)
                            With .QZData(actTS).DSSInfo
                                ' Prefixing "" turns an attribute that comes back as Nothing into
                                ' an empty cell instead of an error.
                                fgTSGrid.Cell(lngIndex, cGridColPathA).Text = "" & .GetAttribute("ApartFlow")
                                fgTSGrid.Cell(lngIndex, cGridColPathB).Text = "" & .GetAttribute("BpartFlow")
                                fgTSGrid.Cell(lngIndex, cGridColPathF).Text = "" & .GetAttribute("FpartFlow")
                                strDate = "" & .GetAttribute("starting")
                                ' Start and end dates are reformatted with cstrDateFormat only
                                ' when IsDate accepts them; any other value leaves the cell blank.
                                fgTSGrid.Cell(lngIndex, cGridColStart).Text = CStr(IIf(IsDate(strDate), StringsHelper.Format(strDate, cstrDateFormat), ""))
                                strDate = "" & .GetAttribute("ending")
                                fgTSGrid.Cell(lngIndex, cGridColEnd).Text = CStr(IIf(IsDate(strDate), StringsHelper.Format(strDate, cstrDateFormat), ""))
                                fgTSGrid.Cell(lngIndex, cGridColPathCFlow).Text = "" & .GetAttribute("CpartFlow")
                                fgTSGrid.Cell(lngIndex, cGridColPathCStage).Text = "" & .GetAttribute("CpartStage")
                                fgTSGrid.Cell(lngIndex, cGridColPathAStage).Text = "" & .GetAttribute("ApartStage")
                                fgTSGrid.Cell(lngIndex, cGridColPathBStage).Text = "" & .GetAttribute("BpartStage")
                                fgTSGrid.Cell(lngIndex, cGridColPathFStage).Text = "" & .GetAttribute("FpartStage")
                                ' A DBNull rating curve is shown as "0".
                                fgTSGrid.Cell(lngIndex, cGridColRatingCurve).Text = CStr(IIf(Convert.IsDBNull(.GetAttribute("RatingCurve")), "0", .GetAttribute("RatingCurve")))
                            End With
                        End With
                    Next lngIndex
                    ' The rewritten grid is saved again once every row has been filled.
                    Call TSGridSave()

                End If
            End With
        End Using
        Exit Sub
    End Sub
#End Region
End Class
