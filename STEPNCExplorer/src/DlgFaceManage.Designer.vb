<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class DlgFaceManage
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
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblCallout = New System.Windows.Forms.Label
        Me.pixCallout = New System.Windows.Forms.PictureBox
        Me.OKButton = New System.Windows.Forms.Button
        Me.lstFace = New STEPNCExplorer.CtlFaceManager
        Me.strip_viewmode = New STEPNCExplorer.ToolStripEx
        Me.tb_pickface = New System.Windows.Forms.ToolStripButton
        Me.tb_rotate = New System.Windows.Forms.ToolStripButton
        Me.tb_pan = New System.Windows.Forms.ToolStripButton
        CType(Me.pixCallout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.strip_viewmode.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCallout
        '
        Me.lblCallout.AutoSize = True
        Me.lblCallout.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblCallout.Location = New System.Drawing.Point(40, 9)
        Me.lblCallout.Name = "lblCallout"
        Me.lblCallout.Size = New System.Drawing.Size(39, 13)
        Me.lblCallout.TabIndex = 44
        Me.lblCallout.Text = "Label1"
        '
        'pixCallout
        '
        Me.pixCallout.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pixCallout.Location = New System.Drawing.Point(2, 0)
        Me.pixCallout.Name = "pixCallout"
        Me.pixCallout.Size = New System.Drawing.Size(32, 30)
        Me.pixCallout.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pixCallout.TabIndex = 45
        Me.pixCallout.TabStop = False
        '
        'OKButton
        '
        Me.OKButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.OKButton.BackColor = System.Drawing.SystemColors.Control
        Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKButton.Location = New System.Drawing.Point(88, 350)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKButton.Size = New System.Drawing.Size(75, 24)
        Me.OKButton.TabIndex = 47
        Me.OKButton.Text = "Done"
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'lstFace
        '
        Me.lstFace.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstFace.EnableAddNearby = True
        Me.lstFace.EnablePick = False
        Me.lstFace.Label = "Pick Faces"
        Me.lstFace.Location = New System.Drawing.Point(0, 39)
        Me.lstFace.Name = "lstFace"
        Me.lstFace.Size = New System.Drawing.Size(224, 301)
        Me.lstFace.TabIndex = 48
        '
        'strip_viewmode
        '
        Me.strip_viewmode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.strip_viewmode.Dock = System.Windows.Forms.DockStyle.None
        Me.strip_viewmode.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.strip_viewmode.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tb_pickface, Me.tb_rotate, Me.tb_pan})
        Me.strip_viewmode.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.strip_viewmode.Location = New System.Drawing.Point(227, 39)
        Me.strip_viewmode.Name = "strip_viewmode"
        Me.strip_viewmode.Size = New System.Drawing.Size(24, 71)
        Me.strip_viewmode.TabIndex = 49
        Me.strip_viewmode.Text = "Pick Faces"
        '
        'tb_pickface
        '
        Me.tb_pickface.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_pickface.Image = Global.STEPNCExplorer.My.Resources.Resources.PickFace
        Me.tb_pickface.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_pickface.Name = "tb_pickface"
        Me.tb_pickface.Size = New System.Drawing.Size(22, 20)
        Me.tb_pickface.Text = "Pick Faces"
        '
        'tb_rotate
        '
        Me.tb_rotate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_rotate.Image = Global.STEPNCExplorer.My.Resources.Resources.MoveOrbit
        Me.tb_rotate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_rotate.Name = "tb_rotate"
        Me.tb_rotate.Size = New System.Drawing.Size(22, 20)
        Me.tb_rotate.Text = "Rotate"
        '
        'tb_pan
        '
        Me.tb_pan.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_pan.Image = Global.STEPNCExplorer.My.Resources.Resources.MovePan
        Me.tb_pan.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_pan.Name = "tb_pan"
        Me.tb_pan.Size = New System.Drawing.Size(22, 20)
        Me.tb_pan.Text = "Pan"
        '
        'DlgFaceManage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(251, 379)
        Me.Controls.Add(Me.strip_viewmode)
        Me.Controls.Add(Me.lstFace)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.pixCallout)
        Me.Controls.Add(Me.lblCallout)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Location = New System.Drawing.Point(184, 250)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DlgFaceManage"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Manage Faces"
        CType(Me.pixCallout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.strip_viewmode.ResumeLayout(False)
        Me.strip_viewmode.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents lblCallout As System.Windows.Forms.Label
    Protected WithEvents pixCallout As System.Windows.Forms.PictureBox
    Protected WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents lstFace As STEPNCExplorer.CtlFaceManager
    Friend WithEvents strip_viewmode As STEPNCExplorer.ToolStripEx
    Friend WithEvents tb_pickface As System.Windows.Forms.ToolStripButton
    Friend WithEvents tb_rotate As System.Windows.Forms.ToolStripButton
    Friend WithEvents tb_pan As System.Windows.Forms.ToolStripButton
#End Region 
End Class
