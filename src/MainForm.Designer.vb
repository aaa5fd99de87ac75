Partial Class MainForm
	Inherits System.Windows.Forms.Form

	Private ProgressBar1 As System.Windows.Forms.ToolStripProgressBar
	Private WithEvents txtNewSize As System.Windows.Forms.TextBox
	Private label2 As System.Windows.Forms.Label
	Private openFileDialog1 As System.Windows.Forms.OpenFileDialog
	Private txtOutput As System.Windows.Forms.TextBox
	Private WithEvents whatsThisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Private ctxWhatsThis As System.Windows.Forms.ContextMenuStrip
	Private ContextMenuStrip As System.Windows.Forms.ToolStripMenuItem
	Private helpProvider1 As System.Windows.Forms.HelpProvider
	Private StatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
	Private statusStrip1 As System.Windows.Forms.StatusStrip
	Private WithEvents btnExit As System.Windows.Forms.Button
	Private tabPage1 As System.Windows.Forms.TabPage
	Private tabControl1 As System.Windows.Forms.TabControl
	Private linkLabel1 As System.Windows.Forms.LinkLabel
	Private label1 As System.Windows.Forms.Label
	Private WithEvents btnCancel As System.Windows.Forms.Button
	Private WithEvents btnSelectDest As System.Windows.Forms.Button
	Private WithEvents lblDest As System.Windows.Forms.Label
	Private btnChangeSize As System.Windows.Forms.Button
	Private components As System.ComponentModel.IContainer

	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ctxWhatsThis = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.whatsThisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.btnChangeSize = New System.Windows.Forms.Button()
		Me.lblDest = New System.Windows.Forms.Label()
		Me.btnSelectDest = New System.Windows.Forms.Button()
		Me.btnCancel = New System.Windows.Forms.Button()
		Me.label1 = New System.Windows.Forms.Label()
		Me.linkLabel1 = New System.Windows.Forms.LinkLabel()
		Me.tabControl1 = New System.Windows.Forms.TabControl()
		Me.tabPage1 = New System.Windows.Forms.TabPage()
		Me.txtNewSize = New System.Windows.Forms.TextBox()
		Me.label2 = New System.Windows.Forms.Label()
		Me.txtOutput = New System.Windows.Forms.TextBox()
		Me.btnExit = New System.Windows.Forms.Button()
		Me.statusStrip1 = New System.Windows.Forms.StatusStrip()
		Me.StatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.ProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
		Me.helpProvider1 = New System.Windows.Forms.HelpProvider()
		Me.openFileDialog1 = New System.Windows.Forms.OpenFileDialog()
		Me.ctxWhatsThis.SuspendLayout()
		Me.tabControl1.SuspendLayout()
		Me.tabPage1.SuspendLayout()
		Me.statusStrip1.SuspendLayout()
		Me.SuspendLayout()
		' 
		' ctxWhatsThis
		' 
		Me.ctxWhatsThis.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.whatsThisToolStripMenuItem})
		Me.ctxWhatsThis.Name = "ctxWhatsThis"
		Me.helpProvider1.SetShowHelp(Me.ctxWhatsThis, False)
		Me.ctxWhatsThis.Size = New System.Drawing.Size(146, 26)
		Me.ctxWhatsThis.Text = "What's This?"
		' 
		' whatsThisToolStripMenuItem
		' 
		Me.whatsThisToolStripMenuItem.Name = "whatsThisToolStripMenuItem"
		Me.whatsThisToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
		Me.whatsThisToolStripMenuItem.Text = "What's This?"
		' 
		' btnChangeSize
		' 
		Me.btnChangeSize.Enabled = False
		Me.btnChangeSize.Location = New System.Drawing.Point(0, 225)
		Me.btnChangeSize.Name = "btnChangeSize"
		Me.btnChangeSize.Size = New System.Drawing.Size(96, 23)
		Me.btnChangeSize.TabIndex = 2
		Me.btnChangeSize.Text = "Change Size"
		Me.btnChangeSize.UseCompatibleTextRendering = True
		Me.btnChangeSize.UseVisualStyleBackColor = True
		AddHandler Me.btnChangeSize.Click, AddressOf Me.BtnChangeSizeClick
		' 
		' lblDest
		' 
		Me.lblDest.AllowDrop = True
		Me.lblDest.AutoEllipsis = True
		Me.lblDest.BackColor = System.Drawing.Color.Transparent
		Me.lblDest.Location = New System.Drawing.Point(36, 9)
		Me.lblDest.Name = "lblDest"
		Me.lblDest.Size = New System.Drawing.Size(261, 52)
		Me.lblDest.TabIndex = 3
		Me.lblDest.Text = "Select the VMWare Virtual Disk Drive"
		Me.lblDest.UseCompatibleTextRendering = True
		' 
		' btnSelectDest
		' 
		Me.helpProvider1.SetHelpString(Me.btnSelectDest, "The new ISO file to output.")
		Me.btnSelectDest.Location = New System.Drawing.Point(3, 6)
		Me.btnSelectDest.Name = "btnSelectDest"
		Me.helpProvider1.SetShowHelp(Me.btnSelectDest, True)
		Me.btnSelectDest.Size = New System.Drawing.Size(27, 23)
		Me.btnSelectDest.TabIndex = 4
		Me.btnSelectDest.Text = "..."
		Me.btnSelectDest.UseCompatibleTextRendering = True
		Me.btnSelectDest.UseVisualStyleBackColor = True
		' 
		' btnCancel
		' 
		Me.btnCancel.Enabled = False
		Me.btnCancel.Location = New System.Drawing.Point(129, 225)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(75, 23)
		Me.btnCancel.TabIndex = 6
		Me.btnCancel.Text = "Cancel"
		Me.btnCancel.UseCompatibleTextRendering = True
		Me.btnCancel.UseVisualStyleBackColor = True
		' 
		' label1
		' 
		Me.label1.Location = New System.Drawing.Point(109, 286)
		Me.label1.Name = "label1"
		Me.label1.Size = New System.Drawing.Size(183, 23)
		Me.label1.TabIndex = 7
		Me.label1.Text = "Copyright © Alex Sample 2005"
		Me.label1.UseCompatibleTextRendering = True
		' 
		' linkLabel1
		' 
		Me.linkLabel1.Location = New System.Drawing.Point(288, 286)
		Me.linkLabel1.Name = "linkLabel1"
		Me.linkLabel1.Size = New System.Drawing.Size(148, 23)
		Me.linkLabel1.TabIndex = 8
		Me.linkLabel1.TabStop = True
		Me.linkLabel1.Text = "http://www.vmdisk-author.example"
		Me.linkLabel1.UseCompatibleTextRendering = True
		AddHandler Me.linkLabel1.LinkClicked, AddressOf Me.LinkLabel1LinkClicked
		' 
		' tabControl1
		' 
		Me.tabControl1.Controls.Add(Me.tabPage1)
		Me.tabControl1.Location = New System.Drawing.Point(3, 3)
		Me.tabControl1.Name = "tabControl1"
		Me.tabControl1.SelectedIndex = 0
		Me.tabControl1.Size = New System.Drawing.Size(689, 280)
		Me.tabControl1.TabIndex = 9
		' 
		' tabPage1
		' 
		Me.tabPage1.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.tabPage1.Controls.Add(Me.txtNewSize)
		Me.tabPage1.Controls.Add(Me.label2)
		Me.tabPage1.Controls.Add(Me.txtOutput)
		Me.tabPage1.Controls.Add(Me.lblDest)
		Me.tabPage1.Controls.Add(Me.btnCancel)
		Me.tabPage1.Controls.Add(Me.btnSelectDest)
		Me.tabPage1.Controls.Add(Me.btnChangeSize)
		Me.tabPage1.Location = New System.Drawing.Point(4, 22)
		Me.tabPage1.Name = "tabPage1"
		Me.tabPage1.Padding = New System.Windows.Forms.Padding(3)
		Me.tabPage1.Size = New System.Drawing.Size(681, 254)
		Me.tabPage1.TabIndex = 0
		Me.tabPage1.Text = "Change VMWare Disk Size"
		Me.tabPage1.UseVisualStyleBackColor = True
		' 
		' txtNewSize
		' 
		Me.txtNewSize.Location = New System.Drawing.Point(92, 94)
		Me.txtNewSize.Name = "txtNewSize"
		Me.txtNewSize.Size = New System.Drawing.Size(85, 21)
		Me.txtNewSize.TabIndex = 9
		' 
		' label2
		' 
		Me.label2.BackColor = System.Drawing.Color.Transparent
		Me.label2.Location = New System.Drawing.Point(6, 94)
		Me.label2.Name = "label2"
		Me.label2.Size = New System.Drawing.Size(100, 23)
		Me.label2.TabIndex = 8
		Me.label2.Text = "New Size (GB):"
		Me.label2.UseCompatibleTextRendering = True
		' 
		' txtOutput
		' 
		Me.txtOutput.Location = New System.Drawing.Point(321, 6)
		Me.txtOutput.Multiline = True
		Me.txtOutput.Name = "txtOutput"
		Me.txtOutput.ReadOnly = True
		Me.txtOutput.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtOutput.Size = New System.Drawing.Size(354, 242)
		Me.txtOutput.TabIndex = 7
		Me.txtOutput.Text = "VMDisk Alpha 1.0.0" & Microsoft.VisualBasic.Constants.vbCrLf & Microsoft.VisualBasic.Constants.vbCrLf & "Copyright © Alex Sample 2005" & Microsoft.VisualBasic.Constants.vbCrLf & "http://www.vmdisk-author.example" & Microsoft.VisualBasic.Constants.vbCrLf & Microsoft.VisualBasic.Constants.vbCrLf & "Licensed under the GPL" & Microsoft.VisualBasic.Constants.vbCrLf &
			Microsoft.VisualBasic.Constants.vbCrLf & "Contains code from Chris Placeholder"
		' 
		' btnExit
		' 
		Me.btnExit.Location = New System.Drawing.Point(3, 281)
		Me.btnExit.Name = "btnExit"
		Me.btnExit.Size = New System.Drawing.Size(75, 23)
		Me.btnExit.TabIndex = 10
		Me.btnExit.Text = "Exit"
		Me.btnExit.UseCompatibleTextRendering = True
		Me.btnExit.UseVisualStyleBackColor = True
		' 
		' statusStrip1
		' 
		Me.statusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel1, Me.ProgressBar1})
		Me.statusStrip1.Location = New System.Drawing.Point(0, 309)
		Me.statusStrip1.Name = "statusStrip1"
		Me.statusStrip1.Size = New System.Drawing.Size(693, 22)
		Me.statusStrip1.SizingGrip = False
		Me.statusStrip1.TabIndex = 11
		Me.statusStrip1.Text = "statusStrip1"
		' 
		' StatusLabel1
		' 
		Me.StatusLabel1.Name = "StatusLabel1"
		Me.StatusLabel1.Size = New System.Drawing.Size(162, 17)
		Me.StatusLabel1.Text = "Awaiting Source and Destination"
		' 
		' ProgressBar1
		' 
		Me.ProgressBar1.Name = "ProgressBar1"
		Me.ProgressBar1.Size = New System.Drawing.Size(100, 16)
		Me.ProgressBar1.Visible = False
		' 
		' openFileDialog1
		' 
		Me.openFileDialog1.DefaultExt = "vmdk"
		Me.openFileDialog1.Filter = "VMWare Disk Images|*.vmdk"
		' 
		' MainForm
		' 
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0F, 13.0F)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(693, 331)
		Me.Controls.Add(Me.statusStrip1)
		Me.Controls.Add(Me.btnExit)
		Me.Controls.Add(Me.tabControl1)
		Me.Controls.Add(Me.linkLabel1)
		Me.Controls.Add(Me.label1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.HelpButton = True
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "MainForm"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Change VMWare Disk Size"
		Me.ctxWhatsThis.ResumeLayout(False)
		Me.tabControl1.ResumeLayout(False)
		Me.tabPage1.ResumeLayout(False)
		Me.tabPage1.PerformLayout()
		Me.statusStrip1.ResumeLayout(False)
		Me.statusStrip1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub

End Class
