' Edits a list of indices and their descriptions in a FlexCell grid, and records which indices
' each non-lookup criterion of the model loaded in frmMain uses. A caller sets BoundData and then
' calls Initialize, which fills the grid from the element's item children and from each
' criterion's IndexesSelected string. The context-menu handlers add, delete, move, cut and paste
' rows, and each structural change ends with FillIndexValues, because index labels come only from
' row position. Apply rebuilds the XML items and the criterion selections, then asks frmMain to
' refresh its indexes. A shared default instance is created lazily and replaced once disposed.
Option Strict Off
Option Explicit On

Imports EFMEngine
Imports FlexCell
Imports System.Xml
Imports UpgradeSupport.SafeNative
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support

Friend Class frmIndicesManager
    Inherits System.Windows.Forms.Form

    Private Const cGridLastCol As Integer = 2
    Private Const cGridColIndex As Integer = 1
    Private Const cGridColDescription As Integer = 2
    Private Const cGridFirstRow As Integer = 2
    ''' <summary>
    ''' Upper limit on grid rows. The insert and move handlers check it before they add a row.
    ''' </summary>
    Private Const cGridMaxRows As Integer = 38000
    ''' <summary>
    ''' Smallest row count kept after deletes and pastes: 2 header rows plus 5 data rows.
    ''' </summary>
    Private Const cGridMinRows As Integer = 7

    ''' <summary>
    ''' Source row of a pending cut, or 0 when there is none. Its text is cleared only when the
    ''' paste happens, not when the row is cut.
    ''' </summary>
    Private mlngCutRow As Integer
    ''' <summary>
    ''' Counts EnterRow events since the last copy or cut. fgGrid_EnterRow uses it to drop a stale
    ''' cut.
    ''' </summary>
    Private mintEditRow As Integer

    ''' <summary>
    ''' XML element whose item children mirror the grid rows. SetUpGrid reads it and cmdApply_Click
    ''' rebuilds it, so it must be set through BoundData before Initialize or Apply runs.
    ''' </summary>
    Private eltBoundData As System.Xml.XmlElement
    Private visualControls() As String = New String() {"components", "ToolTipMain", "mnuClearRow", "mnuSep", "mnuCutRow", "mnuCopyRow", "mnuPasteRow", "mnuSep1", "mnuAddRow", "mnuDeleteRow", "mnuInsertRow", "mnuSep2", "mnuMoveUp", "mnuMoveDown", "mnuSep4", "mnuMoveToTop", "mnuMoveToBottom", "mnuSep5", "mnuClearSelection", "mnuDeleteSelection", "mnuEdit", "MainMenu1", "fgGrid", "cmdCancel", "cmdApply", "cmdOK", "Label1", "Ctx_mnuEdit"}
    Private isInitializingComponent As Boolean

#Region "Upgrade Support "
    ''' <summary>
    ''' Backing field for DefInstance. frmIndicesManager_Closed disposes it, and the next
    ''' DefInstance read then builds a fresh form.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmIndicesManager
    ''' <summary>
    ''' True only while the DefInstance getter is running its New call, so the constructor knows to
    ''' register itself as the default instance.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
    Public Shared Property DefInstance() As frmIndicesManager
        Get
            ' Creates the form on first access and again after it has been disposed, so callers
            ' always get a usable instance.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmIndicesManager()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmIndicesManager)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' With addEvents False, as the constructor passes, nothing is attached. With True, the Load,
    ''' Resize and Closed handlers are attached at runtime.
    ''' </summary>
    Public Sub ReLoadForm(ByVal addEvents As Boolean)
        If addEvents Then
            AddHandler Load, AddressOf Me.frmIndicesManager_Load
            AddHandler Me.Resize, AddressOf Me.frmIndicesManager_Resize
            AddHandler Closed, AddressOf Me.frmIndicesManager_Closed
        End If
    End Sub

    Public Sub New()
        MyBase.New()

        'This code mimics a VB6 feature whereby two or more forms with the
        'same name can be declared.  In VB.NET, this does not normally happen.
        'It does in VB6 because VB6 tracks forms based on their name, which
        'is unique, while .NET resolves forms by a handle internally,
        'allowing more than one form of the same name.
        'The dynamic load property and code supports the scenario of unloading
        'this form, and then loading a new instance of it.  When that happens,
        'a new instance of a .NET form must be created, and its reference set
        'to the default instance variable.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    ' Claims the default slot when this form type declares the assembly's entry
                    ' point. The empty Catch absorbs any failure here, for example when there is
                    ' no entry point, and leaves the slot empty.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If

        'This call is required by the Windows Form Designer.
        Me.isInitializingComponent = True
        InitializeComponent()
        ' The Resize handler checks this flag so that resize events raised while the designer code
        ' sizes the form are ignored.
        Me.isInitializingComponent = False

        ReLoadForm(False)
    End Sub

    ''' <summary>
    ''' Runs the load routine directly, which disables Apply, OK and Paste Row, and then builds the
    ''' grid. Both BoundData and frmMain's loaded model must be ready before this call.
    ''' </summary>
    Public Sub Initialize()
        frmIndicesManager_Load()
        Label1.Text = "Enter a brief description for each index that you plan to use."
        Call SetUpGrid()

    End Sub

    ''' <summary>
    ''' Commits the grid. First the XML element's children are replaced with one item per data row.
    ''' Then each non-lookup criterion's IndexesSelected is rebuilt from its checkbox column.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click

        Dim strIndexArray() As String
        Dim objDocument As Xml.XmlDocument
        Dim objIndexElt As System.Xml.XmlElement
        Dim strNewIndex As String, lngTruePos As Integer
        Dim intCounter As Integer, lngTrueCounter As Integer, intRow As Integer, n As Integer
        Dim strAllIndexes As String = ""

        'Sets the bound data element with the grid's contents
        Do While Not eltBoundData.ChildNodes.Count = 0
            eltBoundData.RemoveChild(eltBoundData.ChildNodes.Item(0))
        Loop
        objDocument = eltBoundData.OwnerDocument
        'Loops through the grid rows and write a <item> element for each row
        With fgGrid
            ' With cGridFirstRow = 2, the upper bound works out to Rows - 1, so every data row is
            ' written. For example, with Rows = 7, rows 2 to 6 become five item elements.
            For intRow = cGridFirstRow To .Rows - cGridFirstRow + 1
                objIndexElt = CType(eltBoundData.AppendChild(objDocument.CreateElement("item")), System.Xml.XmlElement)
                objIndexElt.SetAttribute("index", .Cell(intRow, cGridColIndex).Text)
                objIndexElt.SetAttribute("description", .Cell(intRow, cGridColDescription).Text)
            Next intRow
        End With

        'Following block obtains the table values allocated to each
        'criterion in the model, as settable in the parameter editor.
        'This is done to maintain backward compatibility only.
        lngTrueCounter = 0
        ' Lookup criteria are skipped here just as in SetUpGrid, so lngTrueCounter +
        ' cGridColDescription points to the same checkbox column that SetUpGrid filled for this
        ' criterion. The two loops must keep the same order and the same filter.
        For intCounter = 1 To frmMain.DefInstance.mobjEFM.LoadedModelData.CriterionCount
            strIndexArray = Nothing 'Clear the index array
            If Not frmMain.DefInstance.mobjEFM.LoadedModelData.CriterionByIndex(intCounter).TimeSeriesSpec.mblnLookup Then
                lngTrueCounter = lngTrueCounter + 1
                lngTruePos = -1
                For n = cGridFirstRow To fgGrid.Rows - 1
                    ' A checked cell reads "1". Each checked row adds that row's index label to a
                    ' growing array.
                    If fgGrid.Cell(n, lngTrueCounter + cGridColDescription).Text = "1" Then
                        lngTruePos = lngTruePos + 1
                        ReDim Preserve strIndexArray(lngTruePos)
                        strIndexArray(lngTruePos) = fgGrid.Cell(n, cGridColIndex).Text
                    End If
                Next n
                ' When no box is checked, the array is still Nothing and the criterion gets an
                ' empty string. Otherwise the labels are joined with single spaces, for example "A
                ' C I27".
                If strIndexArray Is Nothing Then
                    frmMain.DefInstance.mobjEFM.LoadedModelData.CriterionByIndex(intCounter).IndexesSelected = String.Empty
                Else
                    frmMain.DefInstance.mobjEFM.LoadedModelData.CriterionByIndex(intCounter).IndexesSelected = String.Join(" ", strIndexArray)
                End If
            End If
        Next intCounter
        ' Both buttons stay off until a later grid edit enables them again.
        cmdApply.Enabled = False
        cmdOK.Enabled = False
        'End until backward compatibility is no longer needed;
        Call frmMain.DefInstance.UpdateIndexes(frmMain.DefInstance.mobjEFM.CurrentCriterion.IndexesSelected)
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' OK applies first, using the same path as the Apply button, and then closes the form.
        Call cmdApply_Click(cmdApply, New System.EventArgs)
        Me.Close()
    End Sub


    ''' <summary>
    ''' Builds the grid layout. Row 0 holds the Relationships caption and row 1 holds the column
    ''' titles. Column 0 is a locked margin, column 1 holds the locked index labels, column 2 the
    ''' descriptions, and columns 3 and up hold one checkbox per non-lookup criterion.
    ''' </summary>
    Private Sub SetUpGrid()
        Dim objElt As System.Xml.XmlElement
        Dim strIndexes As String = ""
        Dim strSelectedIndexes() As String, strIndexArray() As String
        Dim lngTruePos As Integer, intCounter As Integer, intRow As Integer, intCol As Integer
        Dim eltList As System.Xml.XmlNodeList

        With fgGrid
            .AutoRedraw = False
            .Rows = 50
            .Cols = 4       '2 + 1 criterion + 1 extra-empty-for-editing
            .FrozenCols = 2
            .DisplayFocusRect = False
            .ExtendLastCol = False
            .BoldFixedCell = False
            .ScrollBars = ScrollBarsEnum.Both
            .AllowUserResizing = ResizeEnum.Both
            .EnterKeyMoveTo = MoveToEnum.NextCol
            ' Two fixed rows leave data starting at row 2. Every loop and range in this form
            ' relies on that.
            .FixedRows = cGridFirstRow 'reserves two rows for criterion relationship
            .FixedCols = 1

            .Column(0).Width = 20
            .Column(0).Locked = True
            .Column(cGridColIndex).CellType = CellTypeEnum.TextBox
            .Column(cGridColIndex).Width = 35
            .Column(cGridColIndex).Alignment = AlignmentEnum.CenterCenter
            ' Index labels are generated by FillIndexValues, so users cannot type in this column.
            .Column(cGridColIndex).Locked = True
            .Cell(1, cGridColIndex).Text = "Index"
            .Column(cGridColDescription).CellType = CellTypeEnum.TextBox
            .Column(cGridColDescription).Width = 70
            .Cell(1, cGridColDescription).Text = "Description"

            'Loads the bound data values in the grid
            eltList = eltBoundData.GetElementsByTagName("item")
            ' With no stored items, the grid shrinks to the minimum size and gets generated labels
            ' with blank descriptions.
            If eltList.Count = 0 Then
                .Rows = cGridMinRows
                FillIndexValues()
            Else
                ' The item at list position k goes to row k + 2. Rows is raised one step ahead of
                ' each row and trimmed once after the loop. For example, with 3 items, Rows
                ' becomes 4, 5, 6 and then 5, which gives data rows 2 to 4.
                For intRow = cGridFirstRow To eltList.Count + cGridFirstRow - 1
                    objElt = CType(eltList.Item(intRow - cGridFirstRow), System.Xml.XmlElement)
                    .Cell(intRow, cGridColIndex).Text = objElt.GetAttribute("index")
                    .Cell(intRow, cGridColDescription).Text = objElt.GetAttribute("description")
                    .Rows = cGridFirstRow + intRow
                Next intRow
                .Rows = .Rows - 1
            End If

            'Following block obtains the table values allocated to each
            'criterion in the model, as settable in the parameter editor.
            'This is done to maintain backward compatibility only.
            lngTruePos = 0
            For intCounter = 1 To frmMain.DefInstance.mobjEFM.LoadedModelData.CriterionCount
                If frmMain.DefInstance.mobjEFM.LoadedModelData.CriterionByIndex(intCounter).TimeSeriesSpec.mblnLookup = False Then
                    lngTruePos = lngTruePos + 1

                    ' Each counted criterion widens the grid so that its column, lngTruePos + 2,
                    ' is the last one. The first non-lookup criterion lands in column 3.
                    .Cols = lngTruePos + (cGridColDescription + 1)    'Sets column count

                    ' Sets criterion name in the criterion name area
                    .Cell(1, lngTruePos + cGridColDescription).Alignment = AlignmentEnum.CenterBottom
                    .Cell(1, lngTruePos + cGridColDescription).Text = frmMain.DefInstance.mobjEFM.LoadedModelData.CriterionByIndex(intCounter).CriterionName

                    ' Sets indices selected for each criterion
                    strIndexes = frmMain.DefInstance.mobjEFM.LoadedModelData.CriterionByIndex(intCounter).IndexesSelected
                    ' modMain.SplitItems fills strSelectedIndexes from the stored selection
                    ' string, which cmdApply_Click writes as space-separated labels.
                    Call modMain.SplitItems(strIndexes, strSelectedIndexes)
                    For intRow = cGridFirstRow To .Rows - 1
                        strIndexArray = Array.FindAll(strSelectedIndexes, Function(item) String.Equals(item, .Cell(intRow, cGridColIndex).Text, StringComparison.OrdinalIgnoreCase))
                        ' FindAll keeps every entry equal to the index text, ignoring case, so "I"
                        ' does not match "I27". Only exactly one match gives upper bound 0; True
                        ' converts to -1, so Abs stores "1". No match (bound -1) or several
                        ' matches store "0".
                        .Cell(intRow, lngTruePos + cGridColDescription).Text = Math.Abs(CInt(strIndexArray.GetUpperBound(0) = 0))
                    Next intRow
                End If
            Next intCounter
            'End until backward compatibility is no longer needed

            .Range(0, 3, 0, .Cols - 1).MergeCells = True
            ' Row 0 across columns 3 to the last column is merged into one caption cell above the
            ' criterion names.
            .Cell(0, 3).Text = "Relationships"
            .Range(1, 3, 0, .Cols - 1).WrapText = False

            ' Every column from 3 onward becomes a checkbox column. Its checked state appears as
            ' the "1" or "0" text set above.
            For intCol = 3 To .Cols - 1
                .Column(intCol).CellType = FlexCell.CellTypeEnum.CheckBox
            Next intCol
            ' Focus starts on the first description cell, because the index column is locked.
            .Cell(cGridFirstRow, cGridColDescription).SetFocus()
            .AutoRedraw = True
        End With
    End Sub

    ''' <summary>
    ''' Reads the 256-byte Win32 keyboard state array. Byte 9 is the Tab virtual key, and its high
    ''' bit (128) is set while the key is held down.
    ''' </summary>
    Public Function IsTabPressed() As Boolean
        Dim nkeys(255) As Byte
        Const conTab As Short = 9
        user32.GetKeyboardState(nkeys(0))
        IsTabPressed = (nkeys(conTab) And 128) = 128
    End Function

    ''' <summary>
    ''' Any user column resize puts the margin and index columns back to their fixed widths, so only
    ''' the other columns keep the new width.
    ''' </summary>
    Private Sub fgGrid_ColWidthChange(ByVal eventSender As System.Object, ByVal eventArgs As FlexCell.Grid.ColWidthChangeEventArgs) Handles fgGrid.ColWidthChange
        With fgGrid
            .Column(0).Width = 20
            .Column(cGridColIndex).Width = 35
        End With
    End Sub

    Private Sub fgGrid_EditRow(ByVal eventSender As System.Object, ByVal eventArgs As FlexCell.Grid.EditRowEventArgs) Handles fgGrid.EditRow
        cmdApply.Enabled = True
        cmdOK.Enabled = True
    End Sub

    ''' <summary>
    ''' Once a cut is pending, a second row entry since the cut cancels it. The first entry is
    ''' allowed so the user can reach a target row. A copy leaves mlngCutRow at 0, so it is never
    ''' cancelled here.
    ''' </summary>
    Private Sub fgGrid_EnterRow(ByVal eventSender As System.Object, ByVal eventArgs As FlexCell.Grid.EnterRowEventArgs) Handles fgGrid.EnterRow
        mintEditRow = mintEditRow + 1
        If mintEditRow > 1 And mlngCutRow > 0 Then
            'Disable paste row menu item
            mintEditRow = 0
            mlngCutRow = 0
            mnuPasteRow.Enabled = False
        End If
    End Sub

    Private Sub fgGrid_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles fgGrid.MouseDown
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            With Me.fgGrid
                '
                ' Sets delete row menu item to enabled
                '
                mnuDeleteRow.Enabled = Not (.Rows = cGridMinRows)

                '
                ' Sets delete seletion menu item depending on the
                ' location of the cursor at the time it is clicked
                '
                mnuDeleteSelection.Enabled = False
                ' Delete Selection is offered only when the selection runs from the index column
                ' to the last column, which means whole rows are selected.
                If .Selection.FirstCol = cGridColIndex And .Selection.LastCol = .Cols - 1 Then
                    mnuDeleteSelection.Enabled = True
                End If
            End With

            '
            ' Displays the menu and locates it
            '
            Ctx_mnuEdit.Show(Me, Me.PointToClient(System.Windows.Forms.Cursor.Position).X, Me.PointToClient(System.Windows.Forms.Cursor.Position).Y)
        End If

    End Sub

    Private Sub fgGrid_SetCellText(ByVal eventSender As System.Object, ByVal eventArgs As FlexCell.Grid.SetCellTextEventArgs) Handles fgGrid.SetCellText
        cmdApply.Enabled = True
        cmdOK.Enabled = True
    End Sub

    ''' <summary>
    ''' Keeps the Tab key inside the grid. Tab moves to the next column, and at the last column it
    ''' wraps to the description cell of the next row. Focus may leave the grid only when Tab is
    ''' pressed on the last cell of the last row.
    ''' </summary>
    Private Sub fgGrid_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles fgGrid.Validating
        Dim e_Cancel As Boolean = eventArgs.Cancel
        If IsTabPressed() Then
            With fgGrid
                If .ActiveCell.Col < .Cols - 1 Then
                    .Cell(.ActiveCell.Row, .ActiveCell.Col + 1).SetFocus()
                    e_Cancel = True
                Else
                    ' FixedCols + 1 is column 2, the description column.
                    .Cell(.ActiveCell.Row, .FixedCols + 1).SetFocus()
                    If .ActiveCell.Row < .Rows - 1 Then
                        .Cell(.ActiveCell.Row + 1, cGridColDescription).SetFocus()
                        e_Cancel = True
                    Else
                        e_Cancel = False
                    End If
                End If
            End With
        End If
        eventArgs.Cancel = e_Cancel
    End Sub

    Public WriteOnly Property BoundData() As System.Xml.XmlElement
        Set(ByVal Value As System.Xml.XmlElement)
            Me.eltBoundData = Value
        End Set
    End Property


    ''' <summary>
    ''' Called by Initialize, not by a Load event, unless ReLoadForm(True) has been used. It resets
    ''' the buttons so a freshly shown form starts with nothing to apply.
    ''' </summary>
    Private Sub frmIndicesManager_Load()
        Me.Icon = frmMain.DefInstance.Icon
        cmdApply.Enabled = False
        cmdOK.Enabled = False
        mnuPasteRow.Enabled = False
    End Sub

    Private Sub frmIndicesManager_Resize(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        If isInitializingComponent Then
            Return
        End If

        ' Sets a minimum form size of 9810 by 6720 twips. The layout below is worked out in twips
        ' and converted back to pixels.
        If VB6.PixelsToTwipsX(Me.Width) < 9810 Then
            Me.Width = VB6.TwipsToPixelsX(9810)
        End If
        If VB6.PixelsToTwipsY(Me.Height) < 6720 Then
            Me.Height = VB6.TwipsToPixelsY(6720)
        End If

        ' resets the command buttons
        cmdOK.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 1100)
        cmdOK.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 4300)
        cmdApply.Top = cmdOK.Top
        cmdApply.Left = cmdOK.Left + VB6.TwipsToPixelsX(1315)

        cmdCancel.Top = cmdOK.Top
        cmdCancel.Left = cmdApply.Left + VB6.TwipsToPixelsX(1315)

        With fgGrid
            ' Sets the grid size
            .Height = Me.ClientRectangle.Height - VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(.Top) + 1000)
            .Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - 600)
        End With
    End Sub

    ''' <summary>
    ''' Appends a row, re-labels every row, and moves focus to the description cell of row Rows - 1.
    ''' </summary>
    Public Sub mnuAddRow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAddRow.Click
        With Me.fgGrid
            'Add a new row
            Call .InsertRow(.Rows, 1)
            .Rows = .Rows + 1
            FillIndexValues()
            .Cell(.Rows - cGridFirstRow + 1, cGridColDescription).SetFocus()
        End With
        cmdApply.Enabled = True
        cmdOK.Enabled = True

    End Sub

    Public Sub mnuClearRow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuClearRow.Click
        With fgGrid
            ' Clears the description and criterion cells of the active row. The generated index
            ' label stays in place.
            Call .Range(.ActiveCell.Row, cGridColDescription, .ActiveCell.Row, .Cols - 1).ClearText()
        End With
        cmdApply.Enabled = True
        cmdOK.Enabled = True
    End Sub

    Public Sub mnuClearSelection_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuClearSelection.Click
        Dim StartColumn As Integer
        With Me.fgGrid
            StartColumn = .Selection.FirstCol
            ' Moves the start column right when needed, so the margin and index columns are never
            ' cleared.
            If StartColumn < cGridColDescription Then
                StartColumn = cGridColDescription
            End If
            Call .Range(.Selection.FirstRow, StartColumn, .Selection.LastRow, .Selection.LastCol).ClearText()
        End With
        cmdApply.Enabled = True
        cmdOK.Enabled = True
    End Sub

    Public Sub mnuCopyRow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCopyRow.Click
        With Me.fgGrid
            .Range(.ActiveCell.Row, cGridColDescription, .ActiveCell.Row, .Cols - 1).SelectCells()
            .Selection.CopyData()
            ' Resetting the counter and enabling Paste Row starts a new copy. Copy does not set
            ' mlngCutRow, so it can be pasted many times.
            mintEditRow = 0
            mnuPasteRow.Enabled = True
        End With
    End Sub

    Public Sub mnuCutRow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCutRow.Click
        With Me.fgGrid
            .Range(.ActiveCell.Row, cGridColDescription, .ActiveCell.Row, .Cols - 1).SelectCells()
            ' Only the row number is recorded here. The row's text is removed by mnuPasteRow_Click
            ' after the paste.
            mlngCutRow = .ActiveCell.Row
            mintEditRow = 0
            .Selection.CopyData()
            mnuPasteRow.Enabled = True
        End With
    End Sub

    Public Sub mnuDeleteRow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDeleteRow.Click

        With Me.fgGrid
            ' The one-cell range in column 0 is enough for DeleteByRow to remove the entire active
            ' row.
            Call .Range(.ActiveCell.Row, cGridColIndex - 1, .ActiveCell.Row, cGridColIndex - 1).DeleteByRow()
            ' Deleting can drop below the minimum, so blank rows are added back. FillIndexValues
            ' then renumbers, because the labels of every following row have shifted.
            If .Rows < cGridMinRows Then
                .Rows = cGridMinRows
            End If
        End With
        FillIndexValues()
        cmdApply.Enabled = True
        cmdOK.Enabled = True
    End Sub

    Public Sub mnuDeleteSelection_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDeleteSelection.Click
        With Me.fgGrid
            ' Removes every row from the selection's first row to its last, then pads and
            ' renumbers like Delete Row.
            Call .Range(.Selection.FirstRow, cGridColIndex - 1, .Selection.LastRow, cGridColIndex - 1).DeleteByRow()
            If .Rows < cGridMinRows Then
                .Rows = cGridMinRows
            End If
        End With
        FillIndexValues()
        cmdApply.Enabled = True
        cmdOK.Enabled = True
    End Sub

    Public Sub mnuInsertRow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuInsertRow.Click
        With Me.fgGrid
            ' Inserts nothing once the grid is at cGridMaxRows.
            If .Rows + 1 > cGridMaxRows Then
                Exit Sub
            End If

            ' A blank row goes in at the active row, pushing the rows below it down, and the
            ' labels are then recomputed.
            Call .InsertRow(.ActiveCell.Row, 1)

        End With
        FillIndexValues()
        cmdApply.Enabled = True
        cmdOK.Enabled = True
    End Sub

    Public Sub mnuMoveDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMoveDown.Click
        With Me.fgGrid
            ' Runs only when a row exists below the active row. The swap uses grid primitives: a
            ' blank row is created two rows down, or appended when the active row is second to
            ' last. Then the active row's cells are copied, its row is deleted, and the copy is
            ' pasted one row below the active row.
            If .ActiveCell.Row < .Rows - 1 Then
                If .Rows + 2 > cGridMaxRows Then
                    Exit Sub
                End If
                .AutoRedraw = False

                If .ActiveCell.Row + 1 = .Rows Or .ActiveCell.Row + 2 = .Rows Then
                    .Rows = .Rows + 1
                Else
                    Call .InsertRow(.ActiveCell.Row + 2, 1)

                End If

                .Range(.ActiveCell.Row, cGridColDescription, .ActiveCell.Row, .Cols - 1).SelectCells()
                .Selection.CopyData()
                .Selection.DeleteByRow()
                ' Pastes only when the active row is still a data row, so nothing is written into
                ' the header rows.
                If .ActiveCell.Row >= cGridFirstRow Then
                    .Range(.ActiveCell.Row + 1, cGridColDescription, .ActiveCell.Row + 1, .Cols - 1).SelectCells()
                    .Selection.PasteData()
                End If

                .Range(.ActiveCell.Row, cGridColDescription, .ActiveCell.Row, cGridColDescription).SelectCells()
                .AutoRedraw = True
                Call .Refresh()
                FillIndexValues()
            End If
        End With
        cmdApply.Enabled = True
        cmdOK.Enabled = True
    End Sub

    Public Sub mnuMoveToBottom_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMoveToBottom.Click
        With Me.fgGrid
            If .ActiveCell.Row < .Rows Then
                If .Rows + 1 > cGridMaxRows Then
                    Exit Sub
                End If

                .AutoRedraw = False

                ' Adds a spare row at the end. The active row's cells are then copied, its row is
                ' deleted, and the copy is pasted into the last row, so the row count ends up
                ' unchanged.
                .Rows = .Rows + 1
                .Range(.ActiveCell.Row, cGridColDescription, .ActiveCell.Row, .Cols - 1).SelectCells()
                .Selection.CopyData()
                .Selection.DeleteByRow()
                .Range(.Rows - 1, cGridColDescription, .Rows - 1, .Cols - 1).SelectCells()
                .Selection.PasteData()

                .Range(.Rows - 1, cGridColDescription, .Rows - 1, cGridColDescription).SelectCells()
                .AutoRedraw = True
                Call .Refresh()
                FillIndexValues()
            End If
        End With

        cmdApply.Enabled = True
        cmdOK.Enabled = True
    End Sub

    Public Sub mnuMoveToTop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMoveToTop.Click
        With Me.fgGrid
            ' The first data row cannot move higher. For other rows, a blank row is inserted at
            ' row 2. That pushes the active row's content down one, which is why the copy reads
            ' ActiveCell.Row + 1.
            If .ActiveCell.Row > cGridFirstRow Then
                If .Rows + 1 > cGridMaxRows Then
                    Exit Sub
                End If
                .AutoRedraw = False
                Call .InsertRow(cGridFirstRow, 1)

                .Range(.ActiveCell.Row + 1, cGridColDescription, .ActiveCell.Row + 1, .Cols - 1).SelectCells()
                .Selection.CopyData()
                .Selection.DeleteByRow()
                .Range(cGridFirstRow, cGridColDescription, cGridFirstRow, .Cols - 1).SelectCells()
                .Selection.PasteData()
                .Range(cGridFirstRow, cGridColDescription, cGridFirstRow, cGridColDescription).SelectCells()
                .AutoRedraw = True
                Call .Refresh()
                FillIndexValues()
            End If
        End With
        cmdApply.Enabled = True
        cmdOK.Enabled = True
    End Sub

    Public Sub mnuMoveUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMoveUp.Click
        Dim addnewrow As Integer
        With Me.fgGrid
            If .ActiveCell.Row > cGridFirstRow Then
                .AutoRedraw = False
                addnewrow = 0
                ' addnewrow is 1 unless the active row is the last row. It sets how far above the
                ' active row the blank row is inserted and the copy pasted after the original row
                ' is deleted.
                If (.Rows - .ActiveCell.Row > 1) Then
                    addnewrow = 1
                End If
                .Range(.ActiveCell.Row, cGridColDescription, .ActiveCell.Row, .Cols - 1).SelectCells()
                .Selection.CopyData()
                .Selection.DeleteByRow()
                Call .InsertRow(.ActiveCell.Row - addnewrow, 1)
                .Range(.ActiveCell.Row - addnewrow, cGridColDescription, .ActiveCell.Row - addnewrow, .Cols - 1).SelectCells()
                .Selection.PasteData()
                .Range(.ActiveCell.Row, cGridColDescription, .ActiveCell.Row, cGridColDescription).SelectCells()
                .AutoRedraw = True
                Call .Refresh()
                FillIndexValues()
            End If
        End With
        cmdApply.Enabled = True
        cmdOK.Enabled = True
    End Sub

    Public Sub mnuPasteRow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPasteRow.Click
        With Me.fgGrid
            .Range(.ActiveCell.Row, cGridColDescription, .ActiveCell.Row, .Cols - 1).SelectCells()
            .Selection.PasteData()
            ' A cut paste clears the source row and disables Paste Row, so one cut pastes once. A
            ' copy paste leaves Paste Row enabled.
            If mlngCutRow > 0 Then
                .Range(mlngCutRow, cGridColDescription, mlngCutRow, .Cols - 1).ClearText()
                mnuPasteRow.Enabled = False
            End If
            If .Rows < cGridMinRows Then
                .Rows = cGridMinRows
            End If
        End With
        FillIndexValues()
        cmdApply.Enabled = True
        cmdOK.Enabled = True
    End Sub

    ''' <summary>
    ''' Labels rows by position only. Rows 2 to 27 get the letters A to Z (character code row + 63,
    ''' so row 2 gives 65). Row 28 onward gets "I" followed by row - 1, so row 28 becomes "I27".
    ''' Stored selections refer to these labels, which is why every row move or delete calls this
    ''' method.
    ''' </summary>
    Private Sub FillIndexValues()
        'this function provides an incremental symbol for each index
        'program after a manner similar to that used by Excel
        Dim intRow As Integer

        With Me.fgGrid
            .AutoRedraw = False
            For intRow = cGridFirstRow To .Rows - 1
                If intRow < 28 Then
                    .Cell(intRow, cGridColIndex).Text = Chr(intRow + 63).ToString
                Else
                    .Cell(intRow, cGridColIndex).Text = "I" & Str(intRow - 1).Trim
                End If
            Next intRow
            .AutoRedraw = True
            Call .Refresh()
        End With
    End Sub

    Private Sub frmIndicesManager_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        ' Disposes the shared default instance, so the next DefInstance read builds a new form
        ' instead of reusing this closed one.
        DefInstance.Dispose()
    End Sub
End Class
