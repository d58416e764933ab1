<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmTagSelector
#Region "Windows Form Designer generated code "
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTipMain = New System.Windows.Forms.ToolTip(components)
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdApply = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.fraSelectedTags = New System.Windows.Forms.GroupBox
		Me.lstSelectedTags = New System.Windows.Forms.ListBox
		Me.cmdRemoveAll = New System.Windows.Forms.Button
		Me.cmdAddAll = New System.Windows.Forms.Button
		Me.cmdRemove = New System.Windows.Forms.Button
		Me.cmdAdd = New System.Windows.Forms.Button
		Me.fraTagSelector = New System.Windows.Forms.GroupBox
		Me.lstTags = New System.Windows.Forms.ListBox
		Me.listBoxHelper1 = New Helpers.Gui.ListBoxHelper(components)
		Me.fraSelectedTags.SuspendLayout()
		Me.fraTagSelector.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(359, 294)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(77, 23)
		Me.cmdCancel.TabIndex = 10
		Me.cmdCancel.Text = "Cancel"
		Me.cmdCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'cmdApply
		'
		Me.cmdApply.BackColor = System.Drawing.SystemColors.Control
		Me.cmdApply.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdApply.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdApply.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdApply.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdApply.Location = New System.Drawing.Point(276, 294)
		Me.cmdApply.Name = "cmdApply"
		Me.cmdApply.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdApply.Size = New System.Drawing.Size(77, 23)
		Me.cmdApply.TabIndex = 9
		Me.cmdApply.Text = "Apply"
		Me.cmdApply.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.cmdApply.UseVisualStyleBackColor = False
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(193, 294)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(77, 23)
		Me.cmdOK.TabIndex = 8
		Me.cmdOK.Text = "OK"
		Me.cmdOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.cmdOK.UseVisualStyleBackColor = False
		'
		'fraSelectedTags
		'
		Me.fraSelectedTags.BackColor = System.Drawing.SystemColors.Control
		Me.fraSelectedTags.Controls.Add(Me.lstSelectedTags)
		Me.fraSelectedTags.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraSelectedTags.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraSelectedTags.Location = New System.Drawing.Point(290, 16)
		Me.fraSelectedTags.Name = "fraSelectedTags"
		Me.fraSelectedTags.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraSelectedTags.Size = New System.Drawing.Size(145, 262)
		Me.fraSelectedTags.TabIndex = 6
		Me.fraSelectedTags.TabStop = False
		Me.fraSelectedTags.Text = "Selected tags"
		'
		'lstSelectedTags
		'
		Me.lstSelectedTags.BackColor = System.Drawing.SystemColors.Window
		Me.lstSelectedTags.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstSelectedTags.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.lstSelectedTags.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstSelectedTags.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstSelectedTags.Location = New System.Drawing.Point(15, 24)
		Me.lstSelectedTags.Name = "lstSelectedTags"
		Me.lstSelectedTags.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.listBoxHelper1.SetSelectionMode(Me.lstSelectedTags, System.Windows.Forms.SelectionMode.MultiExtended)
		Me.lstSelectedTags.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		Me.lstSelectedTags.Size = New System.Drawing.Size(118, 199)
		Me.lstSelectedTags.Sorted = True
		Me.lstSelectedTags.TabIndex = 7
		'
		'cmdRemoveAll
		'
		Me.cmdRemoveAll.BackColor = System.Drawing.SystemColors.Control
		Me.cmdRemoveAll.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdRemoveAll.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdRemoveAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdRemoveAll.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdRemoveAll.Location = New System.Drawing.Point(171, 197)
		Me.cmdRemoveAll.Name = "cmdRemoveAll"
		Me.cmdRemoveAll.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdRemoveAll.Size = New System.Drawing.Size(101, 25)
		Me.cmdRemoveAll.TabIndex = 5
		Me.cmdRemoveAll.Text = "<-- Remove All     "
		Me.cmdRemoveAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.cmdRemoveAll.UseVisualStyleBackColor = False
		'
		'cmdAddAll
		'
		Me.cmdAddAll.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAddAll.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAddAll.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdAddAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAddAll.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAddAll.Location = New System.Drawing.Point(171, 154)
		Me.cmdAddAll.Name = "cmdAddAll"
		Me.cmdAddAll.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAddAll.Size = New System.Drawing.Size(101, 25)
		Me.cmdAddAll.TabIndex = 4
		Me.cmdAddAll.Text = "       Add All     -->"
		Me.cmdAddAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.cmdAddAll.UseVisualStyleBackColor = False
		'
		'cmdRemove
		'
		Me.cmdRemove.BackColor = System.Drawing.SystemColors.Control
		Me.cmdRemove.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdRemove.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdRemove.Location = New System.Drawing.Point(171, 110)
		Me.cmdRemove.Name = "cmdRemove"
		Me.cmdRemove.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdRemove.Size = New System.Drawing.Size(101, 25)
		Me.cmdRemove.TabIndex = 3
		Me.cmdRemove.Text = "<--  Remove        "
		Me.cmdRemove.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.cmdRemove.UseVisualStyleBackColor = False
		'
		'cmdAdd
		'
		Me.cmdAdd.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAdd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAdd.Location = New System.Drawing.Point(170, 66)
		Me.cmdAdd.Name = "cmdAdd"
		Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAdd.Size = New System.Drawing.Size(101, 25)
		Me.cmdAdd.TabIndex = 2
		Me.cmdAdd.Text = "         Add       -->"
		Me.cmdAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.cmdAdd.UseVisualStyleBackColor = False
		'
		'fraTagSelector
		'
		Me.fraTagSelector.BackColor = System.Drawing.SystemColors.Control
		Me.fraTagSelector.Controls.Add(Me.lstTags)
		Me.fraTagSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraTagSelector.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTagSelector.Location = New System.Drawing.Point(8, 16)
		Me.fraTagSelector.Name = "fraTagSelector"
		Me.fraTagSelector.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraTagSelector.Size = New System.Drawing.Size(145, 262)
		Me.fraTagSelector.TabIndex = 0
		Me.fraTagSelector.TabStop = False
		Me.fraTagSelector.Text = "Unselected tags"
		'
		'lstTags
		'
		Me.lstTags.BackColor = System.Drawing.SystemColors.Window
		Me.lstTags.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstTags.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.lstTags.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstTags.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstTags.Location = New System.Drawing.Point(13, 24)
		Me.lstTags.Name = "lstTags"
		Me.lstTags.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.listBoxHelper1.SetSelectionMode(Me.lstTags, System.Windows.Forms.SelectionMode.MultiExtended)
		Me.lstTags.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		Me.lstTags.Size = New System.Drawing.Size(118, 199)
		Me.lstTags.Sorted = True
		Me.lstTags.TabIndex = 1
		'
		'frmTagSelector
		'
		Me.AcceptButton = Me.cmdOK
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(458, 329)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdApply)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.fraSelectedTags)
		Me.Controls.Add(Me.cmdRemoveAll)
		Me.Controls.Add(Me.cmdAddAll)
		Me.Controls.Add(Me.cmdRemove)
		Me.Controls.Add(Me.cmdAdd)
		Me.Controls.Add(Me.fraTagSelector)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(3, 29)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmTagSelector"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Tag Selector"
		Me.fraSelectedTags.ResumeLayout(False)
		Me.fraTagSelector.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Public ToolTipMain As System.Windows.Forms.ToolTip
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdApply As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents lstSelectedTags As System.Windows.Forms.ListBox
	Public WithEvents fraSelectedTags As System.Windows.Forms.GroupBox
	Public WithEvents cmdRemoveAll As System.Windows.Forms.Button
	Public WithEvents cmdAddAll As System.Windows.Forms.Button
	Public WithEvents cmdRemove As System.Windows.Forms.Button
	Public WithEvents cmdAdd As System.Windows.Forms.Button
	Public WithEvents lstTags As System.Windows.Forms.ListBox
	Public WithEvents fraTagSelector As System.Windows.Forms.GroupBox
	Private listBoxHelper1 As Helpers.Gui.ListBoxHelper
#End Region
End Class
