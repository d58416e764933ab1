' Stand-in for the parts of the FlexCell grid control that FlexCell.Grid hands out: the cell, active
' cell, column, row, range and selection objects, and the enumerations the forms set. Row and column
' numbers are the grid's (row 0 is the header row); see Grid.vb.
Namespace FlexCell

    Public Enum AlignmentEnum
        LeftCenter = DataGridViewContentAlignment.MiddleLeft
        CenterCenter = DataGridViewContentAlignment.MiddleCenter
        CenterBottom = DataGridViewContentAlignment.BottomCenter
    End Enum

    Public Enum CellTypeEnum
        TextBox
        CheckBox
        Button
    End Enum

    Public Enum ScrollBarsEnum
        Vertical = System.Windows.Forms.ScrollBars.Vertical
        Both = System.Windows.Forms.ScrollBars.Both
    End Enum

    ''' <summary>Both: the user may resize columns and rows (the default).</summary>
    Public Enum ResizeEnum
        Both
    End Enum

    ''' <summary>NextCol: Enter moves to the next column (the default).</summary>
    Public Enum MoveToEnum
        NextCol
    End Enum

    Public Class Cell
        Private ReadOnly mGrid As Grid, mRow As Integer, mCol As Integer

        Friend Sub New(ByVal grid As Grid, ByVal row As Integer, ByVal col As Integer)
            mGrid = grid
            mRow = row
            mCol = col
        End Sub

        Public Property Text() As String
            Get
                Return mGrid.GetText(mRow, mCol)
            End Get
            Set(ByVal Value As String)
                mGrid.SetText(mRow, mCol, Value)
            End Set
        End Property

        ''' <summary>A locked cell keeps its text from the user.</summary>
        Public WriteOnly Property Locked() As Boolean
            Set(ByVal Value As Boolean)
                mGrid.GridCell(mRow, mCol).Tag = Value
            End Set
        End Property

        Public WriteOnly Property Alignment() As AlignmentEnum
            Set(ByVal Value As AlignmentEnum)
                mGrid.GridCell(mRow, mCol).Style.Alignment = CType(Value, DataGridViewContentAlignment)
            End Set
        End Property

        ''' <summary>Makes this cell the active cell.</summary>
        Public Sub SetFocus()
            mGrid.MoveTo(mRow, mCol)
        End Sub
    End Class

    Public Class ActiveCell
        Private ReadOnly mGrid As Grid

        Friend Sub New(ByVal grid As Grid)
            mGrid = grid
        End Sub

        ''' <summary>0 when no cell is active.</summary>
        Public ReadOnly Property Row() As Integer
            Get
                Return mGrid.ActiveRow
            End Get
        End Property

        Public ReadOnly Property Col() As Integer
            Get
                Return mGrid.ActiveCol
            End Get
        End Property

        Public Property Text() As String
            Get
                Return mGrid.GetText(mGrid.ActiveRow, mGrid.ActiveCol)
            End Get
            Set(ByVal Value As String)
                mGrid.SetText(mGrid.ActiveRow, mGrid.ActiveCol, Value)
            End Set
        End Property
    End Class

    Public Class Column
        Private ReadOnly mGrid As Grid, mColumn As DataGridViewColumn
        Private mCellType As CellTypeEnum

        Friend Sub New(ByVal grid As Grid, ByVal column As DataGridViewColumn)
            mGrid = grid
            mColumn = column
        End Sub

        ''' <summary>Pixels; 0 hides the column.</summary>
        Public Property Width() As Integer
            Get
                Return CInt(IIf(mColumn.Visible, mColumn.Width, 0))
            End Get
            Set(ByVal Value As Integer)
                mGrid.mSettingWidth += 1
                mColumn.Visible = Value > 0
                If Value > 0 Then mColumn.Width = Math.Max(Value, mColumn.MinimumWidth)
                mGrid.mSettingWidth -= 1
            End Set
        End Property

        ''' <summary>The user may not change the column's cells.</summary>
        Public Property Locked As Boolean

        ''' <summary>Kind of the column's cells below the fixed rows.</summary>
        Public Property CellType() As CellTypeEnum
            Get
                Return mCellType
            End Get
            Set(ByVal Value As CellTypeEnum)
                mCellType = Value
                mGrid.InvalidateColumn(mColumn.Index)
            End Set
        End Property

        ''' <summary>Alignment of every cell of the column, the header row's included.</summary>
        Public WriteOnly Property Alignment() As AlignmentEnum
            Set(ByVal Value As AlignmentEnum)
                mColumn.DefaultCellStyle.Alignment = CType(Value, DataGridViewContentAlignment)
                mColumn.HeaderCell.Style.Alignment = CType(Value, DataGridViewContentAlignment)
            End Set
        End Property
    End Class

    Public Class Row
        Private ReadOnly mGrid As Grid, mRow As Integer

        Friend Sub New(ByVal grid As Grid, ByVal row As Integer)
            mGrid = grid
            mRow = row
        End Sub

        ''' <summary>Height in twips (15 a pixel).</summary>
        Public ReadOnly Property Height() As Integer
            Get
                If mRow = 0 Then Return mGrid.ColumnHeadersHeight * 15
                Return CType(mGrid, DataGridView).Rows(mRow - 1).Height * 15
            End Get
        End Property
    End Class

    Public Class Range
        Private ReadOnly mGrid As Grid
        Private ReadOnly mFirstRow As Integer, mFirstCol As Integer, mLastRow As Integer, mLastCol As Integer

        Friend Sub New(ByVal grid As Grid, ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer)
            mGrid = grid
            mFirstRow = Math.Min(row1, row2)
            mLastRow = Math.Max(row1, row2)
            mFirstCol = Math.Min(col1, col2)
            mLastCol = Math.Max(col1, col2)
        End Sub

        ''' <summary>The range shows as one cell holding the text of its first cell.</summary>
        Public WriteOnly Property MergeCells() As Boolean
            Set(ByVal Value As Boolean)
                Dim area As Rectangle = Rectangle.FromLTRB(mFirstCol, mFirstRow, mLastCol + 1, mLastRow + 1)
                mGrid.mMerges.Remove(area)
                If Value Then mGrid.mMerges.Add(area)
                mGrid.Invalidate()
            End Set
        End Property

        Public WriteOnly Property WrapText() As Boolean
            Set(ByVal Value As Boolean)
                Dim r As Integer, c As Integer
                For r = mFirstRow To mLastRow
                    For c = mFirstCol To mLastCol
                        mGrid.GridCell(r, c).Style.WrapMode = CType(IIf(Value, DataGridViewTriState.True, DataGridViewTriState.False), DataGridViewTriState)
                    Next
                Next
            End Set
        End Property

        Public Sub ClearText()
            Dim r As Integer, c As Integer
            For r = mFirstRow To mLastRow
                For c = mFirstCol To mLastCol
                    mGrid.SetText(r, c, "")
                Next
            Next
        End Sub

        ''' <summary>Selects the range; its first cell becomes the active cell.</summary>
        Public Sub SelectCells()
            Dim r As Integer, c As Integer
            mGrid.MoveTo(mFirstRow, mFirstCol)
            mGrid.ClearSelection()
            For r = mFirstRow To mLastRow
                For c = mFirstCol To mLastCol
                    mGrid.GridCell(r, c).Selected = True
                Next
            Next
        End Sub

        ''' <summary>Deletes the range's rows.</summary>
        Public Sub DeleteByRow()
            mGrid.DeleteRows(mFirstRow, mLastRow)
        End Sub
    End Class

    ''' <summary>The selected cells (the active cell when none is selected).</summary>
    Public Class Selection
        Private ReadOnly mGrid As Grid
        Public ReadOnly Property FirstRow As Integer
        Public ReadOnly Property LastRow As Integer
        Public ReadOnly Property FirstCol As Integer
        Public ReadOnly Property LastCol As Integer

        Friend Sub New(ByVal grid As Grid)
            mGrid = grid
            FirstRow = grid.ActiveRow
            LastRow = FirstRow
            FirstCol = grid.ActiveCol
            LastCol = FirstCol
            If grid.SelectedCells.Count = 0 Then Exit Sub
            FirstRow = Integer.MaxValue
            FirstCol = Integer.MaxValue
            LastRow = 0
            LastCol = 0
            For Each cell As DataGridViewCell In grid.SelectedCells
                FirstRow = Math.Min(FirstRow, cell.RowIndex + 1)
                LastRow = Math.Max(LastRow, cell.RowIndex + 1)
                FirstCol = Math.Min(FirstCol, cell.ColumnIndex)
                LastCol = Math.Max(LastCol, cell.ColumnIndex)
            Next
        End Sub

        ''' <summary>Keeps the texts of the selected block for PasteData.</summary>
        Public Sub CopyData()
            Dim r As Integer, c As Integer
            Dim block(LastRow - FirstRow, LastCol - FirstCol) As String
            For r = FirstRow To LastRow
                For c = FirstCol To LastCol
                    block(r - FirstRow, c - FirstCol) = mGrid.GetText(r, c)
                Next
            Next
            mGrid.mCopied = block
        End Sub

        ''' <summary>Writes the copied block from the selection's first cell on, as far as the grid reaches.</summary>
        Public Sub PasteData()
            Dim r As Integer, c As Integer
            If mGrid.mCopied Is Nothing Then Exit Sub
            For r = 0 To Math.Min(mGrid.mCopied.GetUpperBound(0), mGrid.Rows - 1 - FirstRow)
                For c = 0 To Math.Min(mGrid.mCopied.GetUpperBound(1), mGrid.Cols - 1 - FirstCol)
                    mGrid.SetText(FirstRow + r, FirstCol + c, mGrid.mCopied(r, c))
                Next
            Next
        End Sub

        ''' <summary>Deletes the selected rows.</summary>
        Public Sub DeleteByRow()
            mGrid.DeleteRows(FirstRow, LastRow)
        End Sub
    End Class

End Namespace
