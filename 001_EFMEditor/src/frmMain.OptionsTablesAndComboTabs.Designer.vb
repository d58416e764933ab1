Partial Class frmMain
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeOptionsTablesAndComboTabs()
		Me._cbIndex_1.BackColor = System.Drawing.SystemColors.Control
		Me._cbIndex_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cbIndex_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cbIndex_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cbIndex_1.Location = New System.Drawing.Point(109, 106)
		Me._cbIndex_1.Name = "_cbIndex_1"
		Me._cbIndex_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cbIndex_1.Size = New System.Drawing.Size(28, 17)
		Me._cbIndex_1.TabIndex = 71
		Me._cbIndex_1.Text = "B"
		Me._cbIndex_1.UseVisualStyleBackColor = False
		Me._cbIndex_2.BackColor = System.Drawing.SystemColors.Control
		Me._cbIndex_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cbIndex_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cbIndex_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cbIndex_2.Location = New System.Drawing.Point(141, 106)
		Me._cbIndex_2.Name = "_cbIndex_2"
		Me._cbIndex_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cbIndex_2.Size = New System.Drawing.Size(28, 17)
		Me._cbIndex_2.TabIndex = 70
		Me._cbIndex_2.Text = "C"
		Me._cbIndex_2.UseVisualStyleBackColor = False
		Me._cbIndex_3.BackColor = System.Drawing.SystemColors.Control
		Me._cbIndex_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cbIndex_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cbIndex_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cbIndex_3.Location = New System.Drawing.Point(173, 106)
		Me._cbIndex_3.Name = "_cbIndex_3"
		Me._cbIndex_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cbIndex_3.Size = New System.Drawing.Size(28, 17)
		Me._cbIndex_3.TabIndex = 69
		Me._cbIndex_3.Text = "D"
		Me._cbIndex_3.UseVisualStyleBackColor = False
		Me.cmdConfDescriptions.BackColor = System.Drawing.SystemColors.Control
		Me.cmdConfDescriptions.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdConfDescriptions.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdConfDescriptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdConfDescriptions.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdConfDescriptions.Location = New System.Drawing.Point(28, 104)
		Me.cmdConfDescriptions.Name = "cmdConfDescriptions"
		Me.cmdConfDescriptions.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdConfDescriptions.Size = New System.Drawing.Size(41, 20)
		Me.cmdConfDescriptions.TabIndex = 68
		Me.cmdConfDescriptions.Text = "Index"
		Me.cmdConfDescriptions.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.cmdConfDescriptions.UseVisualStyleBackColor = False
		Me._cbIndex_4.BackColor = System.Drawing.SystemColors.Control
		Me._cbIndex_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._cbIndex_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cbIndex_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cbIndex_4.Location = New System.Drawing.Point(205, 106)
		Me._cbIndex_4.Name = "_cbIndex_4"
		Me._cbIndex_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cbIndex_4.Size = New System.Drawing.Size(27, 17)
		Me._cbIndex_4.TabIndex = 67
		Me._cbIndex_4.Text = "E"
		Me._cbIndex_4.UseVisualStyleBackColor = False
		Me._lblWaterYearRange_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblWaterYearRange_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblWaterYearRange_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblWaterYearRange_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblWaterYearRange_2.Location = New System.Drawing.Point(165, 64)
		Me._lblWaterYearRange_2.Name = "_lblWaterYearRange_2"
		Me._lblWaterYearRange_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblWaterYearRange_2.Size = New System.Drawing.Size(59, 15)
		Me._lblWaterYearRange_2.TabIndex = 85
		Me._lblWaterYearRange_2.Text = "eco-health"
		Me._lblStar_1.BackColor = System.Drawing.Color.Transparent
		Me._lblStar_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblStar_1.Font = New System.Drawing.Font("Wingdings", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
		Me._lblStar_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblStar_1.Location = New System.Drawing.Point(132, 83)
		Me._lblStar_1.Name = "_lblStar_1"
		Me._lblStar_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblStar_1.Size = New System.Drawing.Size(20, 21)
		Me._lblStar_1.TabIndex = 84
		Me._lblStar_1.Text = "«"
		Me._lblStar_2.BackColor = System.Drawing.Color.Transparent
		Me._lblStar_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblStar_2.Font = New System.Drawing.Font("Wingdings", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
		Me._lblStar_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblStar_2.Location = New System.Drawing.Point(147, 83)
		Me._lblStar_2.Name = "_lblStar_2"
		Me._lblStar_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblStar_2.Size = New System.Drawing.Size(20, 21)
		Me._lblStar_2.TabIndex = 83
		Me._lblStar_2.Text = "«"
		Me._lblStar_3.BackColor = System.Drawing.Color.Transparent
		Me._lblStar_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblStar_3.Font = New System.Drawing.Font("Wingdings", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
		Me._lblStar_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblStar_3.Location = New System.Drawing.Point(163, 83)
		Me._lblStar_3.Name = "_lblStar_3"
		Me._lblStar_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblStar_3.Size = New System.Drawing.Size(20, 21)
		Me._lblStar_3.TabIndex = 82
		Me._lblStar_3.Text = "«"
		Me._lblStar_4.BackColor = System.Drawing.Color.Transparent
		Me._lblStar_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblStar_4.Font = New System.Drawing.Font("Wingdings", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
		Me._lblStar_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblStar_4.Location = New System.Drawing.Point(178, 83)
		Me._lblStar_4.Name = "_lblStar_4"
		Me._lblStar_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblStar_4.Size = New System.Drawing.Size(20, 21)
		Me._lblStar_4.TabIndex = 81
		Me._lblStar_4.Text = "«"
		Me._lblStar_5.BackColor = System.Drawing.Color.Transparent
		Me._lblStar_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblStar_5.Font = New System.Drawing.Font("Wingdings", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
		Me._lblStar_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblStar_5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._lblStar_5.Location = New System.Drawing.Point(195, 83)
		Me._lblStar_5.Name = "_lblStar_5"
		Me._lblStar_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblStar_5.Size = New System.Drawing.Size(20, 21)
		Me._lblStar_5.TabIndex = 80
		Me._lblStar_5.Text = "«"
		Me._SSTab1_TabPage2.Controls.Add(Me.brwReports)
		Me._SSTab1_TabPage2.Location = New System.Drawing.Point(4, 4)
		Me._SSTab1_TabPage2.Name = "_SSTab1_TabPage2"
		Me._SSTab1_TabPage2.Size = New System.Drawing.Size(721, 590)
		Me._SSTab1_TabPage2.TabIndex = 2
		Me._SSTab1_TabPage2.Text = "Tables"
		Me.brwReports.Location = New System.Drawing.Point(10, 25)
		Me.brwReports.Name = "brwReports"
		Me.brwReports.Size = New System.Drawing.Size(656, 554)
		Me.brwReports.TabIndex = 38
		Me._SSTab1_TabPage3.Controls.Add(Me.fraBoundingBox24)
		Me._SSTab1_TabPage3.Location = New System.Drawing.Point(4, 4)
		Me._SSTab1_TabPage3.Name = "_SSTab1_TabPage3"
		Me._SSTab1_TabPage3.Size = New System.Drawing.Size(721, 590)
		Me._SSTab1_TabPage3.TabIndex = 3
		Me._SSTab1_TabPage3.Text = "Combo Relationships"
		Me.fraBoundingBox24.BackColor = System.Drawing.SystemColors.Control
		Me.fraBoundingBox24.Controls.Add(Me.fraCombo)
		Me.fraBoundingBox24.Cursor = System.Windows.Forms.Cursors.Default
		Me.fraBoundingBox24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraBoundingBox24.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraBoundingBox24.Location = New System.Drawing.Point(0, 2)
		Me.fraBoundingBox24.Name = "fraBoundingBox24"
		Me.fraBoundingBox24.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraBoundingBox24.Size = New System.Drawing.Size(673, 580)
		Me.fraBoundingBox24.TabIndex = 129
		Me.fraBoundingBox24.Text = "Frame2"
		Me.fraCombo.BackColor = System.Drawing.SystemColors.Control
		Me.fraCombo.Controls.Add(Me._cboAction_10)
		Me.fraCombo.Controls.Add(Me._cboConnectedLayer_10)
		Me.fraCombo.Controls.Add(Me._cboAction_11)
		Me.fraCombo.Controls.Add(Me._cboConnectedLayer_11)
		Me.fraCombo.Controls.Add(Me._cboAction_12)
		Me.fraCombo.Controls.Add(Me._cboConnectedLayer_12)
		Me.fraCombo.Controls.Add(Me._cboAction_13)
		Me.fraCombo.Controls.Add(Me._cboConnectedLayer_13)
		Me.fraCombo.Controls.Add(Me._cboAction_14)
		Me.fraCombo.Controls.Add(Me._cboConnectedLayer_14)
		Me.fraCombo.Controls.Add(Me._cboAction_5)
		Me.fraCombo.Controls.Add(Me._cboConnectedLayer_5)
		Me.fraCombo.Controls.Add(Me._cboAction_6)
		Me.fraCombo.Controls.Add(Me._cboConnectedLayer_6)
		Me.fraCombo.Controls.Add(Me._cboAction_7)
		Me.fraCombo.Controls.Add(Me._cboConnectedLayer_7)
		Me.fraCombo.Controls.Add(Me._cboAction_8)
		Me.fraCombo.Controls.Add(Me._cboConnectedLayer_8)
		Me.fraCombo.Controls.Add(Me._cboAction_9)
		Me.fraCombo.Controls.Add(Me._cboConnectedLayer_9)
		Me.fraCombo.Controls.Add(Me._cboConnectedLayer_4)
		Me.fraCombo.Controls.Add(Me._cboAction_4)
		Me.fraCombo.Controls.Add(Me._cboConnectedLayer_3)
		Me.fraCombo.Controls.Add(Me._cboAction_3)
		Me.fraCombo.Controls.Add(Me._cboConnectedLayer_2)
		Me.fraCombo.Controls.Add(Me._cboAction_2)
		Me.fraCombo.Controls.Add(Me._cboConnectedLayer_1)
		Me.fraCombo.Controls.Add(Me._cboAction_1)
		Me.fraCombo.Controls.Add(Me._cboConnectedLayer_0)
		Me.fraCombo.Controls.Add(Me._cboAction_0)
		Me.fraCombo.Controls.Add(Me._cboPrimaryLayer_0)
		Me.fraCombo.Controls.Add(Me.cboCombo)
		Me.fraCombo.Controls.Add(Me.lblConnectedLayer)
		Me.fraCombo.Controls.Add(Me.lblAction)
		Me.fraCombo.Controls.Add(Me.lblPrimaryLayer)
		Me.fraCombo.Controls.Add(Me.lblCombo)
		Me.fraCombo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraCombo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraCombo.Location = New System.Drawing.Point(6, 6)
		Me.fraCombo.Name = "fraCombo"
		Me.fraCombo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraCombo.Size = New System.Drawing.Size(668, 562)
		Me.fraCombo.TabIndex = 130
		Me.fraCombo.TabStop = False
		Me.fraCombo.Text = "Combo Relationships"
		Me._cboAction_10.BackColor = System.Drawing.SystemColors.Window
		Me._cboAction_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboAction_10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboAction_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboAction_10.ForeColor = System.Drawing.SystemColors.WindowText
		Me.listBoxComboBoxHelper1.SetItemData(Me._cboAction_10, New Integer(){})
		Me._cboAction_10.Location = New System.Drawing.Point(366, 346)
		Me._cboAction_10.Name = "_cboAction_10"
		Me._cboAction_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboAction_10.Size = New System.Drawing.Size(70, 21)
		Me._cboAction_10.TabIndex = 162
		Me._cboConnectedLayer_10.BackColor = System.Drawing.SystemColors.Window
		Me._cboConnectedLayer_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboConnectedLayer_10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboConnectedLayer_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboConnectedLayer_10.ForeColor = System.Drawing.SystemColors.WindowText
		Me.listBoxComboBoxHelper1.SetItemData(Me._cboConnectedLayer_10, New Integer(){})
		Me._cboConnectedLayer_10.Location = New System.Drawing.Point(445, 346)
		Me._cboConnectedLayer_10.Name = "_cboConnectedLayer_10"
		Me._cboConnectedLayer_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboConnectedLayer_10.Size = New System.Drawing.Size(209, 21)
		Me._cboConnectedLayer_10.TabIndex = 161
		Me._cboAction_11.BackColor = System.Drawing.SystemColors.Window
		Me._cboAction_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboAction_11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboAction_11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboAction_11.ForeColor = System.Drawing.SystemColors.WindowText
		Me.listBoxComboBoxHelper1.SetItemData(Me._cboAction_11, New Integer(){})
		Me._cboAction_11.Location = New System.Drawing.Point(366, 371)
		Me._cboAction_11.Name = "_cboAction_11"
		Me._cboAction_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboAction_11.Size = New System.Drawing.Size(70, 21)
		Me._cboAction_11.TabIndex = 160
		Me._cboConnectedLayer_11.BackColor = System.Drawing.SystemColors.Window
		Me._cboConnectedLayer_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboConnectedLayer_11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboConnectedLayer_11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboConnectedLayer_11.ForeColor = System.Drawing.SystemColors.WindowText
		Me.listBoxComboBoxHelper1.SetItemData(Me._cboConnectedLayer_11, New Integer(){})
		Me._cboConnectedLayer_11.Location = New System.Drawing.Point(445, 370)
		Me._cboConnectedLayer_11.Name = "_cboConnectedLayer_11"
		Me._cboConnectedLayer_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboConnectedLayer_11.Size = New System.Drawing.Size(209, 21)
		Me._cboConnectedLayer_11.TabIndex = 159
		Me._cboAction_12.BackColor = System.Drawing.SystemColors.Window
		Me._cboAction_12.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboAction_12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboAction_12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboAction_12.ForeColor = System.Drawing.SystemColors.WindowText
		Me.listBoxComboBoxHelper1.SetItemData(Me._cboAction_12, New Integer(){})
		Me._cboAction_12.Location = New System.Drawing.Point(366, 395)
		Me._cboAction_12.Name = "_cboAction_12"
		Me._cboAction_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboAction_12.Size = New System.Drawing.Size(70, 21)
		Me._cboAction_12.TabIndex = 158
		Me._cboConnectedLayer_12.BackColor = System.Drawing.SystemColors.Window
		Me._cboConnectedLayer_12.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboConnectedLayer_12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboConnectedLayer_12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboConnectedLayer_12.ForeColor = System.Drawing.SystemColors.WindowText
		Me.listBoxComboBoxHelper1.SetItemData(Me._cboConnectedLayer_12, New Integer(){})
		Me._cboConnectedLayer_12.Location = New System.Drawing.Point(445, 395)
		Me._cboConnectedLayer_12.Name = "_cboConnectedLayer_12"
		Me._cboConnectedLayer_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboConnectedLayer_12.Size = New System.Drawing.Size(209, 21)
		Me._cboConnectedLayer_12.TabIndex = 157
		Me._cboAction_13.BackColor = System.Drawing.SystemColors.Window
		Me._cboAction_13.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboAction_13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboAction_13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboAction_13.ForeColor = System.Drawing.SystemColors.WindowText
		Me.listBoxComboBoxHelper1.SetItemData(Me._cboAction_13, New Integer(){})
		Me._cboAction_13.Location = New System.Drawing.Point(366, 420)
		Me._cboAction_13.Name = "_cboAction_13"
		Me._cboAction_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboAction_13.Size = New System.Drawing.Size(70, 21)
		Me._cboAction_13.TabIndex = 156
		Me._cboConnectedLayer_13.BackColor = System.Drawing.SystemColors.Window
		Me._cboConnectedLayer_13.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboConnectedLayer_13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboConnectedLayer_13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboConnectedLayer_13.ForeColor = System.Drawing.SystemColors.WindowText
		Me.listBoxComboBoxHelper1.SetItemData(Me._cboConnectedLayer_13, New Integer(){})
		Me._cboConnectedLayer_13.Location = New System.Drawing.Point(445, 420)
		Me._cboConnectedLayer_13.Name = "_cboConnectedLayer_13"
		Me._cboConnectedLayer_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboConnectedLayer_13.Size = New System.Drawing.Size(209, 21)
		Me._cboConnectedLayer_13.TabIndex = 155
		Me._cboAction_14.BackColor = System.Drawing.SystemColors.Window
		Me._cboAction_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboAction_14.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboAction_14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboAction_14.ForeColor = System.Drawing.SystemColors.WindowText
		Me.listBoxComboBoxHelper1.SetItemData(Me._cboAction_14, New Integer(){})
		Me._cboAction_14.Location = New System.Drawing.Point(366, 445)
		Me._cboAction_14.Name = "_cboAction_14"
		Me._cboAction_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboAction_14.Size = New System.Drawing.Size(70, 21)
		Me._cboAction_14.TabIndex = 154
		Me._cboConnectedLayer_14.BackColor = System.Drawing.SystemColors.Window
		Me._cboConnectedLayer_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboConnectedLayer_14.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboConnectedLayer_14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboConnectedLayer_14.ForeColor = System.Drawing.SystemColors.WindowText
		Me.listBoxComboBoxHelper1.SetItemData(Me._cboConnectedLayer_14, New Integer(){})
		Me._cboConnectedLayer_14.Location = New System.Drawing.Point(445, 445)
		Me._cboConnectedLayer_14.Name = "_cboConnectedLayer_14"
		Me._cboConnectedLayer_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboConnectedLayer_14.Size = New System.Drawing.Size(209, 21)
		Me._cboConnectedLayer_14.TabIndex = 153
		Me._cboAction_5.BackColor = System.Drawing.SystemColors.Window
		Me._cboAction_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboAction_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboAction_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboAction_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.listBoxComboBoxHelper1.SetItemData(Me._cboAction_5, New Integer(){})
		Me._cboAction_5.Location = New System.Drawing.Point(366, 224)
		Me._cboAction_5.Name = "_cboAction_5"
		Me._cboAction_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboAction_5.Size = New System.Drawing.Size(70, 21)
		Me._cboAction_5.TabIndex = 152
		Me._cboConnectedLayer_5.BackColor = System.Drawing.SystemColors.Window
		Me._cboConnectedLayer_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboConnectedLayer_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboConnectedLayer_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboConnectedLayer_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.listBoxComboBoxHelper1.SetItemData(Me._cboConnectedLayer_5, New Integer(){})
		Me._cboConnectedLayer_5.Location = New System.Drawing.Point(445, 224)
		Me._cboConnectedLayer_5.Name = "_cboConnectedLayer_5"
		Me._cboConnectedLayer_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboConnectedLayer_5.Size = New System.Drawing.Size(209, 21)
		Me._cboConnectedLayer_5.TabIndex = 151
		Me._cboAction_6.BackColor = System.Drawing.SystemColors.Window
		Me._cboAction_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboAction_6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboAction_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboAction_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.listBoxComboBoxHelper1.SetItemData(Me._cboAction_6, New Integer(){})
		Me._cboAction_6.Location = New System.Drawing.Point(366, 248)
		Me._cboAction_6.Name = "_cboAction_6"
		Me._cboAction_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboAction_6.Size = New System.Drawing.Size(70, 21)
		Me._cboAction_6.TabIndex = 150
		Me._cboConnectedLayer_6.BackColor = System.Drawing.SystemColors.Window
		Me._cboConnectedLayer_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboConnectedLayer_6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboConnectedLayer_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboConnectedLayer_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.listBoxComboBoxHelper1.SetItemData(Me._cboConnectedLayer_6, New Integer(){})
		Me._cboConnectedLayer_6.Location = New System.Drawing.Point(445, 248)
		Me._cboConnectedLayer_6.Name = "_cboConnectedLayer_6"
		Me._cboConnectedLayer_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboConnectedLayer_6.Size = New System.Drawing.Size(209, 21)
		Me._cboConnectedLayer_6.TabIndex = 149
		Me._cboAction_7.BackColor = System.Drawing.SystemColors.Window
		Me._cboAction_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboAction_7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboAction_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboAction_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.listBoxComboBoxHelper1.SetItemData(Me._cboAction_7, New Integer(){})
		Me._cboAction_7.Location = New System.Drawing.Point(366, 273)
		Me._cboAction_7.Name = "_cboAction_7"
		Me._cboAction_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboAction_7.Size = New System.Drawing.Size(70, 21)
		Me._cboAction_7.TabIndex = 148
		Me._cboConnectedLayer_7.BackColor = System.Drawing.SystemColors.Window
		Me._cboConnectedLayer_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboConnectedLayer_7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboConnectedLayer_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboConnectedLayer_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.listBoxComboBoxHelper1.SetItemData(Me._cboConnectedLayer_7, New Integer(){})
		Me._cboConnectedLayer_7.Location = New System.Drawing.Point(445, 273)
		Me._cboConnectedLayer_7.Name = "_cboConnectedLayer_7"
		Me._cboConnectedLayer_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboConnectedLayer_7.Size = New System.Drawing.Size(209, 21)
		Me._cboConnectedLayer_7.TabIndex = 147
		Me._cboAction_8.BackColor = System.Drawing.SystemColors.Window
		Me._cboAction_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboAction_8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboAction_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboAction_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me.listBoxComboBoxHelper1.SetItemData(Me._cboAction_8, New Integer(){})
		Me._cboAction_8.Location = New System.Drawing.Point(366, 297)
		Me._cboAction_8.Name = "_cboAction_8"
		Me._cboAction_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboAction_8.Size = New System.Drawing.Size(70, 21)
		Me._cboAction_8.TabIndex = 146
		Me._cboConnectedLayer_8.BackColor = System.Drawing.SystemColors.Window
		Me._cboConnectedLayer_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboConnectedLayer_8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboConnectedLayer_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboConnectedLayer_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me.listBoxComboBoxHelper1.SetItemData(Me._cboConnectedLayer_8, New Integer(){})
		Me._cboConnectedLayer_8.Location = New System.Drawing.Point(445, 297)
		Me._cboConnectedLayer_8.Name = "_cboConnectedLayer_8"
		Me._cboConnectedLayer_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboConnectedLayer_8.Size = New System.Drawing.Size(209, 21)
		Me._cboConnectedLayer_8.TabIndex = 145
		Me._cboAction_9.BackColor = System.Drawing.SystemColors.Window
		Me._cboAction_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboAction_9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboAction_9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboAction_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me.listBoxComboBoxHelper1.SetItemData(Me._cboAction_9, New Integer(){})
		Me._cboAction_9.Location = New System.Drawing.Point(366, 322)
		Me._cboAction_9.Name = "_cboAction_9"
		Me._cboAction_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboAction_9.Size = New System.Drawing.Size(70, 21)
		Me._cboAction_9.TabIndex = 144
		Me._cboConnectedLayer_9.BackColor = System.Drawing.SystemColors.Window
		Me._cboConnectedLayer_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboConnectedLayer_9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboConnectedLayer_9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboConnectedLayer_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me.listBoxComboBoxHelper1.SetItemData(Me._cboConnectedLayer_9, New Integer(){})
		Me._cboConnectedLayer_9.Location = New System.Drawing.Point(445, 322)
		Me._cboConnectedLayer_9.Name = "_cboConnectedLayer_9"
		Me._cboConnectedLayer_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboConnectedLayer_9.Size = New System.Drawing.Size(209, 21)
		Me._cboConnectedLayer_9.TabIndex = 143
		Me._cboConnectedLayer_4.BackColor = System.Drawing.SystemColors.Window
		Me._cboConnectedLayer_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboConnectedLayer_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboConnectedLayer_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboConnectedLayer_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.listBoxComboBoxHelper1.SetItemData(Me._cboConnectedLayer_4, New Integer(){})
		Me._cboConnectedLayer_4.Location = New System.Drawing.Point(445, 199)
		Me._cboConnectedLayer_4.Name = "_cboConnectedLayer_4"
		Me._cboConnectedLayer_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboConnectedLayer_4.Size = New System.Drawing.Size(209, 21)
		Me._cboConnectedLayer_4.TabIndex = 142
		Me._cboAction_4.BackColor = System.Drawing.SystemColors.Window
		Me._cboAction_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboAction_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboAction_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboAction_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.listBoxComboBoxHelper1.SetItemData(Me._cboAction_4, New Integer(){})
		Me._cboAction_4.Location = New System.Drawing.Point(366, 199)
		Me._cboAction_4.Name = "_cboAction_4"
		Me._cboAction_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboAction_4.Size = New System.Drawing.Size(70, 21)
		Me._cboAction_4.TabIndex = 141
		Me._cboConnectedLayer_3.BackColor = System.Drawing.SystemColors.Window
		Me._cboConnectedLayer_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboConnectedLayer_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboConnectedLayer_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboConnectedLayer_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.listBoxComboBoxHelper1.SetItemData(Me._cboConnectedLayer_3, New Integer(){})
		Me._cboConnectedLayer_3.Location = New System.Drawing.Point(445, 175)
		Me._cboConnectedLayer_3.Name = "_cboConnectedLayer_3"
		Me._cboConnectedLayer_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboConnectedLayer_3.Size = New System.Drawing.Size(209, 21)
		Me._cboConnectedLayer_3.TabIndex = 140
		Me._cboAction_3.BackColor = System.Drawing.SystemColors.Window
		Me._cboAction_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboAction_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboAction_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboAction_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.listBoxComboBoxHelper1.SetItemData(Me._cboAction_3, New Integer(){})
		Me._cboAction_3.Location = New System.Drawing.Point(366, 175)
		Me._cboAction_3.Name = "_cboAction_3"
		Me._cboAction_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboAction_3.Size = New System.Drawing.Size(70, 21)
		Me._cboAction_3.TabIndex = 139
		Me._cboConnectedLayer_2.BackColor = System.Drawing.SystemColors.Window
		Me._cboConnectedLayer_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboConnectedLayer_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboConnectedLayer_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboConnectedLayer_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.listBoxComboBoxHelper1.SetItemData(Me._cboConnectedLayer_2, New Integer(){})
		Me._cboConnectedLayer_2.Location = New System.Drawing.Point(445, 150)
		Me._cboConnectedLayer_2.Name = "_cboConnectedLayer_2"
		Me._cboConnectedLayer_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboConnectedLayer_2.Size = New System.Drawing.Size(209, 21)
		Me._cboConnectedLayer_2.TabIndex = 138
		Me._cboAction_2.BackColor = System.Drawing.SystemColors.Window
		Me._cboAction_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboAction_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboAction_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboAction_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.listBoxComboBoxHelper1.SetItemData(Me._cboAction_2, New Integer(){})
		Me._cboAction_2.Location = New System.Drawing.Point(366, 150)
		Me._cboAction_2.Name = "_cboAction_2"
		Me._cboAction_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboAction_2.Size = New System.Drawing.Size(70, 21)
		Me._cboAction_2.TabIndex = 137
		Me._cboConnectedLayer_1.BackColor = System.Drawing.SystemColors.Window
		Me._cboConnectedLayer_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboConnectedLayer_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboConnectedLayer_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboConnectedLayer_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.listBoxComboBoxHelper1.SetItemData(Me._cboConnectedLayer_1, New Integer(){})
		Me._cboConnectedLayer_1.Location = New System.Drawing.Point(445, 126)
		Me._cboConnectedLayer_1.Name = "_cboConnectedLayer_1"
		Me._cboConnectedLayer_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboConnectedLayer_1.Size = New System.Drawing.Size(209, 21)
		Me._cboConnectedLayer_1.TabIndex = 136
		Me._cboAction_1.BackColor = System.Drawing.SystemColors.Window
		Me._cboAction_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboAction_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboAction_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboAction_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.listBoxComboBoxHelper1.SetItemData(Me._cboAction_1, New Integer(){})
		Me._cboAction_1.Location = New System.Drawing.Point(366, 126)
		Me._cboAction_1.Name = "_cboAction_1"
		Me._cboAction_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboAction_1.Size = New System.Drawing.Size(70, 21)
		Me._cboAction_1.TabIndex = 135
	End Sub
#End Region 
End Class
