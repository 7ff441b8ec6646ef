<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DlgExecTool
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
    Protected WithEvents lstTool As CtlToolPick
    Protected WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.CancelButton_Renamed = New System.Windows.Forms.Button
        Me.OKButton = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkCompat = New System.Windows.Forms.CheckBox
        Me.lstTool = New STEPNCExplorer.CtlToolPick
        Me.chkType = New System.Windows.Forms.CheckBox
        Me.chkDia = New System.Windows.Forms.CheckBox
        Me.chkLen = New System.Windows.Forms.CheckBox
        Me.chkRad = New System.Windows.Forms.CheckBox
        Me.chkFlute = New System.Windows.Forms.CheckBox
        Me.chkMan = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CancelButton_Renamed
        '
        Me.CancelButton_Renamed.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CancelButton_Renamed.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
        Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelButton_Renamed.Location = New System.Drawing.Point(232, 244)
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
        Me.OKButton.Location = New System.Drawing.Point(128, 244)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKButton.Size = New System.Drawing.Size(81, 25)
        Me.OKButton.TabIndex = 0
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.chkMan)
        Me.GroupBox1.Controls.Add(Me.chkFlute)
        Me.GroupBox1.Controls.Add(Me.chkRad)
        Me.GroupBox1.Controls.Add(Me.chkLen)
        Me.GroupBox1.Controls.Add(Me.chkDia)
        Me.GroupBox1.Controls.Add(Me.chkType)
        Me.GroupBox1.Controls.Add(Me.chkCompat)
        Me.GroupBox1.Controls.Add(Me.lstTool)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(416, 226)
        Me.GroupBox1.TabIndex = 55
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Tool Used by Workingstep"
        '
        'chkCompat
        '
        Me.chkCompat.AutoSize = True
        Me.chkCompat.Checked = True
        Me.chkCompat.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCompat.Location = New System.Drawing.Point(20, 54)
        Me.chkCompat.Name = "chkCompat"
        Me.chkCompat.Size = New System.Drawing.Size(195, 17)
        Me.chkCompat.TabIndex = 55
        Me.chkCompat.Text = "Show tools with matching properties"
        Me.chkCompat.UseVisualStyleBackColor = True
        '
        'lstTool
        '
        Me.lstTool.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstTool.FormattingEnabled = True
        Me.lstTool.Location = New System.Drawing.Point(6, 19)
        Me.lstTool.MatchDiam = False
        Me.lstTool.MatchFluteCnt = False
        Me.lstTool.MatchLen = False
        Me.lstTool.MatchManuf = False
        Me.lstTool.MatchRadius = False
        Me.lstTool.MatchType = False
        Me.lstTool.Name = "lstTool"
        Me.lstTool.SelectedTool = CType(0, Long)
        Me.lstTool.Size = New System.Drawing.Size(404, 21)
        Me.lstTool.TabIndex = 54
        '
        'chkType
        '
        Me.chkType.AutoSize = True
        Me.chkType.Location = New System.Drawing.Point(68, 77)
        Me.chkType.Name = "chkType"
        Me.chkType.Size = New System.Drawing.Size(74, 17)
        Me.chkType.TabIndex = 56
        Me.chkType.Text = "Tool Type"
        Me.chkType.UseVisualStyleBackColor = True
        '
        'chkDia
        '
        Me.chkDia.AutoSize = True
        Me.chkDia.Location = New System.Drawing.Point(68, 100)
        Me.chkDia.Name = "chkDia"
        Me.chkDia.Size = New System.Drawing.Size(68, 17)
        Me.chkDia.TabIndex = 57
        Me.chkDia.Text = "Diameter"
        Me.chkDia.UseVisualStyleBackColor = True
        '
        'chkLen
        '
        Me.chkLen.AutoSize = True
        Me.chkLen.Location = New System.Drawing.Point(68, 123)
        Me.chkLen.Name = "chkLen"
        Me.chkLen.Size = New System.Drawing.Size(59, 17)
        Me.chkLen.TabIndex = 58
        Me.chkLen.Text = "Length"
        Me.chkLen.UseVisualStyleBackColor = True
        '
        'chkRad
        '
        Me.chkRad.AutoSize = True
        Me.chkRad.Location = New System.Drawing.Point(68, 146)
        Me.chkRad.Name = "chkRad"
        Me.chkRad.Size = New System.Drawing.Size(59, 17)
        Me.chkRad.TabIndex = 59
        Me.chkRad.Text = "Radius"
        Me.chkRad.UseVisualStyleBackColor = True
        '
        'chkFlute
        '
        Me.chkFlute.AutoSize = True
        Me.chkFlute.Location = New System.Drawing.Point(68, 169)
        Me.chkFlute.Name = "chkFlute"
        Me.chkFlute.Size = New System.Drawing.Size(80, 17)
        Me.chkFlute.TabIndex = 60
        Me.chkFlute.Text = "Flute Count"
        Me.chkFlute.UseVisualStyleBackColor = True
        '
        'chkMan
        '
        Me.chkMan.AutoSize = True
        Me.chkMan.Location = New System.Drawing.Point(68, 192)
        Me.chkMan.Name = "chkMan"
        Me.chkMan.Size = New System.Drawing.Size(89, 17)
        Me.chkMan.TabIndex = 61
        Me.chkMan.Text = "Manufacturer"
        Me.chkMan.UseVisualStyleBackColor = True
        '
        'DlgExecTool
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(440, 281)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.CancelButton_Renamed)
        Me.Controls.Add(Me.OKButton)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(184, 250)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DlgExecTool"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Tool Assignment"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkCompat As System.Windows.Forms.CheckBox
    Friend WithEvents chkMan As System.Windows.Forms.CheckBox
    Friend WithEvents chkFlute As System.Windows.Forms.CheckBox
    Friend WithEvents chkRad As System.Windows.Forms.CheckBox
    Friend WithEvents chkLen As System.Windows.Forms.CheckBox
    Friend WithEvents chkDia As System.Windows.Forms.CheckBox
    Friend WithEvents chkType As System.Windows.Forms.CheckBox

#End Region 
End Class
