#Region "Imports"

Imports Microsoft.VisualBasic.Compatibility
Imports System.ComponentModel
Imports System.Drawing
Imports FlexCell

#End Region 'Imports

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

	''' <summary>Lays out the Properties tab and the query frames of the Relationships tab.</summary>
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializePropertiesTabAndQueryFrames()
		'
		'SSTab1
		'
		Me.SSTab1.TabIndex = 36
		Me.SSTab1.Visible = False
		'
		'_SSTab1_TabPage0
		'
		Me._SSTab1_TabPage0.Controls.Add(Me.fraBoundingBox2)
		Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 4)
		Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
		Me._SSTab1_TabPage0.Size = New System.Drawing.Size(721, 590)
		Me._SSTab1_TabPage0.TabIndex = 0
		Me._SSTab1_TabPage0.Text = "Properties"
		'
		'fraBoundingBox2
		'
		Me.fraBoundingBox2.BackColor = System.Drawing.SystemColors.Control
		Me.fraBoundingBox2.Controls.Add(Me.Frame1)
		Me.fraBoundingBox2.Controls.Add(Me.fraModelInfo)
		Me.fraBoundingBox2.Cursor = System.Windows.Forms.Cursors.Default
		Me.fraBoundingBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraBoundingBox2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraBoundingBox2.Location = New System.Drawing.Point(3, 0)
		Me.fraBoundingBox2.Name = "fraBoundingBox2"
		Me.fraBoundingBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraBoundingBox2.Size = New System.Drawing.Size(673, 580)
		Me.fraBoundingBox2.TabIndex = 53
		Me.fraBoundingBox2.Text = "Frame2"
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.cmdOpenDSS)
		Me.Frame1.Controls.Add(Me.fgTSGrid)
		Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(4, 219)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(658, 353)
		Me.Frame1.TabIndex = 58
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Flow regimes (paired time series of flow and stage)"
		'
		'cmdOpenDSS
		'
		Me.cmdOpenDSS.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOpenDSS.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOpenDSS.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdOpenDSS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOpenDSS.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOpenDSS.Location = New System.Drawing.Point(511, 294)
		Me.cmdOpenDSS.Name = "cmdOpenDSS"
		Me.cmdOpenDSS.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOpenDSS.Size = New System.Drawing.Size(126, 22)
		Me.cmdOpenDSS.TabIndex = 125
		Me.cmdOpenDSS.Text = "Open DSS Catalog..."
		Me.cmdOpenDSS.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.cmdOpenDSS.UseVisualStyleBackColor = False
		'
		'fraModelInfo
		'
		Me.fraModelInfo.BackColor = System.Drawing.SystemColors.Control
		Me.fraModelInfo.Controls.Add(Me._txtInfo_3)
		Me.fraModelInfo.Controls.Add(Me.txtWorkingFolder)
		Me.fraModelInfo.Controls.Add(Me.txtEFMPathname)
		Me.fraModelInfo.Controls.Add(Me.cmdBrowseWorkingFolder)
		Me.fraModelInfo.Controls.Add(Me._txtInfo_2)
		Me.fraModelInfo.Controls.Add(Me._txtInfo_0)
		Me.fraModelInfo.Controls.Add(Me._txtInfo_1)
		Me.fraModelInfo.Controls.Add(Me._lblInfo_3)
		Me.fraModelInfo.Controls.Add(Me._lblFileLocation_0)
		Me.fraModelInfo.Controls.Add(Me.Label18)
		Me.fraModelInfo.Controls.Add(Me._lblInfo_2)
		Me.fraModelInfo.Controls.Add(Me._lblInfo_0)
		Me.fraModelInfo.Controls.Add(Me._lblInfo_1)
		Me.fraModelInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraModelInfo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraModelInfo.Location = New System.Drawing.Point(4, 9)
		Me.fraModelInfo.Name = "fraModelInfo"
		Me.fraModelInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraModelInfo.Size = New System.Drawing.Size(658, 200)
		Me.fraModelInfo.TabIndex = 54
		Me.fraModelInfo.TabStop = False
		Me.fraModelInfo.Text = "Model information"
		'
		'_txtInfo_3
		'
		Me._txtInfo_3.AcceptsReturn = True
		Me._txtInfo_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtInfo_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtInfo_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtInfo_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtInfo_3.Location = New System.Drawing.Point(128, 71)
		Me._txtInfo_3.MaxLength = 0
		Me._txtInfo_3.Name = "_txtInfo_3"
		Me._txtInfo_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtInfo_3.Size = New System.Drawing.Size(313, 20)
		Me._txtInfo_3.TabIndex = 4
		'
		'txtWorkingFolder
		'
		Me.txtWorkingFolder.AcceptsReturn = True
		Me.txtWorkingFolder.BackColor = System.Drawing.SystemColors.Control
		Me.txtWorkingFolder.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtWorkingFolder.Enabled = False
		Me.txtWorkingFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtWorkingFolder.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtWorkingFolder.Location = New System.Drawing.Point(128, 166)
		Me.txtWorkingFolder.MaxLength = 0
		Me.txtWorkingFolder.Name = "txtWorkingFolder"
		Me.txtWorkingFolder.ReadOnly = True
		Me.txtWorkingFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtWorkingFolder.Size = New System.Drawing.Size(479, 20)
		Me.txtWorkingFolder.TabIndex = 121
		Me.txtWorkingFolder.Visible = False
		'
		'txtEFMPathname
		'
		Me.txtEFMPathname.AcceptsReturn = True
		Me.txtEFMPathname.BackColor = System.Drawing.SystemColors.Control
		Me.txtEFMPathname.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtEFMPathname.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtEFMPathname.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtEFMPathname.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEFMPathname.Location = New System.Drawing.Point(128, 144)
		Me.txtEFMPathname.MaxLength = 0
		Me.txtEFMPathname.Multiline = True
		Me.txtEFMPathname.Name = "txtEFMPathname"
		Me.txtEFMPathname.ReadOnly = True
		Me.txtEFMPathname.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtEFMPathname.Size = New System.Drawing.Size(479, 42)
		Me.txtEFMPathname.TabIndex = 120
		'
		'_txtInfo_0
		'
		Me._txtInfo_0.AcceptsReturn = True
		Me._txtInfo_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtInfo_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtInfo_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtInfo_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtInfo_0.Location = New System.Drawing.Point(128, 24)
		Me._txtInfo_0.MaxLength = 0
		Me._txtInfo_0.Name = "_txtInfo_0"
		Me._txtInfo_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtInfo_0.Size = New System.Drawing.Size(313, 20)
		Me._txtInfo_0.TabIndex = 2
		'
		'_txtInfo_1
		'
		Me._txtInfo_1.AcceptsReturn = True
		Me._txtInfo_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtInfo_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtInfo_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtInfo_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtInfo_1.Location = New System.Drawing.Point(128, 48)
		Me._txtInfo_1.MaxLength = 0
		Me._txtInfo_1.Name = "_txtInfo_1"
		Me._txtInfo_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtInfo_1.Size = New System.Drawing.Size(313, 20)
		Me._txtInfo_1.TabIndex = 3
		'
		'_lblInfo_3
		'
		Me._lblInfo_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblInfo_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblInfo_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblInfo_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblInfo_3.Location = New System.Drawing.Point(16, 71)
		Me._lblInfo_3.Name = "_lblInfo_3"
		Me._lblInfo_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblInfo_3.Size = New System.Drawing.Size(89, 17)
		Me._lblInfo_3.TabIndex = 124
		Me._lblInfo_3.Text = "Location:"
		'
		'_lblFileLocation_0
		'
		Me._lblFileLocation_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblFileLocation_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblFileLocation_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblFileLocation_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblFileLocation_0.Location = New System.Drawing.Point(15, 167)
		Me._lblFileLocation_0.Name = "_lblFileLocation_0"
		Me._lblFileLocation_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblFileLocation_0.Size = New System.Drawing.Size(107, 14)
		Me._lblFileLocation_0.TabIndex = 123
		Me._lblFileLocation_0.Text = "Working directory:"
		Me._lblFileLocation_0.Visible = False
		'
		'Label18
		'
		Me.Label18.BackColor = System.Drawing.SystemColors.Control
		Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label18.Location = New System.Drawing.Point(15, 144)
		Me.Label18.Name = "Label18"
		Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label18.Size = New System.Drawing.Size(115, 17)
		Me.Label18.TabIndex = 122
		Me.Label18.Text = "EFM model pathname:"
		'
		'_lblInfo_2
		'
		Me._lblInfo_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblInfo_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblInfo_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblInfo_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblInfo_2.Location = New System.Drawing.Point(16, 93)
		Me._lblInfo_2.Name = "_lblInfo_2"
		Me._lblInfo_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblInfo_2.Size = New System.Drawing.Size(67, 21)
		Me._lblInfo_2.TabIndex = 57
		Me._lblInfo_2.Text = "&Description:"
		'
		'_lblInfo_0
		'
		Me._lblInfo_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblInfo_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblInfo_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblInfo_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblInfo_0.Location = New System.Drawing.Point(16, 24)
		Me._lblInfo_0.Name = "_lblInfo_0"
		Me._lblInfo_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblInfo_0.Size = New System.Drawing.Size(89, 17)
		Me._lblInfo_0.TabIndex = 56
		Me._lblInfo_0.Text = "&Title:"
		'
		'_lblInfo_1
		'
		Me._lblInfo_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblInfo_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblInfo_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblInfo_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblInfo_1.Location = New System.Drawing.Point(16, 48)
		Me._lblInfo_1.Name = "_lblInfo_1"
		Me._lblInfo_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblInfo_1.Size = New System.Drawing.Size(89, 17)
		Me._lblInfo_1.TabIndex = 55
		Me._lblInfo_1.Text = "&Author:"
		'
		'_SSTab1_TabPage1
		'
		Me._SSTab1_TabPage1.Controls.Add(Me.Label5)
		Me._SSTab1_TabPage1.Controls.Add(Me.lblDescription)
		Me._SSTab1_TabPage1.Controls.Add(Me.cmbCriterionSelector)
		Me._SSTab1_TabPage1.Controls.Add(Me.txtCriterionDescription)
		Me._SSTab1_TabPage1.Controls.Add(Me.fraBoundingBox)
		Me._SSTab1_TabPage1.Controls.Add(Me.fraOptions)
		Me._SSTab1_TabPage1.Location = New System.Drawing.Point(4, 4)
		Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
		Me._SSTab1_TabPage1.Size = New System.Drawing.Size(721, 590)
		Me._SSTab1_TabPage1.TabIndex = 1
		Me._SSTab1_TabPage1.Text = "Relationships"
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(8, 12)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(100, 17)
		Me.Label5.TabIndex = 1
		Me.Label5.Text = "&Relationship name:"
		'
		'lblDescription
		'
		Me.lblDescription.BackColor = System.Drawing.SystemColors.Control
		Me.lblDescription.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDescription.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDescription.Location = New System.Drawing.Point(8, 33)
		Me.lblDescription.Name = "lblDescription"
		Me.lblDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDescription.Size = New System.Drawing.Size(67, 21)
		Me.lblDescription.TabIndex = 7
		Me.lblDescription.Text = "&Description:"
		'
		'cmbCriterionSelector
		'
		Me.cmbCriterionSelector.BackColor = System.Drawing.SystemColors.Window
		Me.cmbCriterionSelector.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbCriterionSelector.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbCriterionSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbCriterionSelector.ForeColor = System.Drawing.SystemColors.WindowText
		Me.listBoxComboBoxHelper1.SetItemData(Me.cmbCriterionSelector, New Integer() {0})
		Me.cmbCriterionSelector.Items.AddRange(New Object() {"cmbCriterionSelector"})
		Me.cmbCriterionSelector.Location = New System.Drawing.Point(110, 9)
		Me.cmbCriterionSelector.Name = "cmbCriterionSelector"
		Me.cmbCriterionSelector.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbCriterionSelector.Size = New System.Drawing.Size(314, 21)
		Me.cmbCriterionSelector.TabIndex = 6
		'
		'txtCriterionDescription
		'
		Me.txtCriterionDescription.AcceptsReturn = True
		Me.txtCriterionDescription.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtCriterionDescription.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCriterionDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCriterionDescription.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCriterionDescription.Location = New System.Drawing.Point(110, 35)
		Me.txtCriterionDescription.MaxLength = 0
		Me.txtCriterionDescription.Multiline = True
		Me.txtCriterionDescription.Name = "txtCriterionDescription"
		Me.txtCriterionDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCriterionDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtCriterionDescription.Size = New System.Drawing.Size(314, 101)
		Me.txtCriterionDescription.TabIndex = 8
		'
		'fraBoundingBox
		'
		Me.fraBoundingBox.BackColor = System.Drawing.SystemColors.Control
		Me.fraBoundingBox.Controls.Add(Me._fraQueries_2)
		Me.fraBoundingBox.Controls.Add(Me._fraQueries_1)
		Me.fraBoundingBox.Controls.Add(Me._fraQueries_0)
		Me.fraBoundingBox.Cursor = System.Windows.Forms.Cursors.Default
		Me.fraBoundingBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraBoundingBox.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraBoundingBox.Location = New System.Drawing.Point(-3, 150)
		Me.fraBoundingBox.Name = "fraBoundingBox"
		Me.fraBoundingBox.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraBoundingBox.Size = New System.Drawing.Size(680, 437)
		Me.fraBoundingBox.TabIndex = 39
		Me.fraBoundingBox.Text = "Frame3"
		'
		'_fraQueries_2
		'
		Me._fraQueries_2.BackColor = System.Drawing.SystemColors.Control
		Me._fraQueries_2.Controls.Add(Me._optDurType_0)
		Me._fraQueries_2.Controls.Add(Me._optDurType_1)
		Me._fraQueries_2.Controls.Add(Me._optDurType_2)
		Me._fraQueries_2.Controls.Add(Me._optDurType_3)
		Me._fraQueries_2.Controls.Add(Me.Text2)
		Me._fraQueries_2.Controls.Add(Me.Text1)
		Me._fraQueries_2.Controls.Add(Me._cbTimeSeriesSpec_5)
		Me._fraQueries_2.Controls.Add(Me._cbTimeSeriesSpec_4)
		Me._fraQueries_2.Controls.Add(Me.txtLookupFlow)
		Me._fraQueries_2.Controls.Add(Me.lblCountPeaksUnits)
		Me._fraQueries_2.Controls.Add(Me.Label4)
		Me._fraQueries_2.Controls.Add(Me.lblLookupUnits)
		Me._fraQueries_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fraQueries_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._fraQueries_2.Location = New System.Drawing.Point(469, 0)
		Me._fraQueries_2.Name = "_fraQueries_2"
		Me._fraQueries_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraQueries_2.Size = New System.Drawing.Size(208, 424)
		Me._fraQueries_2.TabIndex = 48
		Me._fraQueries_2.TabStop = False
		Me._fraQueries_2.Text = "Other queries (nonstandard)"
		'
		'_optDurType_0
		'
		Me._optDurType_0.BackColor = System.Drawing.SystemColors.Control
		Me._optDurType_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optDurType_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optDurType_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optDurType_0.Location = New System.Drawing.Point(108, 273)
		Me._optDurType_0.Name = "_optDurType_0"
		Me._optDurType_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optDurType_0.Size = New System.Drawing.Size(89, 20)
		Me._optDurType_0.TabIndex = 171
		Me._optDurType_0.TabStop = True
		Me._optDurType_0.Tag = "256"
		Me._optDurType_0.Text = "Average low"
		Me._optDurType_0.UseVisualStyleBackColor = False
		Me._optDurType_0.Visible = False
		'
		'_optDurType_1
		'
		Me._optDurType_1.BackColor = System.Drawing.SystemColors.Control
		Me._optDurType_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optDurType_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optDurType_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optDurType_1.Location = New System.Drawing.Point(108, 256)
		Me._optDurType_1.Name = "_optDurType_1"
		Me._optDurType_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optDurType_1.Size = New System.Drawing.Size(89, 20)
		Me._optDurType_1.TabIndex = 170
		Me._optDurType_1.TabStop = True
		Me._optDurType_1.Tag = "257"
		Me._optDurType_1.Text = "Average high"
		Me._optDurType_1.UseVisualStyleBackColor = False
		Me._optDurType_1.Visible = False
		'
		'_optDurType_2
		'
		Me._optDurType_2.BackColor = System.Drawing.SystemColors.Control
		Me._optDurType_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optDurType_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optDurType_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optDurType_2.Location = New System.Drawing.Point(8, 273)
		Me._optDurType_2.Name = "_optDurType_2"
		Me._optDurType_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optDurType_2.Size = New System.Drawing.Size(91, 20)
		Me._optDurType_2.TabIndex = 169
		Me._optDurType_2.TabStop = True
		Me._optDurType_2.Tag = "258"
		Me._optDurType_2.Text = "Sustained low"
		Me._optDurType_2.UseVisualStyleBackColor = False
		Me._optDurType_2.Visible = False
		'
		'_optDurType_3
		'
		Me._optDurType_3.BackColor = System.Drawing.SystemColors.Control
		Me._optDurType_3.Checked = True
		Me._optDurType_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._optDurType_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optDurType_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optDurType_3.Location = New System.Drawing.Point(8, 256)
		Me._optDurType_3.Name = "_optDurType_3"
		Me._optDurType_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optDurType_3.Size = New System.Drawing.Size(91, 20)
		Me._optDurType_3.TabIndex = 168
		Me._optDurType_3.TabStop = True
		Me._optDurType_3.Tag = "259"
		Me._optDurType_3.Text = "Sustained high"
		Me._optDurType_3.UseVisualStyleBackColor = False
		Me._optDurType_3.Visible = False
		'
		'Text2
		'
		Me.Text2.AcceptsReturn = True
		Me.Text2.BackColor = System.Drawing.SystemColors.Window
		Me.Text2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text2.Enabled = False
		Me.Text2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Text2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text2.Location = New System.Drawing.Point(101, 68)
		Me.Text2.MaxLength = 0
		Me.Text2.Name = "Text2"
		Me.Text2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text2.Size = New System.Drawing.Size(47, 20)
		Me.Text2.TabIndex = 93
		'
		'Text1
		'
		Me.Text1.AcceptsReturn = True
		Me.Text1.BackColor = System.Drawing.SystemColors.Window
		Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text1.Enabled = False
		Me.Text1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text1.Location = New System.Drawing.Point(24, 68)
		Me.Text1.MaxLength = 0
		Me.Text1.Name = "Text1"
		Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text1.Size = New System.Drawing.Size(47, 20)
		Me.Text1.TabIndex = 91
		'
		'_cbTimeSeriesSpec_5
		'
		Me._cbTimeSeriesSpec_5.BackColor = System.Drawing.SystemColors.Control
		Me._cbTimeSeriesSpec_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._cbTimeSeriesSpec_5.Enabled = False
		Me._cbTimeSeriesSpec_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cbTimeSeriesSpec_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cbTimeSeriesSpec_5.Location = New System.Drawing.Point(9, 47)
		Me._cbTimeSeriesSpec_5.Name = "_cbTimeSeriesSpec_5"
		Me._cbTimeSeriesSpec_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cbTimeSeriesSpec_5.Size = New System.Drawing.Size(187, 16)
		Me._cbTimeSeriesSpec_5.TabIndex = 90
		Me._cbTimeSeriesSpec_5.Tag = "3"
		Me._cbTimeSeriesSpec_5.Text = "Count number of peaks between"
		Me._cbTimeSeriesSpec_5.UseVisualStyleBackColor = False
		'
		'_cbTimeSeriesSpec_4
		'
		Me._cbTimeSeriesSpec_4.BackColor = System.Drawing.SystemColors.Control
		Me._cbTimeSeriesSpec_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._cbTimeSeriesSpec_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cbTimeSeriesSpec_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cbTimeSeriesSpec_4.Location = New System.Drawing.Point(9, 22)
		Me._cbTimeSeriesSpec_4.Name = "_cbTimeSeriesSpec_4"
		Me._cbTimeSeriesSpec_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cbTimeSeriesSpec_4.Size = New System.Drawing.Size(116, 16)
		Me._cbTimeSeriesSpec_4.TabIndex = 88
		Me._cbTimeSeriesSpec_4.Tag = "3"
		Me._cbTimeSeriesSpec_4.Text = "Reverse &lookup for"
		Me._cbTimeSeriesSpec_4.UseVisualStyleBackColor = False
		'
		'txtLookupFlow
		'
		Me.txtLookupFlow.AcceptsReturn = True
		Me.txtLookupFlow.BackColor = System.Drawing.SystemColors.Window
		Me.txtLookupFlow.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLookupFlow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtLookupFlow.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLookupFlow.Location = New System.Drawing.Point(126, 21)
		Me.txtLookupFlow.MaxLength = 0
		Me.txtLookupFlow.Name = "txtLookupFlow"
		Me.txtLookupFlow.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLookupFlow.Size = New System.Drawing.Size(47, 20)
		Me.txtLookupFlow.TabIndex = 87
		Me.txtLookupFlow.Text = "123456"
		'
		'lblCountPeaksUnits
		'
		Me.lblCountPeaksUnits.BackColor = System.Drawing.SystemColors.Control
		Me.lblCountPeaksUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCountPeaksUnits.Enabled = False
		Me.lblCountPeaksUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCountPeaksUnits.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCountPeaksUnits.Location = New System.Drawing.Point(152, 70)
		Me.lblCountPeaksUnits.Name = "lblCountPeaksUnits"
		Me.lblCountPeaksUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCountPeaksUnits.Size = New System.Drawing.Size(40, 17)
		Me.lblCountPeaksUnits.TabIndex = 94
		Me.lblCountPeaksUnits.Text = "cfs"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Enabled = False
		Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(75, 70)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(25, 17)
		Me.Label4.TabIndex = 92
		Me.Label4.Text = "and"
		'
		'lblLookupUnits
		'
		Me.lblLookupUnits.BackColor = System.Drawing.SystemColors.Control
		Me.lblLookupUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLookupUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLookupUnits.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLookupUnits.Location = New System.Drawing.Point(177, 24)
		Me.lblLookupUnits.Name = "lblLookupUnits"
		Me.lblLookupUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLookupUnits.Size = New System.Drawing.Size(25, 17)
		Me.lblLookupUnits.TabIndex = 89
		Me.lblLookupUnits.Text = "cfs"
		'
		'_fraQueries_1
		'
		Me._fraQueries_1.BackColor = System.Drawing.SystemColors.Control
		Me._fraQueries_1.Controls.Add(Me._txtTag_7)
		Me._fraQueries_1.Controls.Add(Me._txtTag_6)
		Me._fraQueries_1.Controls.Add(Me._txtTag_5)
		Me._fraQueries_1.Controls.Add(Me._txtTag_4)
		Me._fraQueries_1.Controls.Add(Me._txtTag_3)
		Me._fraQueries_1.Controls.Add(Me._txtTag_2)
		Me._fraQueries_1.Controls.Add(Me._txtTag_1)
		Me._fraQueries_1.Controls.Add(Me._txtTag_0)
		Me._fraQueries_1.Controls.Add(Me._txtTagLabel_7)
		Me._fraQueries_1.Controls.Add(Me._cmdDots_7)
		Me._fraQueries_1.Controls.Add(Me._txtTagLabel_6)
		Me._fraQueries_1.Controls.Add(Me._cmdDots_6)
		Me._fraQueries_1.Controls.Add(Me._txtTagLabel_5)
		Me._fraQueries_1.Controls.Add(Me._cmdDots_5)
		Me._fraQueries_1.Controls.Add(Me._txtTagLabel_4)
		Me._fraQueries_1.Controls.Add(Me._cmdDots_4)
		Me._fraQueries_1.Controls.Add(Me._txtTagLabel_3)
		Me._fraQueries_1.Controls.Add(Me._cmdDots_3)
		Me._fraQueries_1.Controls.Add(Me._txtTagLabel_2)
		Me._fraQueries_1.Controls.Add(Me._cmdDots_2)
		Me._fraQueries_1.Controls.Add(Me._txtTagLabel_1)
		Me._fraQueries_1.Controls.Add(Me._cmdDots_1)
		Me._fraQueries_1.Controls.Add(Me._txtTagLabel_0)
		Me._fraQueries_1.Controls.Add(Me._cmdDots_0)
		Me._fraQueries_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fraQueries_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._fraQueries_1.Location = New System.Drawing.Point(234, 0)
		Me._fraQueries_1.Name = "_fraQueries_1"
		Me._fraQueries_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraQueries_1.Size = New System.Drawing.Size(230, 424)
		Me._fraQueries_1.TabIndex = 47
		Me._fraQueries_1.TabStop = False
		Me._fraQueries_1.Text = "Geographical queries"
		'
		'_txtTag_7
		'
		Me._txtTag_7.AcceptsReturn = True
		Me._txtTag_7.BackColor = System.Drawing.SystemColors.Window
		Me._txtTag_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtTag_7.Enabled = False
		Me._txtTag_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtTag_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtTag_7.Location = New System.Drawing.Point(6, 354)
		Me._txtTag_7.MaxLength = 0
		Me._txtTag_7.Name = "_txtTag_7"
		Me._txtTag_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTag_7.Size = New System.Drawing.Size(93, 20)
		Me._txtTag_7.TabIndex = 118
		Me._txtTag_7.TabStop = False
		Me._txtTag_7.Text = "tag8"
		'
		'_txtTag_6
		'
		Me._txtTag_6.AcceptsReturn = True
		Me._txtTag_6.BackColor = System.Drawing.SystemColors.Window
		Me._txtTag_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtTag_6.Enabled = False
		Me._txtTag_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtTag_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtTag_6.Location = New System.Drawing.Point(6, 306)
		Me._txtTag_6.MaxLength = 0
		Me._txtTag_6.Name = "_txtTag_6"
		Me._txtTag_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTag_6.Size = New System.Drawing.Size(93, 20)
		Me._txtTag_6.TabIndex = 117
		Me._txtTag_6.TabStop = False
		Me._txtTag_6.Text = "tag7"
		'
		'_txtTag_5
		'
		Me._txtTag_5.AcceptsReturn = True
		Me._txtTag_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtTag_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtTag_5.Enabled = False
		Me._txtTag_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtTag_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtTag_5.Location = New System.Drawing.Point(6, 259)
		Me._txtTag_5.MaxLength = 0
		Me._txtTag_5.Name = "_txtTag_5"
		Me._txtTag_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTag_5.Size = New System.Drawing.Size(93, 20)
		Me._txtTag_5.TabIndex = 116
		Me._txtTag_5.TabStop = False
		Me._txtTag_5.Text = "tag6"
		'
		'_txtTag_4
		'
		Me._txtTag_4.AcceptsReturn = True
		Me._txtTag_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtTag_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtTag_4.Enabled = False
		Me._txtTag_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtTag_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtTag_4.Location = New System.Drawing.Point(6, 212)
		Me._txtTag_4.MaxLength = 0
		Me._txtTag_4.Name = "_txtTag_4"
		Me._txtTag_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTag_4.Size = New System.Drawing.Size(93, 20)
		Me._txtTag_4.TabIndex = 115
		Me._txtTag_4.TabStop = False
		Me._txtTag_4.Text = "tag5"
		'
		'_txtTag_3
		'
		Me._txtTag_3.AcceptsReturn = True
		Me._txtTag_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtTag_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtTag_3.Enabled = False
		Me._txtTag_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtTag_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtTag_3.Location = New System.Drawing.Point(6, 164)
		Me._txtTag_3.MaxLength = 0
		Me._txtTag_3.Name = "_txtTag_3"
		Me._txtTag_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTag_3.Size = New System.Drawing.Size(93, 20)
		Me._txtTag_3.TabIndex = 114
		Me._txtTag_3.TabStop = False
		Me._txtTag_3.Text = "tag4"
		'
		'_txtTag_2
		'
		Me._txtTag_2.AcceptsReturn = True
		Me._txtTag_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtTag_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtTag_2.Enabled = False
		Me._txtTag_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtTag_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtTag_2.Location = New System.Drawing.Point(6, 118)
		Me._txtTag_2.MaxLength = 0
		Me._txtTag_2.Name = "_txtTag_2"
		Me._txtTag_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTag_2.Size = New System.Drawing.Size(93, 20)
		Me._txtTag_2.TabIndex = 113
		Me._txtTag_2.TabStop = False
		Me._txtTag_2.Text = "tag3"
		'
		'_txtTag_1
		'
		Me._txtTag_1.AcceptsReturn = True
		Me._txtTag_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtTag_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtTag_1.Enabled = False
		Me._txtTag_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtTag_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtTag_1.Location = New System.Drawing.Point(6, 72)
		Me._txtTag_1.MaxLength = 0
		Me._txtTag_1.Name = "_txtTag_1"
		Me._txtTag_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTag_1.Size = New System.Drawing.Size(93, 20)
		Me._txtTag_1.TabIndex = 112
		Me._txtTag_1.TabStop = False
		Me._txtTag_1.Text = "tag2"
		'
		'_txtTag_0
		'
		Me._txtTag_0.AcceptsReturn = True
		Me._txtTag_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtTag_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtTag_0.Enabled = False
		Me._txtTag_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtTag_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtTag_0.Location = New System.Drawing.Point(6, 25)
		Me._txtTag_0.MaxLength = 0
		Me._txtTag_0.Name = "_txtTag_0"
		Me._txtTag_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTag_0.Size = New System.Drawing.Size(93, 20)
		Me._txtTag_0.TabIndex = 111
		Me._txtTag_0.TabStop = False
		Me._txtTag_0.Text = "tag1"
		'
		'_txtTagLabel_7
		'
		Me._txtTagLabel_7.AcceptsReturn = True
		Me._txtTagLabel_7.BackColor = System.Drawing.SystemColors.Window
		Me._txtTagLabel_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtTagLabel_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtTagLabel_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtTagLabel_7.Location = New System.Drawing.Point(103, 354)
		Me._txtTagLabel_7.MaxLength = 0
		Me._txtTagLabel_7.Multiline = True
		Me._txtTagLabel_7.Name = "_txtTagLabel_7"
		Me._txtTagLabel_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTagLabel_7.Size = New System.Drawing.Size(95, 45)
		Me._txtTagLabel_7.TabIndex = 110
		Me._txtTagLabel_7.Text = "Assign valid values"
		'
		'_cmdDots_7
		'
		Me._cmdDots_7.BackColor = System.Drawing.SystemColors.Control
		Me._cmdDots_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdDots_7.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me._cmdDots_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdDots_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdDots_7.Location = New System.Drawing.Point(202, 355)
		Me._cmdDots_7.Name = "_cmdDots_7"
		Me._cmdDots_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdDots_7.Size = New System.Drawing.Size(22, 19)
		Me._cmdDots_7.TabIndex = 109
		Me._cmdDots_7.Text = "..."
		Me._cmdDots_7.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._cmdDots_7.UseVisualStyleBackColor = False
		'
		'_txtTagLabel_6
		'
		Me._txtTagLabel_6.AcceptsReturn = True
		Me._txtTagLabel_6.BackColor = System.Drawing.SystemColors.Window
		Me._txtTagLabel_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtTagLabel_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtTagLabel_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtTagLabel_6.Location = New System.Drawing.Point(103, 306)
		Me._txtTagLabel_6.MaxLength = 0
		Me._txtTagLabel_6.Multiline = True
		Me._txtTagLabel_6.Name = "_txtTagLabel_6"
		Me._txtTagLabel_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTagLabel_6.Size = New System.Drawing.Size(95, 45)
		Me._txtTagLabel_6.TabIndex = 108
		Me._txtTagLabel_6.Text = "Assign valid values"
		'
		'_cmdDots_6
		'
		Me._cmdDots_6.BackColor = System.Drawing.SystemColors.Control
		Me._cmdDots_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdDots_6.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me._cmdDots_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdDots_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdDots_6.Location = New System.Drawing.Point(202, 307)
		Me._cmdDots_6.Name = "_cmdDots_6"
		Me._cmdDots_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdDots_6.Size = New System.Drawing.Size(22, 19)
		Me._cmdDots_6.TabIndex = 107
		Me._cmdDots_6.Text = "..."
		Me._cmdDots_6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._cmdDots_6.UseVisualStyleBackColor = False
		'
		'_txtTagLabel_5
		'
		Me._txtTagLabel_5.AcceptsReturn = True
		Me._txtTagLabel_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtTagLabel_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtTagLabel_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtTagLabel_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtTagLabel_5.Location = New System.Drawing.Point(103, 259)
		Me._txtTagLabel_5.MaxLength = 0
		Me._txtTagLabel_5.Multiline = True
		Me._txtTagLabel_5.Name = "_txtTagLabel_5"
		Me._txtTagLabel_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTagLabel_5.Size = New System.Drawing.Size(95, 45)
		Me._txtTagLabel_5.TabIndex = 106
		Me._txtTagLabel_5.Text = "Assign valid values"
		'
		'_cmdDots_5
		'
		Me._cmdDots_5.BackColor = System.Drawing.SystemColors.Control
		Me._cmdDots_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdDots_5.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me._cmdDots_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdDots_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdDots_5.Location = New System.Drawing.Point(202, 260)
		Me._cmdDots_5.Name = "_cmdDots_5"
		Me._cmdDots_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdDots_5.Size = New System.Drawing.Size(22, 19)
		Me._cmdDots_5.TabIndex = 105
		Me._cmdDots_5.Text = "..."
		Me._cmdDots_5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._cmdDots_5.UseVisualStyleBackColor = False
		'
		'_txtTagLabel_4
		'
		Me._txtTagLabel_4.AcceptsReturn = True
		Me._txtTagLabel_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtTagLabel_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtTagLabel_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtTagLabel_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtTagLabel_4.Location = New System.Drawing.Point(103, 212)
		Me._txtTagLabel_4.MaxLength = 0
		Me._txtTagLabel_4.Multiline = True
		Me._txtTagLabel_4.Name = "_txtTagLabel_4"
		Me._txtTagLabel_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTagLabel_4.Size = New System.Drawing.Size(95, 45)
		Me._txtTagLabel_4.TabIndex = 104
		Me._txtTagLabel_4.Text = "Assign valid values"
		'
		'_cmdDots_4
		'
		Me._cmdDots_4.BackColor = System.Drawing.SystemColors.Control
		Me._cmdDots_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdDots_4.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me._cmdDots_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdDots_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdDots_4.Location = New System.Drawing.Point(202, 213)
		Me._cmdDots_4.Name = "_cmdDots_4"
		Me._cmdDots_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdDots_4.Size = New System.Drawing.Size(22, 19)
		Me._cmdDots_4.TabIndex = 103
		Me._cmdDots_4.Text = "..."
		Me._cmdDots_4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._cmdDots_4.UseVisualStyleBackColor = False
		'
		'_txtTagLabel_3
		'
		Me._txtTagLabel_3.AcceptsReturn = True
		Me._txtTagLabel_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtTagLabel_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtTagLabel_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtTagLabel_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtTagLabel_3.Location = New System.Drawing.Point(103, 164)
		Me._txtTagLabel_3.MaxLength = 0
		Me._txtTagLabel_3.Multiline = True
		Me._txtTagLabel_3.Name = "_txtTagLabel_3"
		Me._txtTagLabel_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTagLabel_3.Size = New System.Drawing.Size(95, 45)
		Me._txtTagLabel_3.TabIndex = 102
		Me._txtTagLabel_3.Text = "Assign valid values"
		'
		'_cmdDots_3
		'
		Me._cmdDots_3.BackColor = System.Drawing.SystemColors.Control
		Me._cmdDots_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdDots_3.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me._cmdDots_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdDots_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdDots_3.Location = New System.Drawing.Point(202, 165)
		Me._cmdDots_3.Name = "_cmdDots_3"
		Me._cmdDots_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdDots_3.Size = New System.Drawing.Size(22, 19)
		Me._cmdDots_3.TabIndex = 101
		Me._cmdDots_3.Text = "..."
		Me._cmdDots_3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._cmdDots_3.UseVisualStyleBackColor = False
		'
		'_txtTagLabel_2
		'
		Me._txtTagLabel_2.AcceptsReturn = True
		Me._txtTagLabel_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtTagLabel_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtTagLabel_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtTagLabel_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtTagLabel_2.Location = New System.Drawing.Point(103, 118)
		Me._txtTagLabel_2.MaxLength = 0
		Me._txtTagLabel_2.Multiline = True
		Me._txtTagLabel_2.Name = "_txtTagLabel_2"
		Me._txtTagLabel_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTagLabel_2.Size = New System.Drawing.Size(95, 45)
		Me._txtTagLabel_2.TabIndex = 100
		Me._txtTagLabel_2.Text = "Assign valid values"
		'
		'_cmdDots_2
		'
		Me._cmdDots_2.BackColor = System.Drawing.SystemColors.Control
		Me._cmdDots_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdDots_2.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me._cmdDots_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdDots_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdDots_2.Location = New System.Drawing.Point(202, 119)
		Me._cmdDots_2.Name = "_cmdDots_2"
		Me._cmdDots_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdDots_2.Size = New System.Drawing.Size(22, 19)
		Me._cmdDots_2.TabIndex = 99
		Me._cmdDots_2.Text = "..."
		Me._cmdDots_2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._cmdDots_2.UseVisualStyleBackColor = False
		'
		'_txtTagLabel_1
		'
		Me._txtTagLabel_1.AcceptsReturn = True
		Me._txtTagLabel_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtTagLabel_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtTagLabel_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtTagLabel_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtTagLabel_1.Location = New System.Drawing.Point(103, 72)
		Me._txtTagLabel_1.MaxLength = 0
		Me._txtTagLabel_1.Multiline = True
		Me._txtTagLabel_1.Name = "_txtTagLabel_1"
		Me._txtTagLabel_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTagLabel_1.Size = New System.Drawing.Size(95, 45)
		Me._txtTagLabel_1.TabIndex = 98
		Me._txtTagLabel_1.Text = "Assign valid values"
		'
		'_cmdDots_1
		'
		Me._cmdDots_1.BackColor = System.Drawing.SystemColors.Control
		Me._cmdDots_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdDots_1.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me._cmdDots_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
	End Sub

End Class
