<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DlgFaceManageComp
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblCallout = New System.Windows.Forms.Label
        Me.pixCallout = New System.Windows.Forms.PictureBox
        Me.OKButton = New System.Windows.Forms.Button
        Me.strip_viewmode = New STEPNCExplorer.ToolStripEx
        Me.tb_pickface = New System.Windows.Forms.ToolStripButton
        Me.tb_rotate = New System.Windows.Forms.ToolStripButton
        Me.tb_pan = New System.Windows.Forms.ToolStripButton
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Face3 = New STEPNCExplorer.CtlFaceSingle
        Me.Face2 = New STEPNCExplorer.CtlFaceSingle
        Me.Face1 = New STEPNCExplorer.CtlFaceSingle
        Me.CmdCancel = New System.Windows.Forms.Button
        CType(Me.pixCallout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.strip_viewmode.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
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
        Me.OKButton.Location = New System.Drawing.Point(31, 221)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKButton.Size = New System.Drawing.Size(75, 24)
        Me.OKButton.TabIndex = 47
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'strip_viewmode
        '
        Me.strip_viewmode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.strip_viewmode.Dock = System.Windows.Forms.DockStyle.None
        Me.strip_viewmode.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.strip_viewmode.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tb_pickface, Me.tb_rotate, Me.tb_pan})
        Me.strip_viewmode.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.strip_viewmode.Location = New System.Drawing.Point(211, 39)
        Me.strip_viewmode.Name = "strip_viewmode"
        Me.strip_viewmode.Size = New System.Drawing.Size(24, 71)
        Me.strip_viewmode.TabIndex = 49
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
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Face3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Face2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Face1, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(2, 39)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(200, 163)
        Me.TableLayoutPanel1.TabIndex = 50
        '
        'Face3
        '
        Me.Face3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Face3.EnablePick = False
        Me.Face3.FaceID = CType(0, Long)
        Me.Face3.Label = "Pick Third Face"
        Me.Face3.Location = New System.Drawing.Point(3, 111)
        Me.Face3.Name = "Face3"
        Me.Face3.Size = New System.Drawing.Size(194, 48)
        Me.Face3.TabIndex = 2
        '
        'Face2
        '
        Me.Face2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Face2.EnablePick = False
        Me.Face2.FaceID = CType(0, Long)
        Me.Face2.Label = "Pick Second Face"
        Me.Face2.Location = New System.Drawing.Point(3, 57)
        Me.Face2.Name = "Face2"
        Me.Face2.Size = New System.Drawing.Size(194, 48)
        Me.Face2.TabIndex = 1
        '
        'Face1
        '
        Me.Face1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Face1.EnablePick = False
        Me.Face1.FaceID = CType(0, Long)
        Me.Face1.Label = "Pick First Face"
        Me.Face1.Location = New System.Drawing.Point(3, 3)
        Me.Face1.Name = "Face1"
        Me.Face1.Size = New System.Drawing.Size(194, 48)
        Me.Face1.TabIndex = 0
        '
        'CmdCancel
        '
        Me.CmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.CmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdCancel.Location = New System.Drawing.Point(124, 221)
        Me.CmdCancel.Name = "CmdCancel"
        Me.CmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdCancel.Size = New System.Drawing.Size(75, 24)
        Me.CmdCancel.TabIndex = 51
        Me.CmdCancel.Text = "Cancel"
        Me.CmdCancel.UseVisualStyleBackColor = False
        '
        'DlgFaceManageComp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CancelButton = Me.CmdCancel
        Me.ClientSize = New System.Drawing.Size(235, 257)
        Me.Controls.Add(Me.CmdCancel)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.strip_viewmode)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.pixCallout)
        Me.Controls.Add(Me.lblCallout)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Location = New System.Drawing.Point(184, 250)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DlgFaceManageComp"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Edit Measurement Faces"
        CType(Me.pixCallout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.strip_viewmode.ResumeLayout(False)
        Me.strip_viewmode.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected ToolTip1 As System.Windows.Forms.ToolTip
    Protected WithEvents lblCallout As System.Windows.Forms.Label
    Protected WithEvents pixCallout As System.Windows.Forms.PictureBox
    Protected WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents strip_viewmode As STEPNCExplorer.ToolStripEx
    Friend WithEvents tb_pickface As System.Windows.Forms.ToolStripButton
    Friend WithEvents tb_rotate As System.Windows.Forms.ToolStripButton
    Friend WithEvents tb_pan As System.Windows.Forms.ToolStripButton
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Face3 As STEPNCExplorer.CtlFaceSingle
    Friend WithEvents Face2 As STEPNCExplorer.CtlFaceSingle
    Friend WithEvents Face1 As STEPNCExplorer.CtlFaceSingle
    Protected WithEvents CmdCancel As System.Windows.Forms.Button
End Class
