Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports EFMEngine
Imports EFMEngine.ModelData
Imports System.Xml
Imports Helpers.Gui
Imports UpgradeSupport

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Menu Items"

    Public Sub mnuEditGeoqueryTags_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditGeoqueryTags.Click

        ' The current criterion is saved before the dialog so it works on current data. Tags are
        ' reloaded afterwards to show changes made there.
        SaveCurrentCriterion()
        Call VB6.ShowForm(frmManageGeoQueries.DefInstance, VB6.FormShowConstants.Modal, Me)
        RefreshCriterionTags()

    End Sub

    Public Sub mnuEditRelationshipAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditRelationshipAdd.Click
        ' Add a new criterion relationship
        Dim iCrit As Integer
        Dim bCancel As Boolean
        Dim newCrit As Criterion
        Dim errMsg As String
        Dim strNewName As String = ""
        Dim result As DialogResult
        Dim bCanSaveName As Boolean

        ' First check validity of criterion relationship being exited
        Call ValidateRelationshipControls(bCancel)
        ' Validation reports a problem through bCancel, and the add is abandoned.
        If bCancel Then Exit Sub

        errMsg = "A relationship already exists with this name."
        errMsg = errMsg & " Would you like to enter a new name?"

        ' Edits to the criterion being left are saved before a new one becomes current.
        SaveCurrentCriterion()

        ' Each pass asks for a name. A clash answered with Yes clears the flag and asks again, and
        ' No or Cancel leaves without adding anything.
        Do
            ' Set flag
            bCanSaveName = True

            ' Get a new name
            strNewName = GetNewName("Add Relationship", "")

            ' Escape key comes back as vbNullString
            If strNewName.Length = 0 Then Exit Sub

            ' Loop through all criteria and check for match
            For iCrit = 1 To mobjEFM.LoadedModelData.CriterionCount
                ' The comparison ignores case, so names differing only in case count as the same.
                ' CriterionNames is zero-based while the loop counts from 1.
                If strNewName.ToUpper() = CStr(mobjEFM.LoadedModelData.CriterionNames(iCrit - 1)).ToUpper() Then

                    ' We haven't got a unique name
                    result = MessageBox.Show(errMsg, My.Application.Info.Title, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                    ' Exit subroutine if no wish to change name
                    If result <> DialogResult.Yes Then Exit Sub

                    ' Reset flag
                    bCanSaveName = False
                End If
            Next iCrit
            ' Continue until unique name is achieved
        Loop While Not bCanSaveName

        ' Add the new criterion to the current version of model
        newCrit = mobjEFM.LoadedModelData.AddNewCriterion()

        ' Set the current criterion to nothing before disabling the criterion in the boundaries sheet
        mobjEFM.CurrentCriterion = Nothing

        ' Initialize and set properties of the new criterion
        newCrit.Initialize()
        newCrit.ID = mobjEFM.LoadedModelData.GetNextCritID()
        newCrit.CriterionName = strNewName
        mobjEFM.LoadedModelData.PopulateCombobox(cmbCriterionSelector, Nothing)

        ' Show use to new criterion
        cmbCriterionSelector.SelectedIndex = cmbCriterionSelector.Items.Count - 1

        ' Save any changes to the model and update controls
        SyncControls()

        ' Update Combo Relationships Lists
        SyncComboRelationships()

    End Sub

    Public Sub mnuEditRelationshipClearAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditRelationshipClearAll.Click

        ' Clears all properties for the current criterion
        Dim currentCrit As Criterion

        ' Check for criteria
        If mobjEFM.CurrentCriterion Is Nothing Then Exit Sub

        ' Initialize relationship
        mobjEFM.CurrentCriterion.Initialize()

        ' Reload relationship
        currentCrit = mobjEFM.CurrentCriterion
        ' CurrentCriterion is cleared so LoadCriterion loads the reset criterion as a fresh
        ' selection rather than the one already current.
        mobjEFM.CurrentCriterion = Nothing
        LoadCriterion(currentCrit)

    End Sub

    Public Sub mnuEditRelationshipDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditRelationshipDelete.Click

        ' Delete the currently selected criterion relationship
        Dim iPos As Integer
        Dim result As DialogResult
        Dim relName As String = ""
        Dim errMsg As String
        Dim strCaption As String

        ' Check for criteria?
        If mobjEFM.CurrentCriterion Is Nothing Then Exit Sub

        strCaption = "Delete Relationship"
        errMsg = "Delete relationship " & Chr(34).ToString & mobjEFM.CurrentCriterion.CriterionName & Chr(34).ToString & " ?"

        With frmDeleteRelationship.DefInstance
            .Text = strCaption
            .lblPrompt.Text = errMsg
            VB6.ShowForm(frmDeleteRelationship.DefInstance, VB6.FormShowConstants.Modal, Me)
            ' Leaving the dialog with Cancel stops the delete; a second warning follows before
            ' anything is removed.
            If .Button = "Cancel" Then Exit Sub
        End With

        errMsg = "Deleting a relationship will also remove its tag list, geographical queries " & Environment.NewLine
        errMsg = errMsg & "descriptions, and any spatial layers and layer properties associated " & Environment.NewLine
        errMsg = errMsg & "with this relationship.  Continue with delete?"

        result = MessageBox.Show(errMsg, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)

        If result = DialogResult.OK Then

            ' The name is taken before removal because CurrentCriterion is cleared next.
            ' ComboDeleteLayers needs it to find the layers to drop.
            relName = mobjEFM.CurrentCriterion.CriterionName

            Call mobjEFM.LoadedModelData.RemoveCriterion(mobjEFM.CurrentCriterion)
            mobjEFM.CurrentCriterion = Nothing

            ' check if there are any combo relationships
            With mobjEFM.LoadedModelData
                If .ComboRelCount > 0 Then
                    .ComboDeleteLayers(relName)
                    mobjEFM.CurrentCombo = Nothing
                    ' Calling the handler directly refreshes the combo view after its current
                    ' combo is cleared.
                    cboCombo_SelectedIndexChanged(cboCombo, New System.EventArgs())
                End If
            End With

            ' Fill combobox (before this the combobox names have changed)
            iPos = cmbCriterionSelector.SelectedIndex

            Call mobjEFM.LoadedModelData.PopulateCombobox(cmbCriterionSelector, Nothing)

            ' Show use to new criterion
            If mobjEFM.LoadedModelData.CriterionCount > 0 Then
                ' Selects the item above the deleted one, or the first item when the first was
                ' deleted. For example, deleting position 3 selects position 2. Nothing is
                ' selected when no criteria remain.
                If iPos > 0 Then
                    cmbCriterionSelector.SelectedIndex = iPos - 1
                Else
                    cmbCriterionSelector.SelectedIndex = 0
                End If
            End If
            ' Save any changes to the model and update controls
            SyncControls()

        End If

    End Sub

    Public Sub mnuEditDeselect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditDeselect.Click
        Dim i As Integer

        ' Remove all check boxes from the tag list
        For i = 1 To fgTSGrid.Rows - 1
            ' Row 0 is the header, so rows start at 1. Column 1 holds "1" for a ticked tag and "0"
            ' otherwise.
            If fgTSGrid.Cell(i, cGridColRef).Text = "1" Then
                fgTSGrid.Cell(i, cGridColRef).Text = "0"
                mblnDeselectEnabled = False

                ' Keep all tags with/without geoquery tags available for selection
                ' when custom geoqueries exist.
                If fgTSGrid.Cell(i, cGridColActive).Text = "0" Then fgTSGrid.Cell(i, cGridColActive).Text = "1"
                ' Unticked tags are unlocked in column 2 so they can be chosen again.
                fgTSGrid.Cell(i, cGridColActive).Locked = False
            End If
        Next

        ' refresh cbOptions
        Call cbOptions_CheckStateChanged(cbOptions(1), New System.EventArgs())

    End Sub

    Public Sub mnuEditRelationshipDuplicate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditRelationshipDuplicate.Click
        ' Duplicate the criterion relationship currently being shown

        Dim iCrit As Integer
        Dim bCancel As Boolean
        Dim sourceCrit As Criterion
        Dim errMsg As String
        Dim strNewName As String = ""
        Dim result As DialogResult
        Dim modifiedName As String
        Dim i As Integer
        Dim bCanSaveName As Boolean

        ' First check validity of criterion being exited
        Call ValidateRelationshipControls(bCancel)

        If bCancel Then
            Exit Sub
        End If

        ' Double check controls are enabled
        With fraBoundingBox
            ' A disabled bounding frame means no editable criterion is shown, so there is nothing
            ' to duplicate.
            If Not .Enabled Then
                Exit Sub
            End If
        End With

        SaveCurrentCriterion()

        With cmbCriterionSelector
            ' GetItemData maps the combo position to the model index. This is the source
            ' criterion; the copy is made only after a unique name is chosen.
            sourceCrit = mobjEFM.LoadedModelData.CriterionByIndex(.GetItemData(.SelectedIndex))
        End With

        strNewName = ""
        errMsg = "A relationship already exists with this name."
        errMsg = errMsg & " Would you like to enter a new name?"

        Do
            ' Set flag
            bCanSaveName = True

            ' Get a new name
            strNewName = GetNewName("Duplicate Relationship", sourceCrit.CriterionName & " - Copy")
            modifiedName = strNewName.ToUpper()

            ' Escape key comes back as vbNullString
            If strNewName.Length = 0 Then Exit Sub

            ' Loop through all criteria and check for match
            With mobjEFM.LoadedModelData
                For i = 1 To .CriterionCount
                    If modifiedName = CStr(.CriterionNames(i - 1)).ToUpper() Then

                        ' We haven't got a unique name
                        result = MessageBox.Show(errMsg, My.Application.Info.Title, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                        ' Exit subroutine if no wish to change name
                        If result <> DialogResult.Yes Then Exit Sub

                        ' Reset flag
                        bCanSaveName = False
                    End If
                Next i
            End With
            ' Continue until unique name is achieved
        Loop While Not bCanSaveName

        ' The clone keeps the source's ID, so it gets a fresh ID after being added. AddCriterion
        ' returns the index of the added copy.
        iCrit = mobjEFM.LoadedModelData.AddCriterion(sourceCrit.Clone())
        With mobjEFM.LoadedModelData
            .CriterionByIndex(iCrit).CriterionName = strNewName
            .CriterionByIndex(iCrit).ID = mobjEFM.LoadedModelData.GetNextCritID()
        End With

        ' Refill, positions may change, so reset indices
        Call mobjEFM.LoadedModelData.PopulateCombobox(cmbCriterionSelector, Nothing)

        ' Show use to new criterion
        cmbCriterionSelector.SelectedIndex = cmbCriterionSelector.Items.Count - 1

        ' Save any changes to the model and update controls
        SyncControls()

        ' Update Combo Relationships Lists
        SyncComboRelationships()

    End Sub

    Public Sub mnuEditRelationshipRename_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditRelationshipRename.Click
        ' Change the name of the criterion relationship
        Dim bCancel As Boolean
        Dim iPos As Integer
        Dim errMsg As String
        Dim result As DialogResult
        Dim strNewName As String = ""
        Dim oldName As String
        Dim i As Integer

        ' First check validity of criterion relationship being exited
        Call ValidateRelationshipControls(bCancel)

        If bCancel Then
            Exit Sub
        End If

        errMsg = "A relationship already exists with this name."
        errMsg = errMsg & " Would you like to enter a new name?"

        Do
            ' Get a new name
            strNewName = GetNewName("Rename Relationship", mobjEFM.CurrentCriterion.CriterionName)

            ' Escape key comes back as vbNullString
            If strNewName.Length = 0 Then Exit Sub
            result = DialogResult.None

            ' Loop through all criteria and check for match
            For i = 1 To mobjEFM.LoadedModelData.CriterionCount
                ' The criterion's own name is skipped with an exact-case comparison, so only a
                ' change of case to its own name passes. Another criterion whose name differs from
                ' it only in case is still reported as a clash.
                If CStr(mobjEFM.LoadedModelData.CriterionNames(i - 1)) <> mobjEFM.CurrentCriterion.CriterionName Then
                    If strNewName.ToUpper() = CStr(mobjEFM.LoadedModelData.CriterionNames(i - 1)).ToUpper() Then
                        ' We haven't got a unique name
                        result = MessageBox.Show(errMsg, My.Application.Info.Title, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                        ' Exit subroutine if no wish to change name
                        If result <> DialogResult.Yes Then Exit Sub
                        Exit For
                    End If
                End If
            Next i
            ' Continue until unique name is achieved
        Loop While Not (result = DialogResult.None)

        ' The old name is kept for the geographic and combo renames that follow.
        oldName = mobjEFM.CurrentCriterion.CriterionName
        mobjEFM.CurrentCriterion.CriterionName = strNewName

        ' Preserve the current index
        iPos = cmbCriterionSelector.SelectedIndex

        ' Refill, positions may change, so must reset indices
        With mobjEFM.LoadedModelData
            ' Renames GeoEFMData Elements 
            .GeoEFMData.RenameElements("Relationship", oldName, strNewName)
            ' Geographic data refers to the criterion by name in these three element kinds. Each
            ' must be renamed, or the links to the old name are lost.
            .GeoEFMData.RenameElements("PrimaryLayer", oldName, strNewName)
            .GeoEFMData.RenameElements("ConnectedLayer", oldName, strNewName)

            .PopulateCombobox(cmbCriterionSelector, Nothing)

            .PopulateCombobox(cmbPriorCrit, mobjEFM.CurrentCriterion)
        End With

        ' Select previous name
        cmbCriterionSelector.SelectedIndex = iPos

        ' save criterion
        SaveCurrentCriterion()

        With mobjEFM.LoadedModelData
            ' change the name if this criterion is in a combo relationship
            If .ComboRelCount > 0 Then
                ' Combo relationships also refer to layers by name, so they follow the rename.
                .ComboRenameLayers(oldName, strNewName)
                SyncComboRelationships()
            End If
        End With

        ' Save any changes to the model and update controls
        SyncControls()

    End Sub

    Public Sub mnuEditRelationshipReorder_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditRelationshipReorder.Click

        Dim bCancel As Boolean
        Dim selName As String
        Dim newOrder As New Specialized.OrderedDictionary
        Dim i As Integer
        Dim j As Integer


        ' First check validity of criterion being exited
        Call ValidateRelationshipControls(bCancel)

        If bCancel Then Exit Sub

        selName = cmbCriterionSelector.Text

        SaveCurrentCriterion()

        ' Using disposes the shared reorder form at the end, so the next call builds a fresh one.
        Using frmReorder.DefInstance
            With frmReorder.DefInstance
                .Text = "Reorder Relationships"

                ' Fill listbox with criterion names
                For i = 1 To mobjEFM.LoadedModelData.CriterionCount
                    .lstItems.AddItem(mobjEFM.LoadedModelData.CriterionNames(i - 1))
                Next i

                ' Set selection to first item
                Helpers.Gui.ListBoxHelper.SetSelectedIndex(.lstItems, 0)

                ' Call form
                VB6.ShowForm(frmReorder.DefInstance, VB6.FormShowConstants.Modal, Me)

                ' Reorder criteria according to supplied order
                If .NewOrder.Count = mobjEFM.LoadedModelData.CriterionCount Then
                    ' Create an array of criteria according to the supplied order
                    For i = 1 To .NewOrder.Count
                        Dim ModelData As EFMEngine.ModelData = mobjEFM.LoadedModelData
                        ' The keys are random GUIDs used only to keep entries distinct; entries
                        ' are read back by integer position, so the map acts as an ordered list.
                        newOrder.Add(Guid.NewGuid().ToString(), ModelData.Criterion(.NewOrder(i - 1)))
                        ModelData = Nothing
                    Next

                    With mobjEFM.LoadedModelData
                        ' remove critera
                        For i = 1 To .CriterionCount
                            ' Integer indexing on the OrderedDictionary returns the entry at that
                            ' position, not a key lookup.
                            .RemoveCriterion(newOrder(i - 1))
                        Next

                        ' add critera
                        For i = 1 To frmReorder.DefInstance.NewOrder.Count
                            .AddCriterion(newOrder(i - 1))
                        Next

                        ' Repopulate the combobox
                        .PopulateCombobox(cmbCriterionSelector, Nothing)
                    End With

                    ' Set selection to original criterion
                    For j = 0 To cmbCriterionSelector.Items.Count - 1
                        If cmbCriterionSelector.GetListItem(j) = selName Then
                            cmbCriterionSelector.SelectedIndex = j
                            Exit For
                        End If
                    Next j

                    ' Save any changes to the model and update controls
                    SyncControls()

                End If

            End With
        End Using

    End Sub

    Public Sub mnuEditRefresh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditRefresh.Click

        Call Evaluate()

    End Sub

    Public Sub mnuExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub

    Public Sub mnuFileNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileNew.Click

        ' Create new model

        ' Sync controls in case current control has focus
        SyncControls()

        'Save the current criterion, if there is one
        SaveCurrent()

        ' Save the current model if changed
        Dim blnCancel As Boolean
        ' The user may cancel when asked to save changes; the current model is then kept and no
        ' new model is created.
        Call SaveModelChanges(blnCancel, "")

        ' check if user cancelled
        If blnCancel Then Exit Sub

        ' Setup tabs, menus and so on
        Call SetUpComboTab()

        ' Setup model data
        Call SetModelData(New ModelData, "")

        ' Update menu items
        Call UpdateFileMenu(True)

    End Sub

    Public Sub mnuFileOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileOpen.Click

        Dim blnCancel As Boolean
        Dim model As ModelData
        Dim result As DialogResult

        'Save the current criterion, if there is one
        SaveCurrent()

        With CommonDialog1Open
            If Not (mobjEFM Is Nothing) Then .FileName = mobjEFM.SourcePathname
            .Title = "Open project file"
            .DefaultExt = ".efm"
            .Filter = "EFM files (*.efm)|*.efm"
            .ShowReadOnly = False
            .CheckFileExists = True
            .CheckPathExists = True
            .CheckPathExists = True

            ' Use VB error handling
            On Error GoTo ErrHandler
            result = .ShowDialog()

            ' Ensure user has hit the OK button
            If result <> DialogResult.Cancel Then

                ' Create new model
                model = New ModelData
                ' The file is read before the save prompt, so a file that fails to load leaves the
                ' current model untouched. Errors from the dialog or the read go to ErrHandler.
                model.ReadFrom(.FileName)
                ' From here on errors are not handled in this method.
                On Error GoTo 0

                ' Save the current model if changed
                SaveModelChanges(blnCancel, model.MakeCurrentModelDoc())

                ' Check if user wanted to cancel
                If blnCancel Then Exit Sub

                ' Set model components
                SetModelData(model, .FileName)
                ' Update MRU list
                AddToMRUList(.FileName)

                ' Update menu items
                UpdateFileMenu(True)

            End If

        End With

        Exit Sub

ErrHandler:

        ' Errors numbered 2 are dropped silently; all others are shown.
        If Err.Number <> 2 Then
            MessageBox.Show("Error: " & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ' Checks whether the arrays folder holds any files.
    Private Function ArraysExist() As Boolean

        ' Returns False when the Arrays folder is missing or holds no files. Subfolders are not
        ' counted.
        ArraysExist = False

        Dim sArraysPath As String = WorkingFolder & "\Arrays"
        If Directory.Exists(sArraysPath) Then
            Dim dirArrays As New DirectoryInfo(sArraysPath)
            ArraysExist = (dirArrays.GetFiles().Length > 0)
        End If

    End Function

    Public Sub mnuFileOpenArray_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileOpenArray.Click

        With CommonDialog1Open
            .Title = "Open array file"
            .DefaultExt = ".xml"
            .Filter = "XML files (*.xml)|*.xml"
            .ShowReadOnly = False
            .CheckFileExists = True
            .CheckPathExists = True
            .CheckPathExists = True
            .RestoreDirectory = False
            .RestoreDirectory = False
            ' Array files are looked for in the Arrays folder under the working folder.
            .InitialDirectory = WorkingFolder & "\Arrays"
            .FileName = ""

            ' Load if filename selected
            If .ShowDialog() = DialogResult.OK Then Call brwReports.Navigate(New Uri(.FileName))

        End With

    End Sub
    Public Sub mnuFilePrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFilePrint.Click

        ' Print the browser; a browser that cannot print (no engine under Mono) says why
        On Error GoTo ErrHandler
        brwReports.Print()
        Exit Sub

ErrHandler:
        MessageBox.Show("Sorry; unable to print due to the following error:" & Environment.NewLine & Err.Description, Application.ProductName)

    End Sub

    Public Sub mnuFilePrintPreview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFilePrintPreview.Click

        ' Preview the print data; a browser that cannot print (no engine under Mono) says why
        On Error GoTo ErrHandler
        brwReports.ShowPrintPreviewDialog()
        Exit Sub

ErrHandler:
        MessageBox.Show("Sorry; unable to preview the print due to the following error:" & Environment.NewLine & Err.Description, Application.ProductName)

    End Sub

    Public Sub mnuFileDataSummary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileDataSummary.Click

        ' Show summary data in a report
        On Error GoTo ErrorHandler

        ' Show the summary in the browser
        Call brwReports.Navigate(New Uri(mstrSummaryDataXmlFilename))

        On Error GoTo 0

        Exit Sub

ErrorHandler:

        MessageBox.Show("Sorry; unable to create data summary due to the following error:" & Environment.NewLine & Err.Description, Application.ProductName)

    End Sub

    Public Sub mnuFileReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileReport.Click

        ' Generates a report in a new browser window and prints it
        Dim eMsg As String
        Dim fileName As String
        Dim networkDrive As Boolean
        Dim xDoc As System.Xml.XmlDocument

        On Error GoTo ErrHandler
        ' If validation fails, ErrHandler only beeps and nothing is saved or reported.
        Call Microsoft.VisualBasic.Compatibility.VB6.ValidateControls(Me)
        On Error GoTo 0

        'Save any changes
        SaveCurrent()

        On Error GoTo ErrHandler2

        ' Check to see if filename is on a network drive or not
        fileName = mobjEFM.WorkingPath & "\efmreport.xml"
        networkDrive = IsNetworkDrive(fileName)

        ' Write model to file
        xDoc = mobjEFM.LoadedModelData.AsXML(True, networkDrive).OwnerDocument

        ' add background color info to stylesheet
        xDoc.InsertBefore(GetBackgroundImage(xDoc, "efm_report_background"), xDoc.DocumentElement.PreviousSibling)

        ' save doc
        xDoc.Save(fileName)

        ' See that the stylesheet is in the save path
        If networkDrive AndAlso Not System.IO.File.Exists(mobjEFM.WorkingPath & System.IO.Path.DirectorySeparatorChar & "report.xsl") Then
            CopyStyleSheet(mobjEFM.WorkingPath, "report.xsl")
        End If

        ' load document
        Call brwReports.Navigate(New Uri(fileName))

        On Error GoTo 0

        Exit Sub

        ' Error handlers
ErrHandler2:

        ' Report error with stylesheet
        eMsg = Err.Description & " at stylesheet line " & CType(UpgradeStubs.MSXML2_DOMDocument30.getparseError(xDoc), XmlException).LineNumber

        eMsg = "Sorry; unable to create report due to the following error:" & Environment.NewLine & Err.Description & Environment.NewLine & eMsg
        MessageBox.Show(eMsg, Application.ProductName)

' ErrHandler2 falls through here, so a report error also beeps after its message.
ErrHandler:
        System.Media.SystemSounds.Beep.Play()

    End Sub
    Public Sub mnuFileResults_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileResults.Click

        Call brwReports.Navigate(New Uri(mstrOutputXmlFilename))

    End Sub
    Public Sub mnuFileSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileSave.Click

        ' With no source path yet, Save behaves as Save As.
        If Len(mobjEFM.SourcePathname) = 0 Then
            Call Me.mnuFileSaveAs_Click(Me.mnuFileSaveAs, New System.EventArgs())
            Exit Sub
        End If

        On Error GoTo ErrHandler
        ' A validation failure beeps and skips the save. Errors after this point are not handled
        ' here.
        Call Microsoft.VisualBasic.Compatibility.VB6.ValidateControls(Me)
        On Error GoTo 0

        ' Move focus to shrink tag list control to prevent error
        SSTab1.Focus()

        'Save the current criterion, if there is one
        SaveCurrent()

        ' Save output file
        Me.StatusBar1.Items("msg").Text = "Saving to " & mobjEFM.SourcePathname
        ' The working path is set before SaveProject so the project is written relative to the
        ' current working folder.
        mobjEFM.WorkingPath = WorkingFolder
        mobjEFM.SaveProject()

        ' Update MRU list
        AddToMRUList(mobjEFM.SourcePathname)

        ' Update StatusBar
        Me.StatusBar1.Items("msg").Text = "File saved to " & mobjEFM.SourcePathname

        Exit Sub

ErrHandler:
        System.Media.SystemSounds.Beep.Play()
    End Sub

    Public Sub mnuFileSaveAs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileSaveAs.Click

        ' Save output file as
        Dim newPathFilename As String = ""

        On Error GoTo ErrHandler
        Call Microsoft.VisualBasic.Compatibility.VB6.ValidateControls(Me)

        ' Move focus to shrink tag list control to prevent error
        SSTab1.Focus()

        'Save the current criterion, if there is one
        SaveCurrent()

        On Error GoTo 0

        ' Setup common dialog properties
        With CommonDialog1Save
            ' Set initial directory and filename
            If System.IO.Directory.Exists(WorkingFolder) Then
                .InitialDirectory = WorkingFolder
                .FileName = mobjEFM.SourcePathname
            Else
                .InitialDirectory = Environ("USERPROFILE") & "\My Documents"
            End If

            .Title = "Save model file as"
            .DefaultExt = ".efm"
            .Filter = "EFM files|*.efm"

            ' Get filename to save model data to
            If .ShowDialog() = DialogResult.Cancel Then Exit Sub

            newPathFilename = .FileName

        End With

        ' Change status bar point to show saving file
        Me.StatusBar1.Items("msg").Text = "Saving to " & newPathFilename & "..."

        ' The File save as makes this model the working model
        ' SourcePathname
        ' WorkingFolder
        mobjEFM.SourcePathname = newPathFilename
        mobjEFM.LoadedModelData.WorkingFolder = WorkingFolder
        mobjEFM.LoadedModelData.WriteTo(newPathFilename)

        Me.StatusBar1.Items("msg").Text = "File saved to " & newPathFilename

        ' Update MRU list
        AddToMRUList(newPathFilename)
        SyncControls()

        ' Update menu items
        Call UpdateFileMenu(True)

        Exit Sub

ErrHandler:
        System.Media.SystemSounds.Beep.Play()

    End Sub

    Public Sub mnuHelpAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpAbout.Click

        ' Show About dialog
        Call VB6.ShowForm(frmAbout.DefInstance, VB6.FormShowConstants.Modal, Me)

    End Sub
    Public Sub mnuHelpInstallDemo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpInstallDemo.Click

        Const strFileName As String = "Rolling River.exe"
        Dim strExecutable As String
        Dim strMessage As String = ""
        Dim intProcessId As Integer

        ' Build executable path and name
        strExecutable = My.Application.Info.DirectoryPath & "\" & strFileName

        ' If file exists, execute program
        If Dir(strExecutable, vbNormal).Length > 0 Then

            strMessage = "After installing the demonstration project, use the ""File - Open..."" menu"
            strMessage = strMessage & vbCrLf & "option in Contoso-EFM to open the Rolling River application."
            Dim res As DialogResult = MessageBox.Show(strMessage, _
                                                      Application.ProductName, _
                                                      MessageBoxButtons.OKCancel, _
                                                      MessageBoxIcon.Exclamation)

            If res = Windows.Forms.DialogResult.OK Then
                Dim psi As New ProcessStartInfo(strExecutable)
                psi.WindowStyle = ProcessWindowStyle.Normal
                intProcessId = Process.Start(psi).Id
            End If

            ' If file doesn't exist, show error message
        Else

            MessageBox.Show("Demonstration project (" & strFileName & ") is missing.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End If

    End Sub

    Public Sub mnuHelpQuickStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpQuickStart.Click

        Dim hWndParent As Integer = 0
        Dim Operation As String = "open"
        Dim OperationTarget As String = My.Application.Info.DirectoryPath & "\" & "Contoso-EFM Quick Start Guide.pdf"
        Dim Parameters As String = ""
        Dim Directory As String = ""

        ' ShellExecute with "open" shows the guide in whatever viewer is associated with PDF
        ' files.
        SafeNative.shell32.ShellExecute(hWndParent, Operation, OperationTarget, Parameters, Directory, vbNormal)

    End Sub
    Public Sub mnuFileMRU_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mnuFileMRU_1.Click, _mnuFileMRU_2.Click, _mnuFileMRU_3.Click, _mnuFileMRU_4.Click, _mnuFileMRU_5.Click

        Dim blnCancel As Boolean
        ' The index comes from the item's position in mnuFileMRU, not from its caption.
        Dim Index As Integer = System.Array.IndexOf(Me.mnuFileMRU, eventSender)
        Dim model As New ModelData

        ' First check whether the file exists
        SetMessage("Checking for " & mnuFileMRU(Index).Text.Substring(3), False)
        On Error GoTo ErrHandler
        ' A missing file is reported and removed from the list. A file that exists but fails to
        ' read shows the error and stays in the list.
        If System.IO.File.Exists(mnuFileMRU(Index).Text.Substring(3)) Then

            model.ReadFrom(mnuFileMRU(Index).Text.Substring(3))
            On Error GoTo 0

            ' Save the current model if changed
            Call SaveModelChanges(blnCancel, model.MakeCurrentModelDoc())

            ' Check if user wanted to cancel
            If blnCancel Then Exit Sub

            Call SetModelData(model, mnuFileMRU(Index).Text.Substring(3))

            ' Update menu items
            UpdateFileMenu(True)
            Exit Sub
        End If

        ' File not found
        MessageBox.Show("File not found: " & mnuFileMRU(Index).Text.Substring(3), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        ' Remove from MRU and reset status bar
        SetMessage("", False)
        RemoveFromMRUList(mnuFileMRU(Index).Text.Substring(3))
        Exit Sub

ErrHandler:
        MessageBox.Show(Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        SetMessage("", False)
        Exit Sub
    End Sub

    Public Sub mnuEditMissingDataIdentifiers_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditMissingDataIdentifiers.Click

        With frmMissingDataIdentifiers.DefInstance
            Call VB6.ShowForm(frmMissingDataIdentifiers.DefInstance, VB6.FormShowConstants.Modal, Me)
        End With

    End Sub
    Public Sub mnuUnits_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mnuUnits_0.Click, _mnuUnits_1.Click

        Dim Index As Integer = System.Array.IndexOf(Me.mnuUnits, eventSender)

        ' There are exactly two unit items, so 1 - Index selects the other one. Item 0 means SI
        ' units.
        mnuUnits(Index).Checked = True
        mnuUnits(1 - Index).Checked = False
        mobjEFM.LoadedModelData.UseSI = mnuUnits(0).Checked
        UpdateUnitsCaptions()

    End Sub
    Public Sub mnuViewTerms_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewTerms.Click

        Dim dlg As New dlgLicenseAgreement()
        dlg.ShowLicense()

    End Sub

#End Region

#Region "Canceller Events"

    Private Sub mobjfrmCanceller_StatusMessage(ByVal Message As String, ByVal Flash As Boolean) Handles mobjfrmCanceller.StatusMessage
        ' Status messages from the canceller are shown in this window's status bar.
        SetMessage(Message, Flash)
    End Sub


#End Region

End Class
