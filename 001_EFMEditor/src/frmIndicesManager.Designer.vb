<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIndicesManager
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIndicesManager))
        Me.ToolTipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.mnuClearRow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSep = New System.Windows.Forms.ToolStripSeparator
        Me.mnuCutRow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCopyRow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPasteRow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAddRow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDeleteRow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuInsertRow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuMoveUp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMoveDown = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSep4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuMoveToTop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMoveToBottom = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSep5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuClearSelection = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDeleteSelection = New System.Windows.Forms.ToolStripMenuItem
        Me.fgGrid = New FlexCell.Grid
        Me.Ctx_mnuEdit = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdApply = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Ctx_mnuEdit.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuClearRow
        '
        Me.mnuClearRow.Name = "mnuClearRow"
        Me.mnuClearRow.Size = New System.Drawing.Size(184, 22)
        Me.mnuClearRow.Text = "Clear row"
        '
        'mnuSep
        '
        Me.mnuSep.Name = "mnuSep"
        Me.mnuSep.Size = New System.Drawing.Size(181, 6)
        '
        'mnuCutRow
        '
        Me.mnuCutRow.Name = "mnuCutRow"
        Me.mnuCutRow.Size = New System.Drawing.Size(184, 22)
        Me.mnuCutRow.Text = "Cut row"
        '
        'mnuCopyRow
        '
        Me.mnuCopyRow.Name = "mnuCopyRow"
        Me.mnuCopyRow.Size = New System.Drawing.Size(184, 22)
        Me.mnuCopyRow.Text = "Copy row"
        '
        'mnuPasteRow
        '
        Me.mnuPasteRow.Name = "mnuPasteRow"
        Me.mnuPasteRow.Size = New System.Drawing.Size(184, 22)
        Me.mnuPasteRow.Text = "Paste row"
        '
        'mnuSep1
        '
        Me.mnuSep1.Name = "mnuSep1"
        Me.mnuSep1.Size = New System.Drawing.Size(181, 6)
        '
        'mnuAddRow
        '
        Me.mnuAddRow.Name = "mnuAddRow"
        Me.mnuAddRow.Size = New System.Drawing.Size(184, 22)
        Me.mnuAddRow.Text = "Add row"
        '
        'mnuDeleteRow
        '
        Me.mnuDeleteRow.Name = "mnuDeleteRow"
        Me.mnuDeleteRow.Size = New System.Drawing.Size(184, 22)
        Me.mnuDeleteRow.Text = "Delete row"
        '
        'mnuInsertRow
        '
        Me.mnuInsertRow.Name = "mnuInsertRow"
        Me.mnuInsertRow.Size = New System.Drawing.Size(184, 22)
        Me.mnuInsertRow.Text = "Insert row"
        '
        'mnuSep2
        '
        Me.mnuSep2.Name = "mnuSep2"
        Me.mnuSep2.Size = New System.Drawing.Size(181, 6)
        '
        'mnuMoveUp
        '
        Me.mnuMoveUp.Name = "mnuMoveUp"
        Me.mnuMoveUp.Size = New System.Drawing.Size(184, 22)
        Me.mnuMoveUp.Text = "Move row up"
        '
        'mnuMoveDown
        '
        Me.mnuMoveDown.Name = "mnuMoveDown"
        Me.mnuMoveDown.Size = New System.Drawing.Size(184, 22)
        Me.mnuMoveDown.Text = "Move row down"
        '
        'mnuSep4
        '
        Me.mnuSep4.Name = "mnuSep4"
        Me.mnuSep4.Size = New System.Drawing.Size(181, 6)
        '
        'mnuMoveToTop
        '
        Me.mnuMoveToTop.Name = "mnuMoveToTop"
        Me.mnuMoveToTop.Size = New System.Drawing.Size(184, 22)
        Me.mnuMoveToTop.Text = "Move row to top"
        '
        'mnuMoveToBottom
        '
        Me.mnuMoveToBottom.Name = "mnuMoveToBottom"
        Me.mnuMoveToBottom.Size = New System.Drawing.Size(184, 22)
        Me.mnuMoveToBottom.Text = "Move row to bottom"
        '
        'mnuSep5
        '
        Me.mnuSep5.Name = "mnuSep5"
        Me.mnuSep5.Size = New System.Drawing.Size(181, 6)
        '
        'mnuClearSelection
        '
        Me.mnuClearSelection.Name = "mnuClearSelection"
        Me.mnuClearSelection.Size = New System.Drawing.Size(184, 22)
        Me.mnuClearSelection.Text = "Clear selection"
        '
        'mnuDeleteSelection
        '
        Me.mnuDeleteSelection.Name = "mnuDeleteSelection"
        Me.mnuDeleteSelection.Size = New System.Drawing.Size(184, 22)
        Me.mnuDeleteSelection.Text = "Delete selection"
        '
        'fgGrid
        '
        Me.fgGrid.CheckedImage = CType(resources.GetObject("fgGrid.CheckedImage"), System.Drawing.Bitmap)
        Me.fgGrid.ContextMenuStrip = Me.Ctx_mnuEdit
        Me.fgGrid.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fgGrid.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.fgGrid.Location = New System.Drawing.Point(10, 34)
        Me.fgGrid.Name = "fgGrid"
        Me.fgGrid.Size = New System.Drawing.Size(618, 307)
        Me.fgGrid.TabIndex = 0
        Me.fgGrid.UncheckedImage = CType(resources.GetObject("fgGrid.UncheckedImage"), System.Drawing.Bitmap)
        '
        'Ctx_mnuEdit
        '
        Me.Ctx_mnuEdit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuClearRow, Me.mnuSep, Me.mnuCutRow, Me.mnuCopyRow, Me.mnuPasteRow, Me.mnuSep1, Me.mnuAddRow, Me.mnuDeleteRow, Me.mnuInsertRow, Me.mnuSep2, Me.mnuMoveUp, Me.mnuMoveDown, Me.mnuSep4, Me.mnuMoveToTop, Me.mnuMoveToBottom, Me.mnuSep5, Me.mnuClearSelection, Me.mnuDeleteSelection})
        Me.Ctx_mnuEdit.Name = "Ctx_mnuEdit"
        Me.Ctx_mnuEdit.Size = New System.Drawing.Size(185, 320)
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(549, 368)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(79, 23)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdApply
        '
        Me.cmdApply.BackColor = System.Drawing.SystemColors.Control
        Me.cmdApply.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdApply.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdApply.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdApply.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdApply.Location = New System.Drawing.Point(463, 368)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdApply.Size = New System.Drawing.Size(79, 23)
        Me.cmdApply.TabIndex = 3
        Me.cmdApply.Text = "Apply"
        Me.cmdApply.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdApply.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(375, 368)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(79, 23)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "OK"
        Me.cmdOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(10, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(545, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Label1"
        '
        'frmIndicesManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(646, 406)
        Me.Controls.Add(Me.fgGrid)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = My.Resources.Resources.efm
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(185, 251)
        Me.Name = "frmIndicesManager"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Indices Manager"
        Me.Ctx_mnuEdit.ResumeLayout(False)
        Me.ResumeLayout(False)

	End Sub
	Private components As System.ComponentModel.IContainer
	Public ToolTipMain As System.Windows.Forms.ToolTip
        Public WithEvents mnuClearRow As System.Windows.Forms.ToolStripMenuItem
        Public WithEvents mnuSep As System.Windows.Forms.ToolStripSeparator
        Public WithEvents mnuCutRow As System.Windows.Forms.ToolStripMenuItem
        Public WithEvents mnuCopyRow As System.Windows.Forms.ToolStripMenuItem
        Public WithEvents mnuPasteRow As System.Windows.Forms.ToolStripMenuItem
        Public WithEvents mnuSep1 As System.Windows.Forms.ToolStripSeparator
        Public WithEvents mnuAddRow As System.Windows.Forms.ToolStripMenuItem
        Public WithEvents mnuDeleteRow As System.Windows.Forms.ToolStripMenuItem
        Public WithEvents mnuInsertRow As System.Windows.Forms.ToolStripMenuItem
        Public WithEvents mnuSep2 As System.Windows.Forms.ToolStripSeparator
        Public WithEvents mnuMoveUp As System.Windows.Forms.ToolStripMenuItem
        Public WithEvents mnuMoveDown As System.Windows.Forms.ToolStripMenuItem
        Public WithEvents mnuSep4 As System.Windows.Forms.ToolStripSeparator
        Public WithEvents mnuMoveToTop As System.Windows.Forms.ToolStripMenuItem
        Public WithEvents mnuMoveToBottom As System.Windows.Forms.ToolStripMenuItem
        Public WithEvents mnuSep5 As System.Windows.Forms.ToolStripSeparator
        Public WithEvents mnuClearSelection As System.Windows.Forms.ToolStripMenuItem
        Public WithEvents mnuDeleteSelection As System.Windows.Forms.ToolStripMenuItem
        Public WithEvents fgGrid As FlexCell.Grid
        Public WithEvents cmdCancel As System.Windows.Forms.Button
        Public WithEvents cmdApply As System.Windows.Forms.Button
        Public WithEvents cmdOK As System.Windows.Forms.Button
        Public WithEvents Label1 As System.Windows.Forms.Label
        Public WithEvents Ctx_mnuEdit As System.Windows.Forms.ContextMenuStrip
#End Region 
End Class
