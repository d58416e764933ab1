Partial Class frmMain
	Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeStatisticalQueriesFrame()
        Me._cmdDots_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdDots_1.Location = New System.Drawing.Point(202, 73)
        Me._cmdDots_1.Name = "_cmdDots_1"
        Me._cmdDots_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdDots_1.Size = New System.Drawing.Size(22, 19)
        Me._cmdDots_1.TabIndex = 97
        Me._cmdDots_1.Text = "..."
        Me._cmdDots_1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._cmdDots_1.UseVisualStyleBackColor = False
        Me._txtTagLabel_0.AcceptsReturn = True
        Me._txtTagLabel_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtTagLabel_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtTagLabel_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTagLabel_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtTagLabel_0.Location = New System.Drawing.Point(103, 25)
        Me._txtTagLabel_0.MaxLength = 0
        Me._txtTagLabel_0.Multiline = True
        Me._txtTagLabel_0.Name = "_txtTagLabel_0"
        Me._txtTagLabel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTagLabel_0.Size = New System.Drawing.Size(95, 45)
        Me._txtTagLabel_0.TabIndex = 96
        Me._txtTagLabel_0.Text = "Assign valid values"
        Me._cmdDots_0.BackColor = System.Drawing.SystemColors.Control
        Me._cmdDots_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdDots_0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me._cmdDots_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdDots_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdDots_0.Location = New System.Drawing.Point(202, 26)
        Me._cmdDots_0.Name = "_cmdDots_0"
        Me._cmdDots_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdDots_0.Size = New System.Drawing.Size(22, 19)
        Me._cmdDots_0.TabIndex = 95
        Me._cmdDots_0.Text = "..."
        Me._cmdDots_0.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._cmdDots_0.UseVisualStyleBackColor = False
        Me._fraQueries_0.BackColor = System.Drawing.SystemColors.Control
        Me._fraQueries_0.Controls.Add(Me._optRateParam_1)
        Me._fraQueries_0.Controls.Add(Me.fraTSspecOptionLasso)
        Me._fraQueries_0.Controls.Add(Me.Frame3)
        Me._fraQueries_0.Controls.Add(Me.Frame2)
        Me._fraQueries_0.Controls.Add(Me.txtTsWyIndividual)
        Me._fraQueries_0.Controls.Add(Me._cbTimeSeriesSpec_3)
        Me._fraQueries_0.Controls.Add(Me._cbTimeSeriesSpec_2)
        Me._fraQueries_0.Controls.Add(Me._txtTsWyRange_0)
        Me._fraQueries_0.Controls.Add(Me._cbTimeSeriesSpec_1)
        Me._fraQueries_0.Controls.Add(Me.cmbExceedancePct)
        Me._fraQueries_0.Controls.Add(Me._optRateParam_0)
        Me._fraQueries_0.Controls.Add(Me.cmbPriorCrit)
        Me._fraQueries_0.Controls.Add(Me._txtTsWyRange_1)
        Me._fraQueries_0.Controls.Add(Me.cbSeasonWanted)
        Me._fraQueries_0.Controls.Add(Me.txtDuration)
        Me._fraQueries_0.Controls.Add(Me.cmbRateOfChangeDays)
        Me._fraQueries_0.Controls.Add(Me._cbStatisticalQueryWanted_1)
        Me._fraQueries_0.Controls.Add(Me._cbStatisticalQueryWanted_2)
        Me._fraQueries_0.Controls.Add(Me.txtRateOfChangeValue)
        Me._fraQueries_0.Controls.Add(Me._txtSeasonLimit_1)
        Me._fraQueries_0.Controls.Add(Me._txtSeasonLimit_2)
        Me._fraQueries_0.Controls.Add(Me._cbTimeSeriesSpec_0)
        Me._fraQueries_0.Controls.Add(Me.lblTimeSeriesSpecs)
        Me._fraQueries_0.Controls.Add(Me._Line3_0)
        Me._fraQueries_0.Controls.Add(Me._Line2_0)
        Me._fraQueries_0.Controls.Add(Me.lblIndividualWaterYear)
        Me._fraQueries_0.Controls.Add(Me._Label21_1)
        Me._fraQueries_0.Controls.Add(Me.lblExYear)
        Me._fraQueries_0.Controls.Add(Me._lblWaterYearRange_0)
        Me._fraQueries_0.Controls.Add(Me.Label8)
        Me._fraQueries_0.Controls.Add(Me.lblratedays)
        Me._fraQueries_0.Controls.Add(Me._lblfrmto_0)
        Me._fraQueries_0.Controls.Add(Me._lblfrmto_1)
        Me._fraQueries_0.Controls.Add(Me.lblRateParm)
        Me._fraQueries_0.Controls.Add(Me._lblSeasonLimit_0)
        Me._fraQueries_0.Controls.Add(Me._lblSeasonLimit_1)
        Me._fraQueries_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraQueries_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fraQueries_0.Location = New System.Drawing.Point(9, 0)
        Me._fraQueries_0.Name = "_fraQueries_0"
        Me._fraQueries_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraQueries_0.Size = New System.Drawing.Size(220, 424)
        Me._fraQueries_0.TabIndex = 40
        Me._fraQueries_0.TabStop = False
        Me._fraQueries_0.Text = "Statistical queries "
        Me._optRateParam_1.BackColor = System.Drawing.SystemColors.Control
        Me._optRateParam_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optRateParam_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optRateParam_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optRateParam_1.Location = New System.Drawing.Point(164, 197)
        Me._optRateParam_1.Name = "_optRateParam_1"
        Me._optRateParam_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optRateParam_1.Size = New System.Drawing.Size(50, 18)
        Me._optRateParam_1.TabIndex = 19
        Me._optRateParam_1.TabStop = True
        Me._optRateParam_1.Tag = "1"
        Me._optRateParam_1.Text = "Flow"
        Me._optRateParam_1.UseVisualStyleBackColor = False
        Me.fraTSspecOptionLasso.BackColor = System.Drawing.SystemColors.Control
        Me.fraTSspecOptionLasso.Controls.Add(Me._optTSanalysisType_1)
        Me.fraTSspecOptionLasso.Controls.Add(Me._optTSanalysisType_0)
        Me.fraTSspecOptionLasso.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraTSspecOptionLasso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraTSspecOptionLasso.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTSspecOptionLasso.Location = New System.Drawing.Point(25, 301)
        Me.fraTSspecOptionLasso.Name = "fraTSspecOptionLasso"
        Me.fraTSspecOptionLasso.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraTSspecOptionLasso.Size = New System.Drawing.Size(188, 19)
        Me.fraTSspecOptionLasso.TabIndex = 86
        Me._optTSanalysisType_1.BackColor = System.Drawing.SystemColors.Control
        Me._optTSanalysisType_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optTSanalysisType_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optTSanalysisType_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optTSanalysisType_1.Location = New System.Drawing.Point(98, 1)
        Me._optTSanalysisType_1.Name = "_optTSanalysisType_1"
        Me._optTSanalysisType_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optTSanalysisType_1.Size = New System.Drawing.Size(93, 16)
        Me._optTSanalysisType_1.TabIndex = 28
        Me._optTSanalysisType_1.TabStop = True
        Me._optTSanalysisType_1.Text = "Flow duration"
        Me._optTSanalysisType_1.UseVisualStyleBackColor = False
        Me._optTSanalysisType_0.BackColor = System.Drawing.SystemColors.Control
        Me._optTSanalysisType_0.Checked = True
        Me._optTSanalysisType_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optTSanalysisType_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optTSanalysisType_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optTSanalysisType_0.Location = New System.Drawing.Point(1, 1)
        Me._optTSanalysisType_0.Name = "_optTSanalysisType_0"
        Me._optTSanalysisType_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optTSanalysisType_0.Size = New System.Drawing.Size(98, 16)
        Me._optTSanalysisType_0.TabIndex = 27
        Me._optTSanalysisType_0.TabStop = True
        Me._optTSanalysisType_0.Text = "Flow frequency"
        Me._optTSanalysisType_0.UseVisualStyleBackColor = False
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me._optRateCalcType_0)
        Me.Frame3.Controls.Add(Me._optRateCalcType_1)
        Me.Frame3.Controls.Add(Me._optRateCalcType_2)
        Me.Frame3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(24, 238)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(184, 21)
        Me.Frame3.TabIndex = 65
        Me.Frame3.Text = "Frame3"
        Me._optRateCalcType_0.BackColor = System.Drawing.SystemColors.Control
        Me._optRateCalcType_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optRateCalcType_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optRateCalcType_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optRateCalcType_0.Location = New System.Drawing.Point(1, 0)
        Me._optRateCalcType_0.Name = "_optRateCalcType_0"
        Me._optRateCalcType_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optRateCalcType_0.Size = New System.Drawing.Size(55, 18)
        Me._optRateCalcType_0.TabIndex = 22
        Me._optRateCalcType_0.TabStop = True
        Me._optRateCalcType_0.Tag = "1"
        Me._optRateCalcType_0.Text = "Rising"
        Me._optRateCalcType_0.UseVisualStyleBackColor = False
        Me._optRateCalcType_1.BackColor = System.Drawing.SystemColors.Control
        Me._optRateCalcType_1.Checked = True
        Me._optRateCalcType_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optRateCalcType_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optRateCalcType_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optRateCalcType_1.Location = New System.Drawing.Point(57, 0)
        Me._optRateCalcType_1.Name = "_optRateCalcType_1"
        Me._optRateCalcType_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optRateCalcType_1.Size = New System.Drawing.Size(55, 18)
        Me._optRateCalcType_1.TabIndex = 23
        Me._optRateCalcType_1.TabStop = True
        Me._optRateCalcType_1.Tag = "-1"
        Me._optRateCalcType_1.Text = "Falling"
        Me._optRateCalcType_1.UseVisualStyleBackColor = False
        Me._optRateCalcType_2.BackColor = System.Drawing.SystemColors.Control
        Me._optRateCalcType_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optRateCalcType_2.Enabled = False
        Me._optRateCalcType_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optRateCalcType_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optRateCalcType_2.Location = New System.Drawing.Point(115, 0)
        Me._optRateCalcType_2.Name = "_optRateCalcType_2"
        Me._optRateCalcType_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optRateCalcType_2.Size = New System.Drawing.Size(74, 18)
        Me._optRateCalcType_2.TabIndex = 24
        Me._optRateCalcType_2.TabStop = True
        Me._optRateCalcType_2.Tag = "0"
        Me._optRateCalcType_2.Text = "Absolute"
        Me._optRateCalcType_2.UseVisualStyleBackColor = False
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me._txtDurationUserDef_1)
        Me.Frame2.Controls.Add(Me._txtDurationUserDef_0)
        Me.Frame2.Controls.Add(Me.cmbDurationValues)
        Me.Frame2.Controls.Add(Me.cmbDuration)
        Me.Frame2.Controls.Add(Me._lblDuration_1)
        Me.Frame2.Controls.Add(Me._lblDuration_0)
        Me.Frame2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(19, 110)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(190, 79)
        Me.Frame2.TabIndex = 64
        Me._txtDurationUserDef_1.AcceptsReturn = True
        Me._txtDurationUserDef_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtDurationUserDef_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtDurationUserDef_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtDurationUserDef_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtDurationUserDef_1.Location = New System.Drawing.Point(123, 55)
        Me._txtDurationUserDef_1.MaxLength = 0
        Me._txtDurationUserDef_1.Name = "_txtDurationUserDef_1"
        Me._txtDurationUserDef_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtDurationUserDef_1.Size = New System.Drawing.Size(50, 20)
        Me._txtDurationUserDef_1.TabIndex = 16
        Me._txtDurationUserDef_1.Text = "12.3456"
        Me._txtDurationUserDef_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._txtDurationUserDef_0.AcceptsReturn = True
        Me._txtDurationUserDef_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtDurationUserDef_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtDurationUserDef_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtDurationUserDef_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtDurationUserDef_0.Location = New System.Drawing.Point(123, 18)
        Me._txtDurationUserDef_0.MaxLength = 0
        Me._txtDurationUserDef_0.Name = "_txtDurationUserDef_0"
        Me._txtDurationUserDef_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtDurationUserDef_0.Size = New System.Drawing.Size(50, 20)
        Me._txtDurationUserDef_0.TabIndex = 14
        Me._txtDurationUserDef_0.Text = "12.3456"
        Me._txtDurationUserDef_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.cmbDurationValues.BackColor = System.Drawing.SystemColors.Window
        Me.cmbDurationValues.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbDurationValues.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDurationValues.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDurationValues.ForeColor = System.Drawing.SystemColors.WindowText
        Me.listBoxComboBoxHelper1.SetItemData(Me.cmbDurationValues, New Integer() {- 1, 0, 1, 2, 3, 4})
        Me.cmbDurationValues.Items.AddRange(New Object() {"", "Minimum", "Median", "Maximum", "User Defined %", "Mean"})
        Me.cmbDurationValues.Location = New System.Drawing.Point(6, 55)
        Me.cmbDurationValues.Name = "cmbDurationValues"
        Me.cmbDurationValues.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbDurationValues.Size = New System.Drawing.Size(110, 21)
        Me.cmbDurationValues.TabIndex = 15
        Me.cmbDuration.BackColor = System.Drawing.SystemColors.Window
        Me.cmbDuration.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbDuration.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDuration.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDuration.ForeColor = System.Drawing.SystemColors.WindowText
        Me.listBoxComboBoxHelper1.SetItemData(Me.cmbDuration, New Integer() {- 1, 0, 1, 2, 3, 4})
        Me.cmbDuration.Items.AddRange(New Object() {"", "Minimums", "Medians", "Maximums", "User Defined %s", "Means"})
        Me.cmbDuration.Location = New System.Drawing.Point(6, 18)
        Me.cmbDuration.Name = "cmbDuration"
        Me.cmbDuration.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbDuration.Size = New System.Drawing.Size(110, 21)
        Me.cmbDuration.TabIndex = 13
        Me._lblDuration_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblDuration_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblDuration_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblDuration_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblDuration_1.Location = New System.Drawing.Point(3, 42)
        Me._lblDuration_1.Name = "_lblDuration_1"
        Me._lblDuration_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblDuration_1.Size = New System.Drawing.Size(177, 13)
        Me._lblDuration_1.TabIndex = 173
        Me._lblDuration_1.Text = "From computed values, select the:"
        Me._lblDuration_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblDuration_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblDuration_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblDuration_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblDuration_0.Location = New System.Drawing.Point(3, 5)
        Me._lblDuration_0.Margin = New System.Windows.Forms.Padding(0)
        Me._lblDuration_0.Name = "_lblDuration_0"
        Me._lblDuration_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblDuration_0.Size = New System.Drawing.Size(160, 14)
        Me._lblDuration_0.TabIndex = 172
        Me._lblDuration_0.Text = "For each duration, compute:"
        Me._lblDuration_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtTsWyIndividual.AcceptsReturn = True
        Me.txtTsWyIndividual.BackColor = System.Drawing.SystemColors.Window
        Me.txtTsWyIndividual.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTsWyIndividual.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTsWyIndividual.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTsWyIndividual.Location = New System.Drawing.Point(26, 350)
        Me.txtTsWyIndividual.MaxLength = 0
        Me.txtTsWyIndividual.Name = "txtTsWyIndividual"
        Me.txtTsWyIndividual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTsWyIndividual.Size = New System.Drawing.Size(34, 20)
        Me.txtTsWyIndividual.TabIndex = 33
        Me.txtTsWyIndividual.Text = "1977"
        Me._cbTimeSeriesSpec_3.BackColor = System.Drawing.SystemColors.Control
        Me._cbTimeSeriesSpec_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._cbTimeSeriesSpec_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cbTimeSeriesSpec_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cbTimeSeriesSpec_3.Location = New System.Drawing.Point(10, 374)
        Me._cbTimeSeriesSpec_3.Name = "_cbTimeSeriesSpec_3"
        Me._cbTimeSeriesSpec_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cbTimeSeriesSpec_3.Size = New System.Drawing.Size(206, 16)
        Me._cbTimeSeriesSpec_3.TabIndex = 34
        Me._cbTimeSeriesSpec_3.Tag = "3"
        Me._cbTimeSeriesSpec_3.Text = "&Relationship-defined water year"
        Me._cbTimeSeriesSpec_3.UseVisualStyleBackColor = False
        Me._cbTimeSeriesSpec_2.BackColor = System.Drawing.SystemColors.Control
        Me._cbTimeSeriesSpec_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cbTimeSeriesSpec_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cbTimeSeriesSpec_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cbTimeSeriesSpec_2.Location = New System.Drawing.Point(10, 351)
        Me._cbTimeSeriesSpec_2.Name = "_cbTimeSeriesSpec_2"
        Me._cbTimeSeriesSpec_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cbTimeSeriesSpec_2.Size = New System.Drawing.Size(26, 16)
        Me._cbTimeSeriesSpec_2.TabIndex = 32
        Me._cbTimeSeriesSpec_2.Tag = "2"
        Me._cbTimeSeriesSpec_2.UseVisualStyleBackColor = False
        Me._txtTsWyRange_0.AcceptsReturn = True
        Me._txtTsWyRange_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtTsWyRange_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtTsWyRange_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTsWyRange_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtTsWyRange_0.Location = New System.Drawing.Point(27, 322)
        Me._txtTsWyRange_0.MaxLength = 0
        Me._txtTsWyRange_0.Name = "_txtTsWyRange_0"
        Me._txtTsWyRange_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTsWyRange_0.Size = New System.Drawing.Size(33, 20)
        Me._txtTsWyRange_0.TabIndex = 30
        Me._txtTsWyRange_0.Text = "1932"
        Me._cbTimeSeriesSpec_1.BackColor = System.Drawing.SystemColors.Control
        Me._cbTimeSeriesSpec_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cbTimeSeriesSpec_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cbTimeSeriesSpec_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cbTimeSeriesSpec_1.Location = New System.Drawing.Point(10, 323)
        Me._cbTimeSeriesSpec_1.Name = "_cbTimeSeriesSpec_1"
        Me._cbTimeSeriesSpec_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cbTimeSeriesSpec_1.Size = New System.Drawing.Size(26, 16)
        Me._cbTimeSeriesSpec_1.TabIndex = 29
        Me._cbTimeSeriesSpec_1.Tag = "1"
        Me._cbTimeSeriesSpec_1.UseVisualStyleBackColor = False
        Me.cmbExceedancePct.BackColor = System.Drawing.SystemColors.Window
        Me.cmbExceedancePct.CausesValidation = False
        Me.cmbExceedancePct.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbExceedancePct.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbExceedancePct.ForeColor = System.Drawing.SystemColors.WindowText
        Me.listBoxComboBoxHelper1.SetItemData(Me.cmbExceedancePct, New Integer() {})
        Me.cmbExceedancePct.Location = New System.Drawing.Point(27, 278)
        Me.cmbExceedancePct.Name = "cmbExceedancePct"
        Me.cmbExceedancePct.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbExceedancePct.Size = New System.Drawing.Size(61, 21)
        Me.cmbExceedancePct.TabIndex = 26
        Me.cmbExceedancePct.Tag = "exceedence probability to use"
        Me._optRateParam_0.BackColor = System.Drawing.SystemColors.Control
        Me._optRateParam_0.Checked = True
        Me._optRateParam_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optRateParam_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optRateParam_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optRateParam_0.Location = New System.Drawing.Point(112, 197)
        Me._optRateParam_0.Name = "_optRateParam_0"
        Me._optRateParam_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optRateParam_0.Size = New System.Drawing.Size(55, 18)
        Me._optRateParam_0.TabIndex = 18
        Me._optRateParam_0.TabStop = True
        Me._optRateParam_0.Tag = "2"
        Me._optRateParam_0.Text = "Stage"
        Me._optRateParam_0.UseVisualStyleBackColor = False
        Me.cmbPriorCrit.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPriorCrit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbPriorCrit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPriorCrit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPriorCrit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.listBoxComboBoxHelper1.SetItemData(Me.cmbPriorCrit, New Integer() {})
        Me.cmbPriorCrit.Location = New System.Drawing.Point(27, 394)
        Me.cmbPriorCrit.Name = "cmbPriorCrit"
        Me.cmbPriorCrit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbPriorCrit.Size = New System.Drawing.Size(169, 21)
        Me.cmbPriorCrit.TabIndex = 35
        Me._txtTsWyRange_1.AcceptsReturn = True
        Me._txtTsWyRange_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtTsWyRange_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtTsWyRange_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtTsWyRange_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtTsWyRange_1.Location = New System.Drawing.Point(81, 322)
        Me._txtTsWyRange_1.MaxLength = 0
        Me._txtTsWyRange_1.Name = "_txtTsWyRange_1"
        Me._txtTsWyRange_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTsWyRange_1.Size = New System.Drawing.Size(32, 20)
        Me._txtTsWyRange_1.TabIndex = 31
        Me._txtTsWyRange_1.Text = "1954"
        Me.cbSeasonWanted.BackColor = System.Drawing.SystemColors.Control
        Me.cbSeasonWanted.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbSeasonWanted.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSeasonWanted.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cbSeasonWanted.Location = New System.Drawing.Point(10, 24)
        Me.cbSeasonWanted.Name = "cbSeasonWanted"
        Me.cbSeasonWanted.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbSeasonWanted.Size = New System.Drawing.Size(189, 17)
        Me.cbSeasonWanted.TabIndex = 59
        Me.cbSeasonWanted.Text = "&Season"
        Me.cbSeasonWanted.UseVisualStyleBackColor = False
        Me.txtDuration.AcceptsReturn = True
        Me.txtDuration.BackColor = System.Drawing.SystemColors.Window
        Me.txtDuration.CausesValidation = False
        Me.txtDuration.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDuration.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDuration.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDuration.Location = New System.Drawing.Point(88, 90)
        Me.txtDuration.MaxLength = 0
        Me.txtDuration.Name = "txtDuration"
        Me.txtDuration.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDuration.Size = New System.Drawing.Size(32, 20)
        Me.txtDuration.TabIndex = 12
        Me.txtDuration.Tag = "number of days the region was inundated"
        Me.txtDuration.Text = "21"
        Me.txtDuration.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.cmbRateOfChangeDays.BackColor = System.Drawing.SystemColors.Window
        Me.cmbRateOfChangeDays.CausesValidation = False
        Me.cmbRateOfChangeDays.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbRateOfChangeDays.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRateOfChangeDays.ForeColor = System.Drawing.SystemColors.WindowText
        Me.listBoxComboBoxHelper1.SetItemData(Me.cmbRateOfChangeDays, New Integer() {})
        Me.cmbRateOfChangeDays.Location = New System.Drawing.Point(123, 215)
        Me.cmbRateOfChangeDays.Name = "cmbRateOfChangeDays"
        Me.cmbRateOfChangeDays.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbRateOfChangeDays.Size = New System.Drawing.Size(48, 21)
        Me.cmbRateOfChangeDays.TabIndex = 21
        Me.cmbRateOfChangeDays.Tag = "number of days for flood stage recession to use in the analysis"
        Me._cbStatisticalQueryWanted_1.BackColor = System.Drawing.SystemColors.Control
        Me._cbStatisticalQueryWanted_1.Checked = True
        Me._cbStatisticalQueryWanted_1.CheckState = System.Windows.Forms.CheckState.Checked
        Me._cbStatisticalQueryWanted_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cbStatisticalQueryWanted_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cbStatisticalQueryWanted_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cbStatisticalQueryWanted_1.Location = New System.Drawing.Point(10, 92)
        Me._cbStatisticalQueryWanted_1.Name = "_cbStatisticalQueryWanted_1"
        Me._cbStatisticalQueryWanted_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cbStatisticalQueryWanted_1.Size = New System.Drawing.Size(104, 17)
        Me._cbStatisticalQueryWanted_1.TabIndex = 11
        Me._cbStatisticalQueryWanted_1.Text = "&Duration of"
        Me._cbStatisticalQueryWanted_1.UseVisualStyleBackColor = False
        Me._cbStatisticalQueryWanted_2.BackColor = System.Drawing.SystemColors.Control
        Me._cbStatisticalQueryWanted_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cbStatisticalQueryWanted_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cbStatisticalQueryWanted_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cbStatisticalQueryWanted_2.Location = New System.Drawing.Point(10, 197)
        Me._cbStatisticalQueryWanted_2.Name = "_cbStatisticalQueryWanted_2"
        Me._cbStatisticalQueryWanted_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cbStatisticalQueryWanted_2.Size = New System.Drawing.Size(105, 16)
        Me._cbStatisticalQueryWanted_2.TabIndex = 17
        Me._cbStatisticalQueryWanted_2.Text = "&Rate of change:"
        Me._cbStatisticalQueryWanted_2.UseVisualStyleBackColor = False
        Me.txtRateOfChangeValue.AcceptsReturn = True
        Me.txtRateOfChangeValue.BackColor = System.Drawing.SystemColors.Window
        Me.txtRateOfChangeValue.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRateOfChangeValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRateOfChangeValue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRateOfChangeValue.Location = New System.Drawing.Point(26, 216)
        Me.txtRateOfChangeValue.MaxLength = 0
        Me.txtRateOfChangeValue.Name = "txtRateOfChangeValue"
        Me.txtRateOfChangeValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRateOfChangeValue.Size = New System.Drawing.Size(41, 20)
        Me.txtRateOfChangeValue.TabIndex = 20
        Me.txtRateOfChangeValue.Tag = "rate of flood stage recession to use in the analysis"
        Me.txtRateOfChangeValue.Text = ".08"
        Me._txtSeasonLimit_1.AcceptsReturn = True
        Me._txtSeasonLimit_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtSeasonLimit_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtSeasonLimit_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtSeasonLimit_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtSeasonLimit_1.Location = New System.Drawing.Point(68, 42)
        Me._txtSeasonLimit_1.MaxLength = 0
        Me._txtSeasonLimit_1.Name = "_txtSeasonLimit_1"
        Me._txtSeasonLimit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtSeasonLimit_1.Size = New System.Drawing.Size(52, 20)
        Me._txtSeasonLimit_1.TabIndex = 9
        Me._txtSeasonLimit_1.Tag = "beginning (month and day) of the annual data to analyze"
        Me._txtSeasonLimit_1.Text = "08/15"
        Me._txtSeasonLimit_2.AcceptsReturn = True
        Me._txtSeasonLimit_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtSeasonLimit_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtSeasonLimit_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtSeasonLimit_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtSeasonLimit_2.Location = New System.Drawing.Point(68, 64)
        Me._txtSeasonLimit_2.MaxLength = 0
        Me._txtSeasonLimit_2.Name = "_txtSeasonLimit_2"
        Me._txtSeasonLimit_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtSeasonLimit_2.Size = New System.Drawing.Size(52, 20)
        Me._txtSeasonLimit_2.TabIndex = 10
        Me._txtSeasonLimit_2.Tag = "ending (month and day) of the annual data to analyze"
        Me._txtSeasonLimit_2.Text = "10/15"
        Me._cbTimeSeriesSpec_0.BackColor = System.Drawing.SystemColors.Control
        Me._cbTimeSeriesSpec_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cbTimeSeriesSpec_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cbTimeSeriesSpec_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cbTimeSeriesSpec_0.Location = New System.Drawing.Point(10, 281)
        Me._cbTimeSeriesSpec_0.Name = "_cbTimeSeriesSpec_0"
        Me._cbTimeSeriesSpec_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cbTimeSeriesSpec_0.Size = New System.Drawing.Size(26, 16)
        Me._cbTimeSeriesSpec_0.TabIndex = 25
        Me._cbTimeSeriesSpec_0.Tag = "0"
        Me._cbTimeSeriesSpec_0.UseVisualStyleBackColor = False
        Me.lblTimeSeriesSpecs.BackColor = System.Drawing.SystemColors.Control
        Me.lblTimeSeriesSpecs.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimeSeriesSpecs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeSeriesSpecs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimeSeriesSpecs.Location = New System.Drawing.Point(6, 259)
        Me.lblTimeSeriesSpecs.Name = "lblTimeSeriesSpecs"
        Me.lblTimeSeriesSpecs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimeSeriesSpecs.Size = New System.Drawing.Size(132, 15)
        Me.lblTimeSeriesSpecs.TabIndex = 128
        Me.lblTimeSeriesSpecs.Text = "Time series specifications"
        Me._Line3_0.BackColor = System.Drawing.SystemColors.ControlLight
        Me._Line3_0.Enabled = False
        Me._Line3_0.Location = New System.Drawing.Point(145, 267)
        Me._Line3_0.Name = "_Line3_0"
        Me._Line3_0.Size = New System.Drawing.Size(55, 1)
        Me._Line3_0.TabIndex = 129
        Me._Line2_0.BackColor = System.Drawing.SystemColors.ControlDark
        Me._Line2_0.Enabled = False
        Me._Line2_0.Location = New System.Drawing.Point(146, 266)
        Me._Line2_0.Name = "_Line2_0"
        Me._Line2_0.Size = New System.Drawing.Size(54, 1)
        Me._Line2_0.TabIndex = 130
        Me.lblIndividualWaterYear.BackColor = System.Drawing.SystemColors.Control
        Me.lblIndividualWaterYear.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIndividualWaterYear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndividualWaterYear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIndividualWaterYear.Location = New System.Drawing.Point(70, 354)
        Me.lblIndividualWaterYear.Name = "lblIndividualWaterYear"
        Me.lblIndividualWaterYear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIndividualWaterYear.Size = New System.Drawing.Size(125, 18)
        Me.lblIndividualWaterYear.TabIndex = 63
        Me.lblIndividualWaterYear.Text = "&Individual water year"
        Me._Label21_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label21_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label21_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label21_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label21_1.Location = New System.Drawing.Point(119, 325)
        Me._Label21_1.Name = "_Label21_1"
        Me._Label21_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label21_1.Size = New System.Drawing.Size(89, 16)
        Me._Label21_1.TabIndex = 62
        Me._Label21_1.Text = "&Water year range"
        Me.lblExYear.BackColor = System.Drawing.SystemColors.Control
        Me.lblExYear.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExYear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExYear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExYear.Location = New System.Drawing.Point(88, 283)
        Me.lblExYear.Name = "lblExYear"
        Me.lblExYear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExYear.Size = New System.Drawing.Size(129, 16)
        Me.lblExYear.TabIndex = 61
        Me.lblExYear.Text = "% &exceedance (XXX-yr)"
        Me._lblWaterYearRange_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblWaterYearRange_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblWaterYearRange_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblWaterYearRange_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblWaterYearRange_0.Location = New System.Drawing.Point(60, 325)
        Me._lblWaterYearRange_0.Name = "_lblWaterYearRange_0"
        Me._lblWaterYearRange_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblWaterYearRange_0.Size = New System.Drawing.Size(23, 16)
        Me._lblWaterYearRange_0.TabIndex = 60
        Me._lblWaterYearRange_0.Text = "to"
        Me._lblWaterYearRange_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(128, 93)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(31, 17)
        Me.Label8.TabIndex = 44
        Me.Label8.Text = "days"
        Me.lblratedays.BackColor = System.Drawing.SystemColors.Control
        Me.lblratedays.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblratedays.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblratedays.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblratedays.Location = New System.Drawing.Point(175, 219)
        Me.lblratedays.Name = "lblratedays"
        Me.lblratedays.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblratedays.Size = New System.Drawing.Size(32, 17)
        Me.lblratedays.TabIndex = 52
        Me.lblratedays.Text = "days"
        Me._lblfrmto_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblfrmto_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblfrmto_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblfrmto_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblfrmto_0.Location = New System.Drawing.Point(28, 45)
        Me._lblfrmto_0.Name = "_lblfrmto_0"
        Me._lblfrmto_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblfrmto_0.Size = New System.Drawing.Size(57, 17)
        Me._lblfrmto_0.TabIndex = 46
        Me._lblfrmto_0.Text = "From:"
        Me._lblfrmto_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblfrmto_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblfrmto_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblfrmto_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblfrmto_1.Location = New System.Drawing.Point(27, 67)
        Me._lblfrmto_1.Name = "_lblfrmto_1"
        Me._lblfrmto_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblfrmto_1.Size = New System.Drawing.Size(41, 17)
        Me._lblfrmto_1.TabIndex = 45
        Me._lblfrmto_1.Text = "To:"
        Me.lblRateParm.BackColor = System.Drawing.SystemColors.Control
        Me.lblRateParm.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRateParm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRateParm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRateParm.Location = New System.Drawing.Point(73, 219)
        Me.lblRateParm.Name = "lblRateParm"
        Me.lblRateParm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRateParm.Size = New System.Drawing.Size(45, 17)
        Me.lblRateParm.TabIndex = 43
        Me.lblRateParm.Text = "feet per"
        Me._lblSeasonLimit_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblSeasonLimit_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblSeasonLimit_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblSeasonLimit_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblSeasonLimit_0.Location = New System.Drawing.Point(129, 45)
        Me._lblSeasonLimit_0.Name = "_lblSeasonLimit_0"
        Me._lblSeasonLimit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblSeasonLimit_0.Size = New System.Drawing.Size(30, 16)
        Me._lblSeasonLimit_0.TabIndex = 42
        Me._lblSeasonLimit_0.Text = "(m/d)"
        Me._lblSeasonLimit_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblSeasonLimit_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblSeasonLimit_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblSeasonLimit_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblSeasonLimit_1.Location = New System.Drawing.Point(129, 67)
        Me._lblSeasonLimit_1.Name = "_lblSeasonLimit_1"
        Me._lblSeasonLimit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblSeasonLimit_1.Size = New System.Drawing.Size(30, 16)
        Me._lblSeasonLimit_1.TabIndex = 41
        Me._lblSeasonLimit_1.Text = "(m/d)"
        Me.fraOptions.BackColor = System.Drawing.SystemColors.Control
        Me.fraOptions.Controls.Add(Me._cbOptions_0)
        Me.fraOptions.Controls.Add(Me._optHypoTrackValue_0)
        Me.fraOptions.Controls.Add(Me._cbOptions_1)
        Me.fraOptions.Controls.Add(Me._cbOptions_2)
        Me.fraOptions.Controls.Add(Me._optHypoTrackValue_1)
        Me.fraOptions.Controls.Add(Me._optHypoTrackValue_2)
        Me.fraOptions.Controls.Add(Me.cmdHypoCurveEdit)
        Me.fraOptions.Controls.Add(Me._cbIndex_0)
        Me.fraOptions.Controls.Add(Me._cbIndex_1)
        Me.fraOptions.Controls.Add(Me._cbIndex_2)
        Me.fraOptions.Controls.Add(Me._cbIndex_3)
        Me.fraOptions.Controls.Add(Me.cmdConfDescriptions)
        Me.fraOptions.Controls.Add(Me._cbIndex_4)
        Me.fraOptions.Controls.Add(Me._lblWaterYearRange_2)
        Me.fraOptions.Controls.Add(Me._lblStar_1)
        Me.fraOptions.Controls.Add(Me._lblStar_2)
        Me.fraOptions.Controls.Add(Me._lblStar_3)
        Me.fraOptions.Controls.Add(Me._lblStar_4)
        Me.fraOptions.Controls.Add(Me._lblStar_5)
        Me.fraOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraOptions.Location = New System.Drawing.Point(428, 3)
        Me.fraOptions.Name = "fraOptions"
        Me.fraOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraOptions.Size = New System.Drawing.Size(246, 133)
        Me.fraOptions.TabIndex = 66
        Me.fraOptions.TabStop = False
        Me.fraOptions.Text = "Options"
        Me._cbOptions_0.BackColor = System.Drawing.SystemColors.Control
        Me._cbOptions_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cbOptions_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cbOptions_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cbOptions_0.Location = New System.Drawing.Point(11, 17)
        Me._cbOptions_0.Name = "_cbOptions_0"
        Me._cbOptions_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cbOptions_0.Size = New System.Drawing.Size(165, 19)
        Me._cbOptions_0.TabIndex = 79
        Me._cbOptions_0.Text = "&Write computation arrays"
        Me._cbOptions_0.UseVisualStyleBackColor = False
        Me.cmdHypoCurveEdit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHypoCurveEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHypoCurveEdit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdHypoCurveEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHypoCurveEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHypoCurveEdit.Location = New System.Drawing.Point(113, 63)
        Me.cmdHypoCurveEdit.Name = "cmdHypoCurveEdit"
        Me.cmdHypoCurveEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHypoCurveEdit.Size = New System.Drawing.Size(46, 20)
        Me.cmdHypoCurveEdit.TabIndex = 73
        Me.cmdHypoCurveEdit.Text = "Curve"
        Me.cmdHypoCurveEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdHypoCurveEdit.UseVisualStyleBackColor = False
        Me._cbIndex_0.BackColor = System.Drawing.SystemColors.Control
        Me._cbIndex_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cbIndex_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cbIndex_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cbIndex_0.Location = New System.Drawing.Point(77, 106)
        Me._cbIndex_0.Name = "_cbIndex_0"
        Me._cbIndex_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cbIndex_0.Size = New System.Drawing.Size(28, 17)
        Me._cbIndex_0.TabIndex = 72
        Me._cbIndex_0.Text = "A"
        Me._cbIndex_0.UseVisualStyleBackColor = False
    End Sub

End Class
