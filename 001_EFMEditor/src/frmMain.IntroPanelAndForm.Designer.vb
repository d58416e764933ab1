Partial Class frmMain
	Inherits System.Windows.Forms.Form
	
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeIntroPanelAndForm()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me._cboConnectedLayer_0.BackColor = System.Drawing.SystemColors.Window
        Me._cboConnectedLayer_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboConnectedLayer_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboConnectedLayer_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboConnectedLayer_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.listBoxComboBoxHelper1.SetItemData(Me._cboConnectedLayer_0, New Integer(-1) {})
        Me._cboConnectedLayer_0.Location = New System.Drawing.Point(445, 101)
        Me._cboConnectedLayer_0.Name = "_cboConnectedLayer_0"
        Me._cboConnectedLayer_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboConnectedLayer_0.Size = New System.Drawing.Size(209, 21)
        Me._cboConnectedLayer_0.TabIndex = 134
        Me._cboAction_0.BackColor = System.Drawing.SystemColors.Window
        Me._cboAction_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboAction_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboAction_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboAction_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.listBoxComboBoxHelper1.SetItemData(Me._cboAction_0, New Integer(-1) {})
        Me._cboAction_0.Location = New System.Drawing.Point(366, 101)
        Me._cboAction_0.Name = "_cboAction_0"
        Me._cboAction_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboAction_0.Size = New System.Drawing.Size(70, 21)
        Me._cboAction_0.TabIndex = 133
        Me._cboPrimaryLayer_0.BackColor = System.Drawing.SystemColors.Window
        Me._cboPrimaryLayer_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboPrimaryLayer_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboPrimaryLayer_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboPrimaryLayer_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.listBoxComboBoxHelper1.SetItemData(Me._cboPrimaryLayer_0, New Integer(-1) {})
        Me._cboPrimaryLayer_0.Location = New System.Drawing.Point(150, 101)
        Me._cboPrimaryLayer_0.Name = "_cboPrimaryLayer_0"
        Me._cboPrimaryLayer_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboPrimaryLayer_0.Size = New System.Drawing.Size(209, 21)
        Me._cboPrimaryLayer_0.TabIndex = 132
        Me.cboCombo.BackColor = System.Drawing.SystemColors.Window
        Me.cboCombo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCombo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCombo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.listBoxComboBoxHelper1.SetItemData(Me.cboCombo, New Integer(-1) {})
        Me.cboCombo.Location = New System.Drawing.Point(150, 40)
        Me.cboCombo.Name = "cboCombo"
        Me.cboCombo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCombo.Size = New System.Drawing.Size(237, 21)
        Me.cboCombo.TabIndex = 131
        Me.lblConnectedLayer.BackColor = System.Drawing.SystemColors.Control
        Me.lblConnectedLayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblConnectedLayer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConnectedLayer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblConnectedLayer.Location = New System.Drawing.Point(444, 83)
        Me.lblConnectedLayer.Name = "lblConnectedLayer"
        Me.lblConnectedLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblConnectedLayer.Size = New System.Drawing.Size(117, 14)
        Me.lblConnectedLayer.TabIndex = 166
        Me.lblConnectedLayer.Text = "Connected layer(s)"
        Me.lblAction.BackColor = System.Drawing.SystemColors.Control
        Me.lblAction.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAction.Location = New System.Drawing.Point(377, 83)
        Me.lblAction.Name = "lblAction"
        Me.lblAction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAction.Size = New System.Drawing.Size(44, 14)
        Me.lblAction.TabIndex = 165
        Me.lblAction.Text = "Action"
        Me.lblPrimaryLayer.BackColor = System.Drawing.SystemColors.Control
        Me.lblPrimaryLayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrimaryLayer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrimaryLayer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPrimaryLayer.Location = New System.Drawing.Point(149, 83)
        Me.lblPrimaryLayer.Name = "lblPrimaryLayer"
        Me.lblPrimaryLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrimaryLayer.Size = New System.Drawing.Size(102, 14)
        Me.lblPrimaryLayer.TabIndex = 164
        Me.lblPrimaryLayer.Text = "Primary layer"
        Me.lblCombo.BackColor = System.Drawing.SystemColors.Control
        Me.lblCombo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCombo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCombo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCombo.Location = New System.Drawing.Point(6, 43)
        Me.lblCombo.Name = "lblCombo"
        Me.lblCombo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCombo.Size = New System.Drawing.Size(137, 18)
        Me.lblCombo.TabIndex = 163
        Me.lblCombo.Text = "Combo relationship name:"
        Me.lblCombo.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Silver
        Me.ImageList1.Images.SetKeyName(0, "efm_arrays_background")
        Me.ImageList1.Images.SetKeyName(1, "efm_stats_background")
        Me.ImageList1.Images.SetKeyName(2, "efm_report_background")
        Me.fraIntroHelp.BackColor = System.Drawing.Color.Transparent
        Me.fraIntroHelp.Controls.Add(Me.Line1)
        Me.fraIntroHelp.Controls.Add(Me.Label3)
        Me.fraIntroHelp.Controls.Add(Me.Label2)
        Me.fraIntroHelp.Controls.Add(Me.shpBorder)
        Me.fraIntroHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraIntroHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraIntroHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraIntroHelp.Location = New System.Drawing.Point(24, 40)
        Me.fraIntroHelp.Name = "fraIntroHelp"
        Me.fraIntroHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraIntroHelp.Size = New System.Drawing.Size(225, 137)
        Me.fraIntroHelp.TabIndex = 49
        Me.Line1.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line1.Enabled = False
        Me.Line1.Location = New System.Drawing.Point(0, 24)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(224, 1)
        Me.Line1.TabIndex = 0
        Me.Label3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(16, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(177, 65)
        Me.Label3.TabIndex = 51
        Me.Label3.Text = "From the File menu, choose Open to work on an existing model, or choose New to be" & _
            "gin working on a new model."
        Me.Label2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(153, 17)
        Me.Label2.TabIndex = 50
        Me.Label2.Text = "Getting started"
        Me.shpBorder.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.shpBorder.BackStyle = CType(0, Short)
        Me.shpBorder.BorderColor = System.Drawing.SystemColors.WindowText
        Me.shpBorder.BorderStyle = CType(1, Short)
        Me.shpBorder.BorderWidth = 1
        Me.shpBorder.Enabled = False
        Me.shpBorder.FillColor = System.Drawing.SystemColors.ButtonFace
        Me.shpBorder.FillStyle = CType(0, Short)
        Me.shpBorder.Location = New System.Drawing.Point(0, 0)
        Me.shpBorder.Name = "shpBorder"
        Me.shpBorder.RoundPercent = 15
        Me.shpBorder.Shape = CType(4, Short)
        Me.shpBorder.Size = New System.Drawing.Size(225, 113)
        Me.shpBorder.TabIndex = 52
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(729, 660)
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.fraIntroHelp)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = Global.EFMEditor.My.Resources.Resources.efm
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(136, 164)
        Me.Name = "frmMain"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EFM"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.StatusBar1.ResumeLayout(False)
        Me.StatusBar1.PerformLayout()
        Me.SSTab1.ResumeLayout(False)
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me.fraBoundingBox2.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.fraModelInfo.ResumeLayout(False)
        Me.fraModelInfo.PerformLayout()
        Me._SSTab1_TabPage1.ResumeLayout(False)
        Me._SSTab1_TabPage1.PerformLayout()
        Me.fraBoundingBox.ResumeLayout(False)
        Me._fraQueries_2.ResumeLayout(False)
        Me._fraQueries_2.PerformLayout()
        Me._fraQueries_1.ResumeLayout(False)
        Me._fraQueries_1.PerformLayout()
        Me._fraQueries_0.ResumeLayout(False)
        Me._fraQueries_0.PerformLayout()
        Me.fraTSspecOptionLasso.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.fraOptions.ResumeLayout(False)
        Me._SSTab1_TabPage2.ResumeLayout(False)
        Me._SSTab1_TabPage3.ResumeLayout(False)
        Me.fraBoundingBox24.ResumeLayout(False)
        Me.fraCombo.ResumeLayout(False)
        Me.fraIntroHelp.ResumeLayout(False)
        CType(Me.listBoxComboBoxHelper1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
