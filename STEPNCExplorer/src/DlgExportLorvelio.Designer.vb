<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DlgExportLorvelio
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Protected ToolTip1 As System.Windows.Forms.ToolTip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pickComments = New System.Windows.Forms.ComboBox()
        Me.pickUnits = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.chkBlknums = New System.Windows.Forms.CheckBox()
        Me.chkDigits = New System.Windows.Forms.CheckBox()
        Me.chkStop = New System.Windows.Forms.CheckBox()
        Me.dlgFileSave = New System.Windows.Forms.SaveFileDialog()
        Me.cmdToolSettings = New System.Windows.Forms.Button()
        Me.chkToolFeeds = New System.Windows.Forms.CheckBox()
        Me.chkForceBase = New System.Windows.Forms.CheckBox()
        Me.pickDigits = New System.Windows.Forms.ComboBox()
        Me.alltabs = New System.Windows.Forms.TabControl()
        Me.tabSettings = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtDir = New System.Windows.Forms.TextBox()
        Me.bnDirPick = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.cbLoadCNC = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.dlgDirBrowse = New System.Windows.Forms.FolderBrowserDialog()
        Me.alltabs.SuspendLayout()
        Me.tabSettings.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(3, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(74, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Program units:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label2, "Output program in given unit, converting as needed")
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(3, 63)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(59, 13)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "Comments:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label3, "Output program in given unit, converting as needed")
        '
        'pickComments
        '
        Me.pickComments.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pickComments.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel1.SetColumnSpan(Me.pickComments, 2)
        Me.pickComments.Cursor = System.Windows.Forms.Cursors.Default
        Me.pickComments.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.pickComments.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pickComments.Location = New System.Drawing.Point(92, 59)
        Me.pickComments.Name = "pickComments"
        Me.pickComments.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pickComments.Size = New System.Drawing.Size(335, 21)
        Me.pickComments.TabIndex = 31
        Me.ToolTip1.SetToolTip(Me.pickComments, "Selects the work offset frame requested by the program")
        '
        'pickUnits
        '
        Me.pickUnits.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pickUnits.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel1.SetColumnSpan(Me.pickUnits, 2)
        Me.pickUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.pickUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.pickUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pickUnits.Location = New System.Drawing.Point(92, 32)
        Me.pickUnits.Name = "pickUnits"
        Me.pickUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pickUnits.Size = New System.Drawing.Size(335, 21)
        Me.pickUnits.TabIndex = 32
        Me.ToolTip1.SetToolTip(Me.pickUnits, "Selects the work offset frame requested by the program")
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(3, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = "Directory:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label4, "Output program in given unit, converting as needed")
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(476, 104)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(81, 73)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.SystemColors.Control
        Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKButton.Location = New System.Drawing.Point(476, 12)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKButton.Size = New System.Drawing.Size(81, 66)
        Me.OKButton.TabIndex = 0
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'chkBlknums
        '
        Me.chkBlknums.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkBlknums.AutoSize = True
        Me.chkBlknums.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.SetColumnSpan(Me.chkBlknums, 2)
        Me.chkBlknums.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBlknums.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBlknums.Location = New System.Drawing.Point(3, 109)
        Me.chkBlknums.Name = "chkBlknums"
        Me.chkBlknums.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBlknums.Size = New System.Drawing.Size(117, 17)
        Me.chkBlknums.TabIndex = 15
        Me.chkBlknums.Text = "Use block numbers"
        Me.chkBlknums.UseVisualStyleBackColor = False
        '
        'chkDigits
        '
        Me.chkDigits.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkDigits.AutoSize = True
        Me.chkDigits.BackColor = System.Drawing.Color.Transparent
        Me.chkDigits.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDigits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDigits.Location = New System.Drawing.Point(3, 157)
        Me.chkDigits.Name = "chkDigits"
        Me.chkDigits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDigits.Size = New System.Drawing.Size(83, 17)
        Me.chkDigits.TabIndex = 11
        Me.chkDigits.Text = "Force digits:"
        Me.chkDigits.UseVisualStyleBackColor = False
        '
        'chkStop
        '
        Me.chkStop.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkStop.AutoSize = True
        Me.chkStop.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.SetColumnSpan(Me.chkStop, 2)
        Me.chkStop.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkStop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkStop.Location = New System.Drawing.Point(3, 132)
        Me.chkStop.Name = "chkStop"
        Me.chkStop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkStop.Size = New System.Drawing.Size(201, 17)
        Me.chkStop.TabIndex = 13
        Me.chkStop.Text = "Optional stop after every workingstep"
        Me.chkStop.UseVisualStyleBackColor = False
        '
        'cmdToolSettings
        '
        Me.cmdToolSettings.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmdToolSettings.AutoSize = True
        Me.cmdToolSettings.Location = New System.Drawing.Point(192, 3)
        Me.cmdToolSettings.Name = "cmdToolSettings"
        Me.cmdToolSettings.Size = New System.Drawing.Size(79, 23)
        Me.cmdToolSettings.TabIndex = 29
        Me.cmdToolSettings.Text = "Tool Settings"
        Me.cmdToolSettings.UseVisualStyleBackColor = True
        '
        'chkToolFeeds
        '
        Me.chkToolFeeds.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkToolFeeds.AutoSize = True
        Me.chkToolFeeds.BackColor = System.Drawing.Color.Transparent
        Me.chkToolFeeds.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkToolFeeds.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkToolFeeds.Location = New System.Drawing.Point(3, 6)
        Me.chkToolFeeds.Name = "chkToolFeeds"
        Me.chkToolFeeds.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkToolFeeds.Size = New System.Drawing.Size(183, 17)
        Me.chkToolFeeds.TabIndex = 28
        Me.chkToolFeeds.Text = "Adjust feed based on actual tools"
        Me.chkToolFeeds.UseVisualStyleBackColor = False
        '
        'chkForceBase
        '
        Me.chkForceBase.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkForceBase.AutoSize = True
        Me.chkForceBase.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.SetColumnSpan(Me.chkForceBase, 2)
        Me.chkForceBase.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkForceBase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkForceBase.Location = New System.Drawing.Point(3, 182)
        Me.chkForceBase.Name = "chkForceBase"
        Me.chkForceBase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkForceBase.Size = New System.Drawing.Size(259, 17)
        Me.chkForceBase.TabIndex = 17
        Me.chkForceBase.Text = "Disable feedrate optimization (use only base feed)"
        Me.chkForceBase.UseVisualStyleBackColor = False
        '
        'pickDigits
        '
        Me.pickDigits.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.pickDigits.BackColor = System.Drawing.SystemColors.Window
        Me.pickDigits.Cursor = System.Windows.Forms.Cursors.Default
        Me.pickDigits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pickDigits.Location = New System.Drawing.Point(92, 155)
        Me.pickDigits.Name = "pickDigits"
        Me.pickDigits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pickDigits.Size = New System.Drawing.Size(65, 21)
        Me.pickDigits.TabIndex = 12
        Me.pickDigits.Text = "Combo1"
        '
        'alltabs
        '
        Me.alltabs.Controls.Add(Me.tabSettings)
        Me.alltabs.Location = New System.Drawing.Point(11, 12)
        Me.alltabs.Name = "alltabs"
        Me.alltabs.SelectedIndex = 0
        Me.alltabs.Size = New System.Drawing.Size(438, 354)
        Me.alltabs.TabIndex = 8
        '
        'tabSettings
        '
        Me.tabSettings.Controls.Add(Me.TableLayoutPanel1)
        Me.tabSettings.Location = New System.Drawing.Point(4, 22)
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.Size = New System.Drawing.Size(430, 328)
        Me.tabSettings.TabIndex = 1
        Me.tabSettings.Text = "Settings"
        Me.tabSettings.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.Controls.Add(Me.pickComments, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.chkForceBase, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.pickUnits, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkStop, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkBlknums, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.chkDigits, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.pickDigits, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.txtDir, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.bnDirPick, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.cbLoadCNC, 0, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(430, 328)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'txtDir
        '
        Me.txtDir.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDir.Location = New System.Drawing.Point(92, 4)
        Me.txtDir.Name = "txtDir"
        Me.txtDir.Size = New System.Drawing.Size(303, 20)
        Me.txtDir.TabIndex = 35
        '
        'bnDirPick
        '
        Me.bnDirPick.AutoSize = True
        Me.bnDirPick.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.bnDirPick.Location = New System.Drawing.Point(401, 3)
        Me.bnDirPick.Name = "bnDirPick"
        Me.bnDirPick.Size = New System.Drawing.Size(26, 23)
        Me.bnDirPick.TabIndex = 36
        Me.bnDirPick.Text = "..."
        Me.bnDirPick.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.FlowLayoutPanel1, 2)
        Me.FlowLayoutPanel1.Controls.Add(Me.chkToolFeeds)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdToolSettings)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 202)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(398, 33)
        Me.FlowLayoutPanel1.TabIndex = 34
        '
        'cbLoadCNC
        '
        Me.cbLoadCNC.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbLoadCNC.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.cbLoadCNC, 2)
        Me.cbLoadCNC.Location = New System.Drawing.Point(3, 86)
        Me.cbLoadCNC.Name = "cbLoadCNC"
        Me.cbLoadCNC.Size = New System.Drawing.Size(392, 17)
        Me.cbLoadCNC.TabIndex = 37
        Me.cbLoadCNC.Text = "Set CNC main program"
        Me.cbLoadCNC.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.STEPNCExplorer.My.Resources.Resources.lorvelio_logo
        Me.PictureBox1.Location = New System.Drawing.Point(476, 266)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(81, 100)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 9
        Me.PictureBox1.TabStop = False
        '
        'DlgExportLorvelio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(571, 379)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.alltabs)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.OKButton)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(184, 250)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DlgExportLorvelio"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Configure Lorvelio Load"
        Me.alltabs.ResumeLayout(False)
        Me.tabSettings.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
    Protected WithEvents btnCancel As System.Windows.Forms.Button
    Protected WithEvents Label2 As System.Windows.Forms.Label
    Protected WithEvents OKButton As System.Windows.Forms.Button
    Protected WithEvents chkBlknums As System.Windows.Forms.CheckBox
    Protected WithEvents chkDigits As System.Windows.Forms.CheckBox
    Protected WithEvents chkStop As System.Windows.Forms.CheckBox
    Protected WithEvents pickDigits As System.Windows.Forms.ComboBox
    Protected dlgFileSave As System.Windows.Forms.SaveFileDialog
    Protected WithEvents chkForceBase As System.Windows.Forms.CheckBox
    Protected WithEvents cmdToolSettings As System.Windows.Forms.Button
    Protected WithEvents chkToolFeeds As System.Windows.Forms.CheckBox
    Protected WithEvents pickComments As System.Windows.Forms.ComboBox
    Protected WithEvents Label3 As System.Windows.Forms.Label
    Protected WithEvents pickUnits As System.Windows.Forms.ComboBox
    Friend WithEvents alltabs As System.Windows.Forms.TabControl
    Friend WithEvents tabSettings As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Protected WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDir As System.Windows.Forms.TextBox
    Friend WithEvents bnDirPick As System.Windows.Forms.Button
    Friend WithEvents cbLoadCNC As System.Windows.Forms.CheckBox
    Friend WithEvents dlgDirBrowse As System.Windows.Forms.FolderBrowserDialog
End Class
