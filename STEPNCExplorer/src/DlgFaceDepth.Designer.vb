<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class DlgFaceDepth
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
        Me.lstFaces = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.OKButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblCallout
        '
        Me.lblCallout.AutoSize = True
        Me.lblCallout.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblCallout.Location = New System.Drawing.Point(-1, 9)
        Me.lblCallout.Name = "lblCallout"
        Me.lblCallout.Size = New System.Drawing.Size(246, 13)
        Me.lblCallout.TabIndex = 44
        Me.lblCallout.Text = "Select a face to highlight it in the geometry window"
        '
        'lstFaces
        '
        Me.lstFaces.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstFaces.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lstFaces.Location = New System.Drawing.Point(2, 36)
        Me.lstFaces.Name = "lstFaces"
        Me.lstFaces.Size = New System.Drawing.Size(261, 229)
        Me.lstFaces.TabIndex = 43
        Me.lstFaces.UseCompatibleStateImageBehavior = False
        Me.lstFaces.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Faces"
        Me.ColumnHeader1.Width = 233
        '
        'OKButton
        '
        Me.OKButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.OKButton.BackColor = System.Drawing.SystemColors.Control
        Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKButton.Location = New System.Drawing.Point(95, 271)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKButton.Size = New System.Drawing.Size(75, 24)
        Me.OKButton.TabIndex = 47
        Me.OKButton.Text = "Done"
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'DlgFaceDepth
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(264, 300)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.lblCallout)
        Me.Controls.Add(Me.lstFaces)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Location = New System.Drawing.Point(184, 250)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DlgFaceDepth"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Maximum Feature Depth"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents lblCallout As System.Windows.Forms.Label
    Protected WithEvents lstFaces As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Protected WithEvents OKButton As System.Windows.Forms.Button
#End Region 
End Class
