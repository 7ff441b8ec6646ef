<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DlgMakeDatum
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

    Protected ToolTip1 As System.Windows.Forms.ToolTip
    Protected WithEvents CancelButton_Renamed As System.Windows.Forms.Button
    Protected WithEvents OKButton As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CancelButton_Renamed = New System.Windows.Forms.Button()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.optDatumC = New System.Windows.Forms.RadioButton()
        Me.optDatumB = New System.Windows.Forms.RadioButton()
        Me.optDatumA = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optNone = New System.Windows.Forms.RadioButton()
        Me.optLMC = New System.Windows.Forms.RadioButton()
        Me.optMMC = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optDatumOther = New System.Windows.Forms.RadioButton()
        Me.txtDatLab = New System.Windows.Forms.TextBox()
        Me.strip_viewmode = New STEPNCExplorer.ToolStripEx()
        Me.tb_pickface = New System.Windows.Forms.ToolStripButton()
        Me.tb_rotate = New System.Windows.Forms.ToolStripButton()
        Me.tb_pan = New System.Windows.Forms.ToolStripButton()
        Me.lstFace = New STEPNCExplorer.CtlFaceManager()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.strip_viewmode.SuspendLayout()
        Me.SuspendLayout()
        '
        'CancelButton_Renamed
        '
        Me.CancelButton_Renamed.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
        Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelButton_Renamed.Location = New System.Drawing.Point(227, 215)
        Me.CancelButton_Renamed.Name = "CancelButton_Renamed"
        Me.CancelButton_Renamed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CancelButton_Renamed.Size = New System.Drawing.Size(81, 25)
        Me.CancelButton_Renamed.TabIndex = 1
        Me.CancelButton_Renamed.Text = "Cancel"
        Me.CancelButton_Renamed.UseVisualStyleBackColor = False
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.SystemColors.Control
        Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKButton.Location = New System.Drawing.Point(122, 215)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKButton.Size = New System.Drawing.Size(81, 25)
        Me.OKButton.TabIndex = 0
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'optDatumC
        '
        Me.optDatumC.AutoSize = True
        Me.optDatumC.Location = New System.Drawing.Point(87, 19)
        Me.optDatumC.Name = "optDatumC"
        Me.optDatumC.Size = New System.Drawing.Size(32, 17)
        Me.optDatumC.TabIndex = 2
        Me.optDatumC.TabStop = True
        Me.optDatumC.Text = "C"
        Me.optDatumC.UseVisualStyleBackColor = True
        '
        'optDatumB
        '
        Me.optDatumB.AutoSize = True
        Me.optDatumB.Location = New System.Drawing.Point(49, 19)
        Me.optDatumB.Name = "optDatumB"
        Me.optDatumB.Size = New System.Drawing.Size(32, 17)
        Me.optDatumB.TabIndex = 1
        Me.optDatumB.TabStop = True
        Me.optDatumB.Text = "B"
        Me.optDatumB.UseVisualStyleBackColor = True
        '
        'optDatumA
        '
        Me.optDatumA.AutoSize = True
        Me.optDatumA.Location = New System.Drawing.Point(11, 19)
        Me.optDatumA.Name = "optDatumA"
        Me.optDatumA.Size = New System.Drawing.Size(32, 17)
        Me.optDatumA.TabIndex = 0
        Me.optDatumA.TabStop = True
        Me.optDatumA.Text = "A"
        Me.optDatumA.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optNone)
        Me.GroupBox1.Controls.Add(Me.optLMC)
        Me.GroupBox1.Controls.Add(Me.optMMC)
        Me.GroupBox1.Location = New System.Drawing.Point(192, 91)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(178, 90)
        Me.GroupBox1.TabIndex = 43
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Modifier"
        '
        'optNone
        '
        Me.optNone.AutoSize = True
        Me.optNone.Location = New System.Drawing.Point(9, 65)
        Me.optNone.Name = "optNone"
        Me.optNone.Size = New System.Drawing.Size(51, 17)
        Me.optNone.TabIndex = 2
        Me.optNone.TabStop = True
        Me.optNone.Text = "None"
        Me.optNone.UseVisualStyleBackColor = True
        '
        'optLMC
        '
        Me.optLMC.AutoSize = True
        Me.optLMC.Location = New System.Drawing.Point(9, 42)
        Me.optLMC.Name = "optLMC"
        Me.optLMC.Size = New System.Drawing.Size(138, 17)
        Me.optLMC.TabIndex = 1
        Me.optLMC.TabStop = True
        Me.optLMC.Text = "Least Material Condition"
        Me.optLMC.UseVisualStyleBackColor = True
        '
        'optMMC
        '
        Me.optMMC.AutoSize = True
        Me.optMMC.Location = New System.Drawing.Point(9, 19)
        Me.optMMC.Name = "optMMC"
        Me.optMMC.Size = New System.Drawing.Size(156, 17)
        Me.optMMC.TabIndex = 0
        Me.optMMC.TabStop = True
        Me.optMMC.Text = "Maximum Material Condition"
        Me.optMMC.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optDatumOther)
        Me.GroupBox2.Controls.Add(Me.txtDatLab)
        Me.GroupBox2.Controls.Add(Me.optDatumC)
        Me.GroupBox2.Controls.Add(Me.optDatumB)
        Me.GroupBox2.Controls.Add(Me.optDatumA)
        Me.GroupBox2.Location = New System.Drawing.Point(192, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(178, 77)
        Me.GroupBox2.TabIndex = 44
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Datum"
        '
        'optDatumOther
        '
        Me.optDatumOther.AutoSize = True
        Me.optDatumOther.Location = New System.Drawing.Point(11, 44)
        Me.optDatumOther.Name = "optDatumOther"
        Me.optDatumOther.Size = New System.Drawing.Size(14, 13)
        Me.optDatumOther.TabIndex = 4
        Me.optDatumOther.TabStop = True
        Me.optDatumOther.UseVisualStyleBackColor = True
        '
        'txtDatLab
        '
        Me.txtDatLab.Location = New System.Drawing.Point(31, 41)
        Me.txtDatLab.Name = "txtDatLab"
        Me.txtDatLab.Size = New System.Drawing.Size(44, 20)
        Me.txtDatLab.TabIndex = 3
        '
        'strip_viewmode
        '
        Me.strip_viewmode.Dock = System.Windows.Forms.DockStyle.None
        Me.strip_viewmode.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.strip_viewmode.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tb_pickface, Me.tb_rotate, Me.tb_pan})
        Me.strip_viewmode.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.strip_viewmode.Location = New System.Drawing.Point(391, 9)
        Me.strip_viewmode.Name = "strip_viewmode"
        Me.strip_viewmode.Size = New System.Drawing.Size(24, 71)
        Me.strip_viewmode.TabIndex = 46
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
        'lstFace
        '
        Me.lstFace.EnablePick = False
        Me.lstFace.Label = "Pick Faces"
        Me.lstFace.Location = New System.Drawing.Point(12, 9)
        Me.lstFace.Name = "lstFace"
        Me.lstFace.Size = New System.Drawing.Size(168, 173)
        Me.lstFace.TabIndex = 45
        '
        'DlgMakeDatum
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(430, 252)
        Me.Controls.Add(Me.strip_viewmode)
        Me.Controls.Add(Me.lstFace)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.CancelButton_Renamed)
        Me.Controls.Add(Me.OKButton)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(184, 250)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DlgMakeDatum"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Define Datum"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.strip_viewmode.ResumeLayout(False)
        Me.strip_viewmode.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents optDatumC As System.Windows.Forms.RadioButton
    Protected WithEvents optDatumB As System.Windows.Forms.RadioButton
    Protected WithEvents optDatumA As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optNone As System.Windows.Forms.RadioButton
    Friend WithEvents optLMC As System.Windows.Forms.RadioButton
    Friend WithEvents optMMC As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optDatumOther As System.Windows.Forms.RadioButton
    Friend WithEvents txtDatLab As System.Windows.Forms.TextBox
    Friend WithEvents lstFace As CtlFaceManager
    Friend WithEvents strip_viewmode As STEPNCExplorer.ToolStripEx
    Friend WithEvents tb_pickface As System.Windows.Forms.ToolStripButton
    Friend WithEvents tb_rotate As System.Windows.Forms.ToolStripButton
    Friend WithEvents tb_pan As System.Windows.Forms.ToolStripButton
End Class
