<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DlgMakeSurfTex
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
	Protected WithEvents CancelButton_Renamed As System.Windows.Forms.Button
	Protected WithEvents OKButton As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.txtValue = New System.Windows.Forms.TextBox
		Me.txtMethod = New System.Windows.Forms.ComboBox
		Me.txtLabel = New System.Windows.Forms.ComboBox
		Me.CancelButton_Renamed = New System.Windows.Forms.Button
		Me.OKButton = New System.Windows.Forms.Button
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.lblUnits = New System.Windows.Forms.Label
		Me.lstFace = New STEPNCExplorer.CtlFaceManager
		Me.strip_viewmode = New STEPNCExplorer.ToolStripEx
		Me.tb_pickface = New System.Windows.Forms.ToolStripButton
		Me.tb_rotate = New System.Windows.Forms.ToolStripButton
		Me.tb_pan = New System.Windows.Forms.ToolStripButton
		Me.strip_viewmode.SuspendLayout()
		Me.SuspendLayout()
		'
		'txtValue
		'
		Me.txtValue.Location = New System.Drawing.Point(237, 47)
		Me.txtValue.Name = "txtValue"
		Me.txtValue.Size = New System.Drawing.Size(124, 20)
		Me.txtValue.TabIndex = 44
		Me.ToolTip1.SetToolTip(Me.txtValue, "The numeric value of the surface texture parameter")
		'
		'txtMethod
		'
		Me.txtMethod.FormattingEnabled = True
		Me.txtMethod.Location = New System.Drawing.Point(237, 73)
		Me.txtMethod.Name = "txtMethod"
		Me.txtMethod.Size = New System.Drawing.Size(124, 21)
		Me.txtMethod.TabIndex = 48
		Me.ToolTip1.SetToolTip(Me.txtMethod, "The specification that defines the parameter and measuring method")
		'
		'txtLabel
		'
		Me.txtLabel.FormattingEnabled = True
		Me.txtLabel.Location = New System.Drawing.Point(186, 8)
		Me.txtLabel.Name = "txtLabel"
		Me.txtLabel.Size = New System.Drawing.Size(255, 21)
		Me.txtLabel.TabIndex = 49
		Me.ToolTip1.SetToolTip(Me.txtLabel, "Select a surface texture parameter or type in your own")
		'
		'CancelButton_Renamed
		'
		Me.CancelButton_Renamed.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.CancelButton_Renamed.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
		Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CancelButton_Renamed.Location = New System.Drawing.Point(234, 202)
		Me.CancelButton_Renamed.Name = "CancelButton_Renamed"
		Me.CancelButton_Renamed.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CancelButton_Renamed.Size = New System.Drawing.Size(81, 25)
		Me.CancelButton_Renamed.TabIndex = 1
		Me.CancelButton_Renamed.Text = "Cancel"
		Me.CancelButton_Renamed.UseVisualStyleBackColor = False
		'
		'OKButton
		'
		Me.OKButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.OKButton.BackColor = System.Drawing.SystemColors.Control
		Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
		Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OKButton.Location = New System.Drawing.Point(132, 202)
		Me.OKButton.Name = "OKButton"
		Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OKButton.Size = New System.Drawing.Size(81, 25)
		Me.OKButton.TabIndex = 0
		Me.OKButton.Text = "OK"
		Me.OKButton.UseVisualStyleBackColor = False
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(194, 50)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(37, 13)
		Me.Label1.TabIndex = 43
		Me.Label1.Text = "Value:"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(186, 76)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(46, 13)
		Me.Label3.TabIndex = 45
		Me.Label3.Text = "Method:"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblUnits
		'
		Me.lblUnits.AutoSize = True
		Me.lblUnits.Location = New System.Drawing.Point(367, 50)
		Me.lblUnits.Name = "lblUnits"
		Me.lblUnits.Size = New System.Drawing.Size(29, 13)
		Me.lblUnits.TabIndex = 47
		Me.lblUnits.Text = "units"
		Me.lblUnits.Visible = False
		'
		'lstFace
		'
		Me.lstFace.Location = New System.Drawing.Point(12, 8)
		Me.lstFace.Name = "lstFace"
		Me.lstFace.Size = New System.Drawing.Size(168, 173)
		Me.lstFace.TabIndex = 50
		'
		'strip_viewmode
		'
		Me.strip_viewmode.Dock = System.Windows.Forms.DockStyle.None
		Me.strip_viewmode.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.strip_viewmode.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tb_pickface, Me.tb_rotate, Me.tb_pan})
		Me.strip_viewmode.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
		Me.strip_viewmode.Location = New System.Drawing.Point(409, 107)
		Me.strip_viewmode.Name = "strip_viewmode"
		Me.strip_viewmode.Size = New System.Drawing.Size(24, 71)
		Me.strip_viewmode.TabIndex = 51
		Me.strip_viewmode.Text = "Pick Faces"
		'
		'tb_pickface
		'
		Me.tb_pickface.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tb_pickface.Image = My.Resources.Resources.PickFace
		Me.tb_pickface.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tb_pickface.Name = "tb_pickface"
		Me.tb_pickface.Size = New System.Drawing.Size(22, 20)
		Me.tb_pickface.Text = "Pick Faces"
		'
		'tb_rotate
		'
		Me.tb_rotate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tb_rotate.Image = My.Resources.Resources.MoveOrbit
		Me.tb_rotate.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tb_rotate.Name = "tb_rotate"
		Me.tb_rotate.Size = New System.Drawing.Size(22, 20)
		Me.tb_rotate.Text = "Rotate"
		'
		'tb_pan
		'
		Me.tb_pan.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tb_pan.Image = My.Resources.Resources.MovePan
		Me.tb_pan.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tb_pan.Name = "tb_pan"
		Me.tb_pan.Size = New System.Drawing.Size(22, 20)
		Me.tb_pan.Text = "Pan"
		'
		'DlgMakeSurfTex
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.ClientSize = New System.Drawing.Size(447, 239)
		Me.Controls.Add(Me.strip_viewmode)
		Me.Controls.Add(Me.lstFace)
		Me.Controls.Add(Me.txtLabel)
		Me.Controls.Add(Me.txtMethod)
		Me.Controls.Add(Me.lblUnits)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.txtValue)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.CancelButton_Renamed)
		Me.Controls.Add(Me.OKButton)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(184, 250)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "DlgMakeSurfTex"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Define Surface Texture"
		Me.strip_viewmode.ResumeLayout(False)
		Me.strip_viewmode.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Protected WithEvents Label1 As System.Windows.Forms.Label
	Protected WithEvents txtValue As System.Windows.Forms.TextBox
	Protected WithEvents Label3 As System.Windows.Forms.Label
	Protected WithEvents lblUnits As System.Windows.Forms.Label
	Protected WithEvents txtMethod As System.Windows.Forms.ComboBox
	Protected WithEvents txtLabel As System.Windows.Forms.ComboBox
	Friend WithEvents lstFace As CtlFaceManager
	Friend WithEvents strip_viewmode As ToolStripEx
	Friend WithEvents tb_pickface As System.Windows.Forms.ToolStripButton
	Friend WithEvents tb_rotate As System.Windows.Forms.ToolStripButton
	Friend WithEvents tb_pan As System.Windows.Forms.ToolStripButton
#End Region 
End Class
