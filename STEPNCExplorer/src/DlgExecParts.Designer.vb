<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class DlgExecParts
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
	Protected WithEvents CancelButton_Renamed As System.Windows.Forms.Button
	Protected WithEvents OKButton As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.CancelButton_Renamed = New System.Windows.Forms.Button
        Me.OKButton = New System.Windows.Forms.Button
        Me.lstAsIs = New STEPNCExplorer.CtlWorkpiecePick()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lstToBe = New STEPNCExplorer.CtlWorkpiecePick()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lstDelta = New STEPNCExplorer.CtlWorkpiecePick()
        Me.lblInheritAsis = New System.Windows.Forms.Label
        Me.labInheritTobe = New System.Windows.Forms.Label
        Me.labInheritDelta = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'CancelButton_Renamed
        '
        Me.CancelButton_Renamed.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CancelButton_Renamed.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
        Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelButton_Renamed.Location = New System.Drawing.Point(232, 330)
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
        Me.OKButton.Location = New System.Drawing.Point(128, 330)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKButton.Size = New System.Drawing.Size(81, 25)
        Me.OKButton.TabIndex = 0
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'lstAsIs
        '
        Me.lstAsIs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstAsIs.FormattingEnabled = True
        Me.lstAsIs.Location = New System.Drawing.Point(6, 19)
        Me.lstAsIs.Name = "lstAsIs"
        Me.lstAsIs.SelectedWorkpiece = CType(0, Long)
        Me.lstAsIs.Size = New System.Drawing.Size(404, 21)
        Me.lstAsIs.TabIndex = 54
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lblInheritAsis)
        Me.GroupBox1.Controls.Add(Me.lstAsIs)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(416, 77)
        Me.GroupBox1.TabIndex = 55
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "As-Is  (Before Machining)"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.labInheritTobe)
        Me.GroupBox2.Controls.Add(Me.lstToBe)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 116)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(416, 80)
        Me.GroupBox2.TabIndex = 56
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "To-Be (After Machining)"
        '
        'lstToBe
        '
        Me.lstToBe.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstToBe.FormattingEnabled = True
        Me.lstToBe.Location = New System.Drawing.Point(6, 19)
        Me.lstToBe.Name = "lstToBe"
        Me.lstToBe.SelectedWorkpiece = CType(0, Long)
        Me.lstToBe.Size = New System.Drawing.Size(404, 21)
        Me.lstToBe.TabIndex = 54
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.labInheritDelta)
        Me.GroupBox3.Controls.Add(Me.lstDelta)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 223)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(416, 78)
        Me.GroupBox3.TabIndex = 57
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Delta (Change During Machining)"
        '
        'lstDelta
        '
        Me.lstDelta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstDelta.FormattingEnabled = True
        Me.lstDelta.Location = New System.Drawing.Point(6, 19)
        Me.lstDelta.Name = "lstDelta"
        Me.lstDelta.SelectedWorkpiece = CType(0, Long)
        Me.lstDelta.Size = New System.Drawing.Size(404, 21)
        Me.lstDelta.TabIndex = 54
        '
        'lblInheritAsis
        '
        Me.lblInheritAsis.AutoSize = True
        Me.lblInheritAsis.Location = New System.Drawing.Point(15, 52)
        Me.lblInheritAsis.Name = "lblInheritAsis"
        Me.lblInheritAsis.Size = New System.Drawing.Size(39, 13)
        Me.lblInheritAsis.TabIndex = 55
        Me.lblInheritAsis.Text = "Label1"
        '
        'labInheritTobe
        '
        Me.labInheritTobe.AutoSize = True
        Me.labInheritTobe.Location = New System.Drawing.Point(15, 50)
        Me.labInheritTobe.Name = "labInheritTobe"
        Me.labInheritTobe.Size = New System.Drawing.Size(39, 13)
        Me.labInheritTobe.TabIndex = 56
        Me.labInheritTobe.Text = "Label2"
        '
        'labInheritDelta
        '
        Me.labInheritDelta.AutoSize = True
        Me.labInheritDelta.Location = New System.Drawing.Point(15, 52)
        Me.labInheritDelta.Name = "labInheritDelta"
        Me.labInheritDelta.Size = New System.Drawing.Size(39, 13)
        Me.labInheritDelta.TabIndex = 57
        Me.labInheritDelta.Text = "Label3"
        '
        'DlgExecParts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(440, 367)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.CancelButton_Renamed)
        Me.Controls.Add(Me.OKButton)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(184, 250)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DlgExecParts"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "In-Process Workpieces"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents lstAsIs As CtlWorkpiecePick
    Protected WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Protected WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Protected WithEvents lstToBe As CtlWorkpiecePick
    Protected WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Protected WithEvents lstDelta As CtlWorkpiecePick
    Friend WithEvents lblInheritAsis As System.Windows.Forms.Label
    Friend WithEvents labInheritTobe As System.Windows.Forms.Label
    Friend WithEvents labInheritDelta As System.Windows.Forms.Label
#End Region 
End Class
