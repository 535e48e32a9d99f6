<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlTitle = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.cmbBackground = New System.Windows.Forms.ComboBox()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.contextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.startExplorerItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MakeApplyButtonRedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MakeApplyButtonTealToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlTitle.SuspendLayout()
        Me.contextMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTitle
        '
        Me.pnlTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.pnlTitle.Controls.Add(Me.lblTitle)
        Me.pnlTitle.Controls.Add(Me.btnClose)
        Me.pnlTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTitle.Location = New System.Drawing.Point(0, 0)
        Me.pnlTitle.Name = "pnlTitle"
        Me.pnlTitle.Size = New System.Drawing.Size(400, 40)
        Me.pnlTitle.TabIndex = 0
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(10, 10)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(116, 21)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "PineChange X"
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnClose.FlatAppearance.BorderSize = 0
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnClose.ForeColor = System.Drawing.Color.White
        Me.btnClose.Location = New System.Drawing.Point(360, 0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(40, 40)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "╳"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'cmbBackground
        '
        Me.cmbBackground.BackColor = System.Drawing.Color.White
        Me.cmbBackground.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBackground.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmbBackground.FormattingEnabled = True
        Me.cmbBackground.Location = New System.Drawing.Point(100, 70)
        Me.cmbBackground.Name = "cmbBackground"
        Me.cmbBackground.Size = New System.Drawing.Size(200, 25)
        Me.cmbBackground.TabIndex = 1
        '
        'btnApply
        '
        Me.btnApply.BackColor = System.Drawing.Color.Teal
        Me.btnApply.FlatAppearance.BorderSize = 0
        Me.btnApply.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.btnApply.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnApply.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnApply.ForeColor = System.Drawing.Color.White
        Me.btnApply.Location = New System.Drawing.Point(100, 110)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(200, 35)
        Me.btnApply.TabIndex = 2
        Me.btnApply.Text = "Apply Background"
        Me.btnApply.UseVisualStyleBackColor = False
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblStatus.ForeColor = System.Drawing.Color.LightGray
        Me.lblStatus.Location = New System.Drawing.Point(0, 160)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(400, 25)
        Me.lblStatus.TabIndex = 4
        Me.lblStatus.Text = "Status: Waiting..."
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'contextMenu
        '
        Me.contextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.startExplorerItem, Me.MakeApplyButtonRedToolStripMenuItem, Me.MakeApplyButtonTealToolStripMenuItem})
        Me.contextMenu.Name = "contextMenu"
        Me.contextMenu.Size = New System.Drawing.Size(215, 70)
        '
        'startExplorerItem
        '
        Me.startExplorerItem.Name = "startExplorerItem"
        Me.startExplorerItem.Size = New System.Drawing.Size(199, 22)
        Me.startExplorerItem.Text = "Start Explorer"
        '
        'MakeApplyButtonRedToolStripMenuItem
        '
        Me.MakeApplyButtonRedToolStripMenuItem.Name = "MakeApplyButtonRedToolStripMenuItem"
        Me.MakeApplyButtonRedToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.MakeApplyButtonRedToolStripMenuItem.Text = "Make Apply Button Red"
        '
        'MakeApplyButtonTealToolStripMenuItem
        '
        Me.MakeApplyButtonTealToolStripMenuItem.Name = "MakeApplyButtonTealToolStripMenuItem"
        Me.MakeApplyButtonTealToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.MakeApplyButtonTealToolStripMenuItem.Text = "Reset Apply Button Colour"
        '
        'Form1
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(400, 200)
        Me.ContextMenuStrip = Me.contextMenu
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.cmbBackground)
        Me.Controls.Add(Me.pnlTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Form1"
        Me.Text = "PineChange X"
        Me.pnlTitle.ResumeLayout(False)
        Me.pnlTitle.PerformLayout()
        Me.contextMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlTitle As Panel
    Friend WithEvents lblTitle As Label
    Friend WithEvents btnClose As Button
    Friend WithEvents cmbBackground As ComboBox
    Friend WithEvents btnApply As Button
    Friend WithEvents lblStatus As Label
    Friend WithEvents contextMenu As ContextMenuStrip
    Friend WithEvents startExplorerItem As ToolStripMenuItem
    Friend WithEvents MakeApplyButtonRedToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MakeApplyButtonTealToolStripMenuItem As ToolStripMenuItem
End Class
