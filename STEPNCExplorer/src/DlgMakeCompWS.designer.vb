<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class DlgMakeCompWS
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
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtName = New System.Windows.Forms.TextBox
        Me.cbRef = New System.Windows.Forms.ComboBox
        Me.cbSetup = New System.Windows.Forms.ComboBox
        Me.CancelButton_Renamed = New System.Windows.Forms.Button
        Me.OKButton = New System.Windows.Forms.Button
        Me.grpRef = New System.Windows.Forms.GroupBox
        Me.grpName = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grpSetup = New System.Windows.Forms.GroupBox
        Me.Face1 = New STEPNCExplorer.CtlFaceSingle
        Me.Face2 = New STEPNCExplorer.CtlFaceSingle
        Me.Face3 = New STEPNCExplorer.CtlFaceSingle
        Me.strip_viewmode = New STEPNCExplorer.ToolStripEx
        Me.tb_pickface = New System.Windows.Forms.ToolStripButton
        Me.tb_rotate = New System.Windows.Forms.ToolStripButton
        Me.tb_pan = New System.Windows.Forms.ToolStripButton
        Me.grpRef.SuspendLayout()
        Me.grpName.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpSetup.SuspendLayout()
        Me.strip_viewmode.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(6, 19)
        Me.txtName.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(246, 20)
        Me.txtName.TabIndex = 44
        Me.ToolTip1.SetToolTip(Me.txtName, "The numeric value of the surface texture parameter")
        '
        'cbRef
        '
        Me.cbRef.FormattingEnabled = True
        Me.cbRef.Location = New System.Drawing.Point(5, 19)
        Me.cbRef.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.cbRef.Name = "cbRef"
        Me.cbRef.Size = New System.Drawing.Size(247, 21)
        Me.cbRef.TabIndex = 49
        Me.ToolTip1.SetToolTip(Me.cbRef, "Select a surface texture parameter or type in your own")
        '
        'cbSetup
        '
        Me.cbSetup.FormattingEnabled = True
        Me.cbSetup.Location = New System.Drawing.Point(5, 19)
        Me.cbSetup.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.cbSetup.Name = "cbSetup"
        Me.cbSetup.Size = New System.Drawing.Size(247, 21)
        Me.cbSetup.TabIndex = 49
        Me.ToolTip1.SetToolTip(Me.cbSetup, "Select a surface texture parameter or type in your own")
        '
        'CancelButton_Renamed
        '
        Me.CancelButton_Renamed.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CancelButton_Renamed.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
        Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelButton_Renamed.Location = New System.Drawing.Point(254, 244)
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
        Me.OKButton.Location = New System.Drawing.Point(152, 244)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKButton.Size = New System.Drawing.Size(81, 25)
        Me.OKButton.TabIndex = 0
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'grpRef
        '
        Me.grpRef.AutoSize = True
        Me.grpRef.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.grpRef.Controls.Add(Me.cbRef)
        Me.grpRef.Location = New System.Drawing.Point(209, 70)
        Me.grpRef.Name = "grpRef"
        Me.grpRef.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.grpRef.Size = New System.Drawing.Size(258, 53)
        Me.grpRef.TabIndex = 57
        Me.grpRef.TabStop = False
        Me.grpRef.Text = "Reference Frame"
        '
        'grpName
        '
        Me.grpName.AutoSize = True
        Me.grpName.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.grpName.Controls.Add(Me.txtName)
        Me.grpName.Location = New System.Drawing.Point(209, 12)
        Me.grpName.Name = "grpName"
        Me.grpName.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.grpName.Size = New System.Drawing.Size(258, 52)
        Me.grpName.TabIndex = 58
        Me.grpName.TabStop = False
        Me.grpName.Text = "Workingstep Name"
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSize = True
        Me.GroupBox1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox1.Controls.Add(Me.Face1)
        Me.GroupBox1.Controls.Add(Me.Face2)
        Me.GroupBox1.Controls.Add(Me.Face3)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBox1.Size = New System.Drawing.Size(192, 216)
        Me.GroupBox1.TabIndex = 59
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Associated Faces"
        '
        'grpSetup
        '
        Me.grpSetup.AutoSize = True
        Me.grpSetup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.grpSetup.Controls.Add(Me.cbSetup)
        Me.grpSetup.Location = New System.Drawing.Point(210, 129)
        Me.grpSetup.Name = "grpSetup"
        Me.grpSetup.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.grpSetup.Size = New System.Drawing.Size(258, 53)
        Me.grpSetup.TabIndex = 58
        Me.grpSetup.TabStop = False
        Me.grpSetup.Text = "Setup"
        '
        'Face1
        '
        Me.Face1.EnablePick = True
        Me.Face1.FaceID = CType(0, Long)
        Me.Face1.Label = "First Face"
        Me.Face1.Location = New System.Drawing.Point(6, 19)
        Me.Face1.Name = "Face1"
        Me.Face1.Size = New System.Drawing.Size(180, 49)
        Me.Face1.TabIndex = 53
        '
        'Face2
        '
        Me.Face2.EnablePick = False
        Me.Face2.FaceID = CType(0, Long)
        Me.Face2.Label = "Second Face"
        Me.Face2.Location = New System.Drawing.Point(6, 85)
        Me.Face2.Name = "Face2"
        Me.Face2.Size = New System.Drawing.Size(180, 49)
        Me.Face2.TabIndex = 54
        '
        'Face3
        '
        Me.Face3.EnablePick = False
        Me.Face3.FaceID = CType(0, Long)
        Me.Face3.Label = "Third Face"
        Me.Face3.Location = New System.Drawing.Point(6, 151)
        Me.Face3.Name = "Face3"
        Me.Face3.Size = New System.Drawing.Size(180, 49)
        Me.Face3.TabIndex = 55
        '
        'strip_viewmode
        '
        Me.strip_viewmode.Dock = System.Windows.Forms.DockStyle.None
        Me.strip_viewmode.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.strip_viewmode.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tb_pickface, Me.tb_rotate, Me.tb_pan})
        Me.strip_viewmode.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.strip_viewmode.Location = New System.Drawing.Point(446, 194)
        Me.strip_viewmode.Name = "strip_viewmode"
        Me.strip_viewmode.Size = New System.Drawing.Size(24, 71)
        Me.strip_viewmode.TabIndex = 51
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
        'DlgMakeCompWS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(487, 281)
        Me.Controls.Add(Me.grpSetup)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpName)
        Me.Controls.Add(Me.grpRef)
        Me.Controls.Add(Me.strip_viewmode)
        Me.Controls.Add(Me.CancelButton_Renamed)
        Me.Controls.Add(Me.OKButton)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(184, 250)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DlgMakeCompWS"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Add Compensation Workingstep"
        Me.grpRef.ResumeLayout(False)
        Me.grpName.ResumeLayout(False)
        Me.grpName.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.grpSetup.ResumeLayout(False)
        Me.strip_viewmode.ResumeLayout(False)
        Me.strip_viewmode.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents txtName As System.Windows.Forms.TextBox
    Protected WithEvents cbRef As System.Windows.Forms.ComboBox
    Friend WithEvents strip_viewmode As STEPNCExplorer.ToolStripEx
    Friend WithEvents tb_pickface As System.Windows.Forms.ToolStripButton
    Friend WithEvents tb_rotate As System.Windows.Forms.ToolStripButton
    Friend WithEvents tb_pan As System.Windows.Forms.ToolStripButton
    Friend WithEvents Face1 As STEPNCExplorer.CtlFaceSingle
    Friend WithEvents Face2 As STEPNCExplorer.CtlFaceSingle
    Friend WithEvents Face3 As STEPNCExplorer.CtlFaceSingle
    Friend WithEvents grpRef As System.Windows.Forms.GroupBox
    Friend WithEvents grpName As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grpSetup As System.Windows.Forms.GroupBox
    Protected WithEvents cbSetup As System.Windows.Forms.ComboBox
#End Region
End Class
