Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmNewGridEditor
#Region "Windows Form Designer generated code "
	Private components As System.ComponentModel.IContainer
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewGridEditor))
		Me.ToolTipMain = New System.Windows.Forms.ToolTip(Me.components)
		Me.FlexGrid1 = New FlexCell.Grid
		Me.OKButton = New System.Windows.Forms.Button
		Me.CancelButton_Renamed = New System.Windows.Forms.Button
		Me.Label1 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'FlexGrid1
		'
		Me.FlexGrid1.CheckedImage = CType(resources.GetObject("FlexGrid1.CheckedImage"), System.Drawing.Bitmap)
		Me.FlexGrid1.Cols = 3
		Me.FlexGrid1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FlexGrid1.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.FlexGrid1.Location = New System.Drawing.Point(15, 55)
		Me.FlexGrid1.Name = "FlexGrid1"
		Me.FlexGrid1.ScrollBars = FlexCell.ScrollBarsEnum.Vertical
		Me.FlexGrid1.Size = New System.Drawing.Size(159, 163)
		Me.FlexGrid1.TabIndex = 3
		Me.FlexGrid1.UncheckedImage = CType(resources.GetObject("FlexGrid1.UncheckedImage"), System.Drawing.Bitmap)
		'
		'OKButton
		'
		Me.OKButton.BackColor = System.Drawing.SystemColors.Control
		Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
		Me.OKButton.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.OKButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OKButton.Location = New System.Drawing.Point(200, 51)
		Me.OKButton.Name = "OKButton"
		Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OKButton.Size = New System.Drawing.Size(81, 25)
		Me.OKButton.TabIndex = 1
		Me.OKButton.Text = "&OK"
		Me.OKButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.OKButton.UseVisualStyleBackColor = False
		'
		'CancelButton_Renamed
		'
		Me.CancelButton_Renamed.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
		Me.CancelButton_Renamed.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.CancelButton_Renamed.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.CancelButton_Renamed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CancelButton_Renamed.Location = New System.Drawing.Point(200, 83)
		Me.CancelButton_Renamed.Name = "CancelButton_Renamed"
		Me.CancelButton_Renamed.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CancelButton_Renamed.Size = New System.Drawing.Size(81, 25)
		Me.CancelButton_Renamed.TabIndex = 0
		Me.CancelButton_Renamed.Text = "&Cancel"
		Me.CancelButton_Renamed.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.CancelButton_Renamed.UseVisualStyleBackColor = False
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(4, 4)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(276, 43)
		Me.Label1.TabIndex = 2
		Me.Label1.Text = "Label1"
		'
		'frmNewGridEditor
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.CancelButton_Renamed
		Me.ClientSize = New System.Drawing.Size(292, 254)
		Me.Controls.Add(FlexGrid1)
		Me.Controls.Add(OKButton)
		Me.Controls.Add(CancelButton_Renamed)
		Me.Controls.Add(Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = My.Resources.Resources.efm
		Me.Location = New System.Drawing.Point(345, 218)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmNewGridEditor"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Hypothesis Curve"
		Me.ResumeLayout(False)

	End Sub
	Public ToolTipMain As System.Windows.Forms.ToolTip
    Public WithEvents FlexGrid1 As FlexCell.Grid
    Public WithEvents OKButton As System.Windows.Forms.Button
    Public WithEvents CancelButton_Renamed As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
#End Region 
End Class
