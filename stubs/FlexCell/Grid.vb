' Stand-in for the FlexCell grid control (FlexCell.Grid), the third-party grid of the flow-regime
' table (frmMain), the index manager, the geoquery-tag manager and the grid editor. It is a
' DataGridView that keeps the numbering the forms use:
' - Row 0 is the header row (the DataGridView's column headers); rows 1 To Rows - 1 are the
'   DataGridView's rows 0 To Rows - 2. Columns 0 To Cols - 1 are its columns, one to one.
' - Rows below FixedRows and columns below FixedCols are fixed: grey, never edited, never the active
'   cell. A column of width 0 is hidden. Widths are pixels; Row(r).Height is twips (15 a pixel).
' - A check-box cell is ticked when its Text is "1"; a click toggles it between "1" and "0". A
'   button cell shows its text with a small button at its right side; pressing that raises
'   ButtonClick. Locked cells and columns keep their text from the user (code may still set it).
' - The user editing a cell raises EditRow when the edit starts, then, once the new text is in the
'   cell, SetCellText and CellChange (a check-box click raises the same three). CellChange also
'   follows every change of a cell's text made by code. EnterRow follows a change of the active
'   row, LeaveCell (whose NewCol may be changed to redirect the move) a change of the active cell,
'   ColWidthChange a column resize by the user.
' - Selection.CopyData keeps the copied block in the grid itself (no system clipboard) for PasteData.
Namespace FlexCell

    Public Class Grid
        Inherits DataGridView

        Private Const cButtonWidth As Integer = 17

        Private mFixedRows As Integer = 1
        Private mFixedCols As Integer = 1
        Private mFrozenCols As Integer
        Private mAutoRedraw As Boolean = True
        Private mExtendLastCol As Boolean
        Private mBoldFixedCell As Boolean = True
        ''' <summary>Merged ranges: X/Width are columns, Y/Height rows.</summary>
        Friend mMerges As New List(Of Rectangle)
        ''' <summary>The block taken by Selection.CopyData.</summary>
        Friend mCopied(,) As String
        ''' <summary>Above 0 while the grid itself moves the active cell (no EnterRow/LeaveCell).</summary>
        Private mQuiet As Integer
        ''' <summary>Above 0 while code sets a column width (no ColWidthChange).</summary>
        Friend mSettingWidth As Integer
        Private mMouseIsDown As Boolean
        Private mWidthChanged As Boolean
        Private mMouse As New Point(-1, -1)
        Private mDown As Point
        Private mRow As Integer
        Private mCol As Integer
        Private mEditText As String

        Public Event CellChange(ByVal Sender As Object, ByVal e As CellChangeEventArgs)
        Public Event ColWidthChange(ByVal Sender As Object, ByVal e As ColWidthChangeEventArgs)
        Public Event EnterRow(ByVal Sender As Object, ByVal e As EnterRowEventArgs)
        Public Event LeaveCell(ByVal Sender As Object, ByVal e As LeaveCellEventArgs)
        Public Event EditRow(ByVal Sender As Object, ByVal e As EditRowEventArgs)
        Public Event SetCellText(ByVal Sender As Object, ByVal e As SetCellTextEventArgs)
        Public Event ButtonClick(ByVal Sender As Object, ByVal e As ButtonClickEventArgs)

        Public Sub New()
            MyBase.New()
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            AllowUserToOrderColumns = False
            RowHeadersVisible = False
            ShowCellToolTips = False
            EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            SelectionMode = DataGridViewSelectionMode.CellSelect
            EnableHeadersVisualStyles = False
            BackgroundColor = SystemColors.Window
            Cols = 1
        End Sub

#Region "Layout"
        ''' <summary>Row count, the header row 0 included.</summary>
        Public Shadows Property Rows() As Integer
            Get
                Return MyBase.Rows.Count + 1
            End Get
            Set(ByVal Value As Integer)
                mQuiet += 1
                If Value - 1 > MyBase.Rows.Count Then MyBase.Rows.Add(Value - 1 - MyBase.Rows.Count)
                Do While MyBase.Rows.Count > Math.Max(Value - 1, 0)
                    MyBase.Rows.RemoveAt(MyBase.Rows.Count - 1)
                Loop
                ApplyFixed()
                mQuiet -= 1
                NoteActive()
            End Set
        End Property

        Public Property Cols() As Integer
            Get
                Return Columns.Count
            End Get
            Set(ByVal Value As Integer)
                Dim col As DataGridViewTextBoxColumn
                mQuiet += 1
                Do While Columns.Count < Value
                    col = New DataGridViewTextBoxColumn()
                    col.SortMode = DataGridViewColumnSortMode.NotSortable
                    col.MinimumWidth = 2
                    col.Tag = New Column(Me, col)
                    Columns.Add(col)
                Loop
                Do While Columns.Count > Value
                    Columns.RemoveAt(Columns.Count - 1)
                Loop
                ApplyFixed()
                mQuiet -= 1
                NoteActive()
            End Set
        End Property

        Public WriteOnly Property FixedRows() As Integer
            Set(ByVal Value As Integer)
                mFixedRows = Value
                ApplyFixed()
            End Set
        End Property

        Public Property FixedCols() As Integer
            Get
                Return mFixedCols
            End Get
            Set(ByVal Value As Integer)
                mFixedCols = Value
                ApplyFixed()
            End Set
        End Property

        ''' <summary>Columns 0 To FrozenCols - 1 stay in view when the grid scrolls sideways.</summary>
        Public WriteOnly Property FrozenCols() As Integer
            Set(ByVal Value As Integer)
                mFrozenCols = Value
                ApplyFixed()
            End Set
        End Property

        ''' <summary>The last column takes up the width left over by the others.</summary>
        Public WriteOnly Property ExtendLastCol() As Boolean
            Set(ByVal Value As Boolean)
                mExtendLastCol = Value
                ApplyFixed()
            End Set
        End Property

        Public WriteOnly Property BoldFixedCell() As Boolean
            Set(ByVal Value As Boolean)
                mBoldFixedCell = Value
                ApplyFixed()
            End Set
        End Property

        Public Property DisplayFocusRect As Boolean = True

        Public Shadows Property ScrollBars() As ScrollBarsEnum
            Get
                Return CType(MyBase.ScrollBars, ScrollBarsEnum)
            End Get
            Set(ByVal Value As ScrollBarsEnum)
                MyBase.ScrollBars = CType(Value, System.Windows.Forms.ScrollBars)
            End Set
        End Property

        ''' <summary>Both (the DataGridView's own setting): the user may resize columns and rows.</summary>
        Public Property AllowUserResizing As ResizeEnum = ResizeEnum.Both

        ''' <summary>NextCol: Enter moves the active cell to the next column (the next row's first at the end).</summary>
        Public Property EnterKeyMoveTo As MoveToEnum = MoveToEnum.NextCol

        ''' <summary>While False the grid is not painted; setting True repaints it.</summary>
        Public Property AutoRedraw() As Boolean
            Get
                Return mAutoRedraw
            End Get
            Set(ByVal Value As Boolean)
                mAutoRedraw = Value
                If Value Then Invalidate()
            End Set
        End Property

        ''' <summary>Drawn for a ticked check-box cell (a plain check box when Nothing).</summary>
        Public Property CheckedImage As Image
        Public Property UncheckedImage As Image

        Private Sub ApplyFixed()
            Dim bold As Font = Nothing
            Dim r As Integer
            If mBoldFixedCell Then bold = New Font(Font, FontStyle.Bold)
            ColumnHeadersDefaultCellStyle.Font = bold
            For Each col As DataGridViewColumn In Columns
                col.Frozen = col.Index < Math.Max(mFixedCols, mFrozenCols)
                SetFixedStyle(col.DefaultCellStyle, col.Index < mFixedCols, bold)
                If mExtendLastCol And col.Index = Columns.Count - 1 Then
                    col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Else
                    col.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
                End If
            Next
            For r = 0 To Math.Min(mFixedRows - 1, MyBase.Rows.Count) - 1
                MyBase.Rows(r).Frozen = True
                SetFixedStyle(MyBase.Rows(r).DefaultCellStyle, True, bold)
            Next
        End Sub

        Private Shared Sub SetFixedStyle(ByVal style As DataGridViewCellStyle, ByVal fixed As Boolean, ByVal bold As Font)
            If fixed Then
                style.BackColor = SystemColors.Control
                style.SelectionBackColor = SystemColors.Control
                style.SelectionForeColor = SystemColors.ControlText
                style.Font = bold
            Else
                style.BackColor = Color.Empty
                style.SelectionBackColor = Color.Empty
                style.SelectionForeColor = Color.Empty
                style.Font = Nothing
            End If
        End Sub

        Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
            MyBase.OnFontChanged(e)
            ApplyFixed()
        End Sub
#End Region

#Region "Cells"
        Public Function Cell(ByVal row As Integer, ByVal col As Integer) As Cell
            Return New Cell(Me, row, col)
        End Function

        Public Function Column(ByVal index As Integer) As Column
            Return CType(Columns(index).Tag, Column)
        End Function

        Public Function Row(ByVal index As Integer) As Row
            Return New Row(Me, index)
        End Function

        Public Function Range(ByVal firstRow As Integer, ByVal firstCol As Integer, ByVal lastRow As Integer, ByVal lastCol As Integer) As Range
            Return New Range(Me, firstRow, firstCol, lastRow, lastCol)
        End Function

        Public ReadOnly Property ActiveCell() As ActiveCell
            Get
                Return New ActiveCell(Me)
            End Get
        End Property

        Public ReadOnly Property Selection() As Selection
            Get
                Return New Selection(Me)
            End Get
        End Property

        ''' <summary>The DataGridView cell of grid cell (row, col); row 0 gives the column header.</summary>
        Friend Function GridCell(ByVal row As Integer, ByVal col As Integer) As DataGridViewCell
            If row = 0 Then Return Columns(col).HeaderCell
            Return MyBase.Rows(row - 1).Cells(col)
        End Function

        Friend Function GetText(ByVal row As Integer, ByVal col As Integer) As String
            If row = 0 Then Return Columns(col).HeaderText
            ' A cell still being edited reads as what has been typed into it so far.
            If IsCurrentCellInEditMode And row = ActiveRow And col = ActiveCol Then Return EditingControl.Text
            Return "" & GridCell(row, col).Value
        End Function

        Private Sub SetValue(ByVal row As Integer, ByVal col As Integer, ByVal text As String)
            If row = 0 Then
                Columns(col).HeaderText = text
            Else
                GridCell(row, col).Value = text
            End If
        End Sub

        Friend Sub SetText(ByVal row As Integer, ByVal col As Integer, ByVal text As String)
            If text Is Nothing Then text = ""
            ' An edit open in the cell ends first, so that it does not write its own text over this.
            If IsCurrentCellInEditMode And row = ActiveRow And col = ActiveCol Then EndEdit()
            If GetText(row, col) = text Then Exit Sub
            SetValue(row, col, text)
            RaiseEvent CellChange(Me, New CellChangeEventArgs(row, col))
        End Sub

        Friend Function CellTypeAt(ByVal row As Integer, ByVal col As Integer) As CellTypeEnum
            If row < mFixedRows Then Return CellTypeEnum.TextBox
            Return Column(col).CellType
        End Function

        ''' <summary>True where the user may change the cell (type in it or tick it).</summary>
        Private Function Unlocked(ByVal row As Integer, ByVal col As Integer) As Boolean
            Return row >= mFixedRows And col >= mFixedCols AndAlso Not Column(col).Locked AndAlso Not CBool(GridCell(row, col).Tag)
        End Function

        ''' <summary>Makes (row, col) the active cell.</summary>
        Friend Sub MoveTo(ByVal row As Integer, ByVal col As Integer)
            CurrentCell = MyBase.Rows(row - 1).Cells(col)
        End Sub

        ''' <summary>Grid row and column of the active cell; 0, 0 when there is none.</summary>
        Friend ReadOnly Property ActiveRow() As Integer
            Get
                If CurrentCell Is Nothing Then Return 0
                Return CurrentCell.RowIndex + 1
            End Get
        End Property

        Friend ReadOnly Property ActiveCol() As Integer
            Get
                If CurrentCell Is Nothing Then Return 0
                Return CurrentCell.ColumnIndex
            End Get
        End Property

        Private Sub NoteActive()
            mRow = ActiveRow
            mCol = ActiveCol
        End Sub

        ''' <summary>Inserts count empty rows before row; the active cell keeps its row number.
        ''' A row past the last one is not a row to insert before: nothing is inserted.</summary>
        Public Sub InsertRow(ByVal row As Integer, ByVal count As Integer)
            Dim r As Integer = ActiveRow, c As Integer = ActiveCol
            If row >= Rows Then Exit Sub
            EndEdit()
            mQuiet += 1
            MyBase.Rows.Insert(row - 1, count)
            RestoreActive(r, c)
        End Sub

        ''' <summary>Deletes rows firstRow To lastRow; the active cell keeps its row number if it can.</summary>
        Friend Sub DeleteRows(ByVal firstRow As Integer, ByVal lastRow As Integer)
            Dim r As Integer = ActiveRow, c As Integer = ActiveCol
            Dim i As Integer
            EndEdit()
            mQuiet += 1
            For i = lastRow To firstRow Step -1
                MyBase.Rows.RemoveAt(i - 1)
            Next
            RestoreActive(Math.Min(r, Rows - 1), c)
        End Sub

        ''' <summary>Ends a quiet change: (row, col), or the first cell past the fixed ones, becomes active.</summary>
        Private Sub RestoreActive(ByVal row As Integer, ByVal col As Integer)
            PastFixed(row, col)
            If row < Rows Then MoveTo(row, col)
            mQuiet -= 1
            NoteActive()
        End Sub

        Private Sub PastFixed(ByRef row As Integer, ByRef col As Integer)
            row = Math.Max(row, mFixedRows)
            col = Math.Max(col, mFixedCols)
            Do While col < Cols - 1 AndAlso Not Columns(col).Visible
                col += 1
            Loop
        End Sub

        ' The DataGridView makes its first cell active when its handle or binding context is made;
        ' the active cell set before stays.
        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            Dim r As Integer = ActiveRow, c As Integer = ActiveCol
            mQuiet += 1
            MyBase.OnHandleCreated(e)
            RestoreActive(r, c)
        End Sub

        Protected Overrides Sub OnBindingContextChanged(ByVal e As EventArgs)
            Dim r As Integer = ActiveRow, c As Integer = ActiveCol
            mQuiet += 1
            MyBase.OnBindingContextChanged(e)
            RestoreActive(r, c)
        End Sub

        ''' <summary>The merged range holding (row, col), or Rectangle.Empty.</summary>
        Friend Function MergeAt(ByVal row As Integer, ByVal col As Integer) As Rectangle
            For Each m As Rectangle In mMerges
                If m.Contains(col, row) Then Return m
            Next
            Return Rectangle.Empty
        End Function

        ''' <summary>Width of grid column index, or height of grid row index, in pixels on screen.</summary>
        Private Function Extent(ByVal index As Integer, ByVal isRow As Boolean) As Integer
            If Not isRow Then Return CInt(IIf(Columns(index).Visible, Columns(index).Width, 0))
            If index = 0 Then Return ColumnHeadersHeight
            Return MyBase.Rows(index - 1).Height
        End Function
#End Region

#Region "Mouse and keyboard"
        Public ReadOnly Property MouseRow() As Integer
            Get
                Dim hit As HitTestInfo = HitTest(mMouse.X, mMouse.Y)
                If hit.Type = DataGridViewHitTestType.Cell Then Return hit.RowIndex + 1
                If hit.Type = DataGridViewHitTestType.ColumnHeader Then Return 0
                Return -1
            End Get
        End Property

        Public ReadOnly Property MouseCol() As Integer
            Get
                Dim hit As HitTestInfo = HitTest(mMouse.X, mMouse.Y)
                If hit.Type = DataGridViewHitTestType.Cell Or hit.Type = DataGridViewHitTestType.ColumnHeader Then Return hit.ColumnIndex
                Return -1
            End Get
        End Property

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            mMouse = e.Location
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            mDown = e.Location
            mMouse = e.Location
            mMouseIsDown = True
            ' Under Mono the grid can stay without the keyboard after a dialog closes, though it
            ' is its form's active control; a click gives it the keyboard.
            If Not Focused Then Focus()
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            mMouseIsDown = False
            If mWidthChanged Then
                mWidthChanged = False
                RaiseEvent ColWidthChange(Me, New ColWidthChangeEventArgs())
            End If
        End Sub

        Protected Overrides Sub OnColumnWidthChanged(ByVal e As DataGridViewColumnEventArgs)
            MyBase.OnColumnWidthChanged(e)
            If mSettingWidth = 0 And mMouseIsDown Then mWidthChanged = True
        End Sub

        ''' <summary>A click ticks a check-box cell or presses a button cell before Click is raised.</summary>
        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            Dim hit As HitTestInfo = HitTest(mDown.X, mDown.Y)
            Dim r As Integer = hit.RowIndex + 1, c As Integer = hit.ColumnIndex
            If hit.Type = DataGridViewHitTestType.Cell Then
                Select Case CellTypeAt(r, c)
                    Case CellTypeEnum.CheckBox
                        If Unlocked(r, c) Then
                            RaiseEvent EditRow(Me, New EditRowEventArgs())
                            SetValue(r, c, CStr(IIf(GetText(r, c) = "1", "0", "1")))
                            InvalidateCell(c, r - 1)
                            RaiseEvent SetCellText(Me, New SetCellTextEventArgs())
                            RaiseEvent CellChange(Me, New CellChangeEventArgs(r, c))
                        End If
                    Case CellTypeEnum.Button
                        If mDown.X >= GetCellDisplayRectangle(c, r - 1, False).Right - cButtonWidth Then
                            RaiseEvent ButtonClick(Me, New ButtonClickEventArgs(c))
                        End If
                End Select
            End If
            MyBase.OnClick(e)
        End Sub

        Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
            If keyData = Keys.Enter And EnterKeyMoveTo = MoveToEnum.NextCol And CurrentCell IsNot Nothing Then
                EndEdit()
                MoveToNextCol()
                Return True
            End If
            Return MyBase.ProcessDialogKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If e.KeyData = Keys.Enter And EnterKeyMoveTo = MoveToEnum.NextCol And CurrentCell IsNot Nothing Then
                MoveToNextCol()
                e.Handled = True
                Exit Sub
            End If
            MyBase.OnKeyDown(e)
        End Sub

        Private Sub MoveToNextCol()
            Dim r As Integer = ActiveRow, c As Integer = ActiveCol + 1
            Do While c < Cols AndAlso Not Columns(c).Visible
                c += 1
            Loop
            If c >= Cols Then
                If r >= Rows - 1 Then Exit Sub
                r += 1
                c = mFixedCols
                Do While c < Cols - 1 AndAlso Not Columns(c).Visible
                    c += 1
                Loop
            End If
            MoveTo(r, c)
        End Sub
#End Region

#Region "Editing and the active cell"
        Protected Overrides Sub OnCellBeginEdit(ByVal e As DataGridViewCellCancelEventArgs)
            Dim r As Integer = e.RowIndex + 1
            If Not Unlocked(r, e.ColumnIndex) Or CellTypeAt(r, e.ColumnIndex) = CellTypeEnum.CheckBox Then
                e.Cancel = True
                Exit Sub
            End If
            MyBase.OnCellBeginEdit(e)
            mEditText = GetText(r, e.ColumnIndex)
            RaiseEvent EditRow(Me, New EditRowEventArgs())
        End Sub

        Protected Overrides Sub OnCellEndEdit(ByVal e As DataGridViewCellEventArgs)
            Dim r As Integer = e.RowIndex + 1
            MyBase.OnCellEndEdit(e)
            If GetText(r, e.ColumnIndex) <> mEditText Then
                RaiseEvent SetCellText(Me, New SetCellTextEventArgs())
                RaiseEvent CellChange(Me, New CellChangeEventArgs(r, e.ColumnIndex))
            End If
        End Sub

        ''' <summary>
        ''' A fixed cell never stays active: the move goes on to the first cell past the fixed rows
        ''' and columns. Otherwise LeaveCell, then EnterRow when the row changed.
        ''' </summary>
        Protected Overrides Sub OnCurrentCellChanged(ByVal e As EventArgs)
            Dim r As Integer = ActiveRow, c As Integer = ActiveCol
            Dim args As LeaveCellEventArgs
            MyBase.OnCurrentCellChanged(e)
            If mQuiet > 0 Or (r = mRow And c = mCol) Then Exit Sub
            If r > 0 And (r < mFixedRows Or c < mFixedCols) And mFixedRows < Rows And IsHandleCreated Then
                PastFixed(r, c)
                BeginInvoke(New Action(Of Integer, Integer)(AddressOf MoveTo), r, c)
                Exit Sub
            End If
            args = New LeaveCellEventArgs(c)
            RaiseEvent LeaveCell(Me, args)
            If args.NewCol <> c And IsHandleCreated Then BeginInvoke(New Action(Of Integer, Integer)(AddressOf MoveTo), r, args.NewCol)
            If r <> mRow Then
                mRow = r
                mCol = c
                RaiseEvent EnterRow(Me, New EnterRowEventArgs(r))
            End If
            mRow = r
            mCol = c
        End Sub
#End Region

#Region "Painting"
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            If mAutoRedraw Then MyBase.OnPaint(e)
        End Sub

        ''' <summary>Check boxes, cell buttons, merged ranges and the focus rectangle option.</summary>
        Protected Overrides Sub OnCellPainting(ByVal e As DataGridViewCellPaintingEventArgs)
            Dim r As Integer = e.RowIndex + 1, c As Integer = e.ColumnIndex
            Dim parts As DataGridViewPaintParts = e.PaintParts
            Dim merge As Rectangle, area As Rectangle, box As Rectangle
            Dim image As Image, state As Drawing2D.GraphicsState
            Dim k As Integer

            MyBase.OnCellPainting(e)
            If e.Handled Or c < 0 Then Exit Sub
            If Not DisplayFocusRect Then parts = parts And Not DataGridViewPaintParts.Focus
            merge = MergeAt(r, c)
            If Not merge.IsEmpty Then
                ' Each cell of the range paints its own piece of the range's background and text.
                e.Paint(e.ClipBounds, parts And Not (DataGridViewPaintParts.ContentForeground Or DataGridViewPaintParts.Border))
                area = e.CellBounds
                For k = merge.Left To merge.Right - 1
                    If k < c Then area.X -= Extent(k, False)
                    If k <> c Then area.Width += Extent(k, False)
                Next
                For k = merge.Top To merge.Bottom - 1
                    If k < r Then area.Y -= Extent(k, True)
                    If k <> r Then area.Height += Extent(k, True)
                Next
                state = e.Graphics.Save()
                e.Graphics.SetClip(e.CellBounds)
                TextRenderer.DrawText(e.Graphics, GetText(merge.Top, merge.Left), e.CellStyle.Font, area, e.CellStyle.ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                Using pen As New Pen(GridColor)
                    e.Graphics.DrawLine(pen, area.Left, area.Bottom - 1, area.Right - 1, area.Bottom - 1)
                    e.Graphics.DrawLine(pen, area.Right - 1, area.Top, area.Right - 1, area.Bottom - 1)
                End Using
                e.Graphics.Restore(state)
            ElseIf r = 0 Then
                ' Header text is drawn here so that it keeps the alignment set for it.
                e.Paint(e.ClipBounds, parts And Not DataGridViewPaintParts.ContentForeground)
                area = Rectangle.Inflate(e.CellBounds, -2, -2)
                TextRenderer.DrawText(e.Graphics, GetText(0, c), e.CellStyle.Font, area, e.CellStyle.ForeColor, AlignFlags(e.CellStyle.Alignment) Or TextFormatFlags.EndEllipsis)
            ElseIf CellTypeAt(r, c) = CellTypeEnum.CheckBox Then
                e.Paint(e.ClipBounds, parts And Not DataGridViewPaintParts.ContentForeground)
                image = CType(IIf(GetText(r, c) = "1", CheckedImage, UncheckedImage), Image)
                If image Is Nothing Then
                    box = New Rectangle(e.CellBounds.X + (e.CellBounds.Width - 13) \ 2, e.CellBounds.Y + (e.CellBounds.Height - 13) \ 2, 13, 13)
                    ControlPaint.DrawCheckBox(e.Graphics, box, CType(IIf(GetText(r, c) = "1", ButtonState.Checked Or ButtonState.Flat, ButtonState.Flat), ButtonState))
                Else
                    e.Graphics.DrawImage(image, e.CellBounds.X + (e.CellBounds.Width - image.Width) \ 2, e.CellBounds.Y + (e.CellBounds.Height - image.Height) \ 2, image.Width, image.Height)
                End If
            ElseIf CellTypeAt(r, c) = CellTypeEnum.Button Then
                e.Paint(e.ClipBounds, parts)
                box = New Rectangle(e.CellBounds.Right - cButtonWidth - 1, e.CellBounds.Y + 1, cButtonWidth, e.CellBounds.Height - 3)
                ControlPaint.DrawButton(e.Graphics, box, ButtonState.Normal)
                TextRenderer.DrawText(e.Graphics, "...", e.CellStyle.Font, box, SystemColors.ControlText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            ElseIf parts <> e.PaintParts Then
                e.Paint(e.ClipBounds, parts)
            Else
                Exit Sub
            End If
            e.Handled = True
        End Sub

        Private Shared Function AlignFlags(ByVal alignment As DataGridViewContentAlignment) As TextFormatFlags
            Select Case alignment
                Case DataGridViewContentAlignment.MiddleCenter
                    Return TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter
                Case DataGridViewContentAlignment.BottomCenter
                    Return TextFormatFlags.HorizontalCenter Or TextFormatFlags.Bottom
                Case Else
                    Return TextFormatFlags.Left Or TextFormatFlags.VerticalCenter
            End Select
        End Function
#End Region

#Region "Event arguments"
        Public Class CellChangeEventArgs
            Inherits EventArgs
            Public ReadOnly Property Row As Integer
            Public ReadOnly Property Col As Integer
            Friend Sub New(ByVal row As Integer, ByVal col As Integer)
                Me.Row = row
                Me.Col = col
            End Sub
        End Class

        Public Class ColWidthChangeEventArgs
            Inherits EventArgs
        End Class

        Public Class EditRowEventArgs
            Inherits EventArgs
        End Class

        Public Class SetCellTextEventArgs
            Inherits EventArgs
        End Class

        Public Class EnterRowEventArgs
            Inherits EventArgs
            Public ReadOnly Property Row As Integer
            Friend Sub New(ByVal row As Integer)
                Me.Row = row
            End Sub
        End Class

        ''' <summary>NewCol is the column being entered; a handler may change it to redirect the move.</summary>
        Public Class LeaveCellEventArgs
            Inherits EventArgs
            Public Property NewCol As Integer
            Friend Sub New(ByVal newCol As Integer)
                Me.NewCol = newCol
            End Sub
        End Class

        Public Class ButtonClickEventArgs
            Inherits EventArgs
            Public ReadOnly Property Col As Integer
            Friend Sub New(ByVal col As Integer)
                Me.Col = col
            End Sub
        End Class
#End Region

    End Class

End Namespace
