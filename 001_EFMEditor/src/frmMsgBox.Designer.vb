<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMsgBox
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me._btnAction_0 = New System.Windows.Forms.Button
        Me.chkDontAsk = New System.Windows.Forms.CheckBox
        Me.lblMsg = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        '_btnAction_0
        '
        Me._btnAction_0.BackColor = System.Drawing.SystemColors.Control
        Me._btnAction_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._btnAction_0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me._btnAction_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._btnAction_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._btnAction_0.Location = New System.Drawing.Point(23, 64)
        Me._btnAction_0.Name = "_btnAction_0"
        Me._btnAction_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._btnAction_0.Size = New System.Drawing.Size(65, 25)
        Me._btnAction_0.TabIndex = 2
        Me._btnAction_0.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._btnAction_0.UseVisualStyleBackColor = False
        '
        'chkDontAsk
        '
        Me.chkDontAsk.BackColor = System.Drawing.SystemColors.Control
        Me.chkDontAsk.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDontAsk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDontAsk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDontAsk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDontAsk.Location = New System.Drawing.Point(24, 40)
        Me.chkDontAsk.Name = "chkDontAsk"
        Me.chkDontAsk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDontAsk.Size = New System.Drawing.Size(145, 17)
        Me.chkDontAsk.TabIndex = 0
        Me.chkDontAsk.Text = "Don't ask me again"
        Me.chkDontAsk.UseVisualStyleBackColor = False
        Me.chkDontAsk.Visible = False
        '
        'lblMsg
        '
        Me.lblMsg.BackColor = System.Drawing.SystemColors.Control
        Me.lblMsg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMsg.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMsg.Location = New System.Drawing.Point(48, 16)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMsg.Size = New System.Drawing.Size(81, 25)
        Me.lblMsg.TabIndex = 1
        Me.lblMsg.Text = "Msg"
        '
        'frmMsgBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(259, 118)
        Me.Controls.Add(Me._btnAction_0)
        Me.Controls.Add(Me.chkDontAsk)
        Me.Controls.Add(Me.lblMsg)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMsgBox"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)

    End Sub
    Public ToolTipMain As System.Windows.Forms.ToolTip
    Private WithEvents _btnAction_0 As System.Windows.Forms.Button
    Public WithEvents chkDontAsk As System.Windows.Forms.CheckBox
    Public WithEvents lblMsg As System.Windows.Forms.Label
End Class
