<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlPlacement
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cbRotAx = New System.Windows.Forms.ComboBox
        Me.btnRotate = New System.Windows.Forms.Button
        Me.txtDegs = New System.Windows.Forms.TextBox
        Me.lblDegs = New System.Windows.Forms.Label
        Me.tbl = New System.Windows.Forms.TableLayoutPanel
        Me.flowRot = New System.Windows.Forms.FlowLayoutPanel
        Me.lblLoc = New System.Windows.Forms.Label
        Me.lblAxis = New System.Windows.Forms.Label
        Me.lblRefAxis = New System.Windows.Forms.Label
        Me.txtRefZ = New System.Windows.Forms.TextBox
        Me.txtAxisZ = New System.Windows.Forms.TextBox
        Me.txtStockLocationZ = New System.Windows.Forms.TextBox
        Me.txtStockLocationY = New System.Windows.Forms.TextBox
        Me.txtStockLocationX = New System.Windows.Forms.TextBox
        Me.txtAxisY = New System.Windows.Forms.TextBox
        Me.txtRefY = New System.Windows.Forms.TextBox
        Me.txtAxisX = New System.Windows.Forms.TextBox
        Me.txtRefX = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.tbl.SuspendLayout()
        Me.flowRot.SuspendLayout()
        Me.SuspendLayout()
        '
        'cbRotAx
        '
        Me.cbRotAx.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbRotAx.FormattingEnabled = True
        Me.cbRotAx.Items.AddRange(New Object() {"X Axis", "Y Axis", "Z Axis"})
        Me.cbRotAx.Location = New System.Drawing.Point(154, 4)
        Me.cbRotAx.Name = "cbRotAx"
        Me.cbRotAx.Size = New System.Drawing.Size(93, 21)
        Me.cbRotAx.TabIndex = 24
        '
        'btnRotate
        '
        Me.btnRotate.AutoSize = True
        Me.btnRotate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnRotate.Location = New System.Drawing.Point(253, 3)
        Me.btnRotate.Name = "btnRotate"
        Me.btnRotate.Size = New System.Drawing.Size(43, 23)
        Me.btnRotate.TabIndex = 23
        Me.btnRotate.Text = "Apply"
        Me.btnRotate.UseVisualStyleBackColor = True
        '
        'txtDegs
        '
        Me.txtDegs.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtDegs.Location = New System.Drawing.Point(3, 4)
        Me.txtDegs.Name = "txtDegs"
        Me.txtDegs.Size = New System.Drawing.Size(58, 20)
        Me.txtDegs.TabIndex = 22
        '
        'lblDegs
        '
        Me.lblDegs.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblDegs.AutoSize = True
        Me.lblDegs.Location = New System.Drawing.Point(67, 8)
        Me.lblDegs.Name = "lblDegs"
        Me.lblDegs.Size = New System.Drawing.Size(81, 13)
        Me.lblDegs.TabIndex = 21
        Me.lblDegs.Text = "degrees around"
        '
        'tbl
        '
        Me.tbl.ColumnCount = 4
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tbl.Controls.Add(Me.flowRot, 1, 3)
        Me.tbl.Controls.Add(Me.lblLoc, 0, 0)
        Me.tbl.Controls.Add(Me.lblAxis, 0, 1)
        Me.tbl.Controls.Add(Me.lblRefAxis, 0, 2)
        Me.tbl.Controls.Add(Me.txtRefZ, 3, 2)
        Me.tbl.Controls.Add(Me.txtAxisZ, 3, 1)
        Me.tbl.Controls.Add(Me.txtStockLocationZ, 3, 0)
        Me.tbl.Controls.Add(Me.txtStockLocationY, 2, 0)
        Me.tbl.Controls.Add(Me.txtStockLocationX, 1, 0)
        Me.tbl.Controls.Add(Me.txtAxisY, 2, 1)
        Me.tbl.Controls.Add(Me.txtRefY, 2, 2)
        Me.tbl.Controls.Add(Me.txtAxisX, 1, 1)
        Me.tbl.Controls.Add(Me.txtRefX, 1, 2)
        Me.tbl.Controls.Add(Me.Label2, 0, 3)
        Me.tbl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbl.Location = New System.Drawing.Point(0, 0)
        Me.tbl.Name = "tbl"
        Me.tbl.RowCount = 5
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbl.Size = New System.Drawing.Size(383, 129)
        Me.tbl.TabIndex = 20
        '
        'flowRot
        '
        Me.flowRot.AutoSize = True
        Me.flowRot.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tbl.SetColumnSpan(Me.flowRot, 3)
        Me.flowRot.Controls.Add(Me.txtDegs)
        Me.flowRot.Controls.Add(Me.lblDegs)
        Me.flowRot.Controls.Add(Me.cbRotAx)
        Me.flowRot.Controls.Add(Me.btnRotate)
        Me.flowRot.Location = New System.Drawing.Point(58, 81)
        Me.flowRot.Name = "flowRot"
        Me.flowRot.Size = New System.Drawing.Size(299, 29)
        Me.flowRot.TabIndex = 25
        '
        'lblLoc
        '
        Me.lblLoc.BackColor = System.Drawing.SystemColors.Control
        Me.lblLoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLoc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLoc.Location = New System.Drawing.Point(3, 0)
        Me.lblLoc.Name = "lblLoc"
        Me.lblLoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLoc.Size = New System.Drawing.Size(49, 26)
        Me.lblLoc.TabIndex = 0
        Me.lblLoc.Text = "Location"
        Me.lblLoc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAxis
        '
        Me.lblAxis.BackColor = System.Drawing.SystemColors.Control
        Me.lblAxis.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAxis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAxis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAxis.Location = New System.Drawing.Point(3, 26)
        Me.lblAxis.Name = "lblAxis"
        Me.lblAxis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAxis.Size = New System.Drawing.Size(49, 26)
        Me.lblAxis.TabIndex = 4
        Me.lblAxis.Text = "Z-axis"
        Me.lblAxis.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRefAxis
        '
        Me.lblRefAxis.BackColor = System.Drawing.SystemColors.Control
        Me.lblRefAxis.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefAxis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRefAxis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRefAxis.Location = New System.Drawing.Point(3, 52)
        Me.lblRefAxis.Name = "lblRefAxis"
        Me.lblRefAxis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefAxis.Size = New System.Drawing.Size(49, 26)
        Me.lblRefAxis.TabIndex = 8
        Me.lblRefAxis.Text = "X-axis"
        Me.lblRefAxis.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRefZ
        '
        Me.txtRefZ.AcceptsReturn = True
        Me.txtRefZ.BackColor = System.Drawing.SystemColors.Window
        Me.txtRefZ.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRefZ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRefZ.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRefZ.Location = New System.Drawing.Point(276, 55)
        Me.txtRefZ.MaxLength = 0
        Me.txtRefZ.Name = "txtRefZ"
        Me.txtRefZ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRefZ.Size = New System.Drawing.Size(104, 20)
        Me.txtRefZ.TabIndex = 11
        '
        'txtAxisZ
        '
        Me.txtAxisZ.AcceptsReturn = True
        Me.txtAxisZ.BackColor = System.Drawing.SystemColors.Window
        Me.txtAxisZ.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAxisZ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAxisZ.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAxisZ.Location = New System.Drawing.Point(276, 29)
        Me.txtAxisZ.MaxLength = 0
        Me.txtAxisZ.Name = "txtAxisZ"
        Me.txtAxisZ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAxisZ.Size = New System.Drawing.Size(104, 20)
        Me.txtAxisZ.TabIndex = 7
        '
        'txtStockLocationZ
        '
        Me.txtStockLocationZ.AcceptsReturn = True
        Me.txtStockLocationZ.BackColor = System.Drawing.SystemColors.Window
        Me.txtStockLocationZ.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStockLocationZ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtStockLocationZ.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStockLocationZ.Location = New System.Drawing.Point(276, 3)
        Me.txtStockLocationZ.MaxLength = 0
        Me.txtStockLocationZ.Name = "txtStockLocationZ"
        Me.txtStockLocationZ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStockLocationZ.Size = New System.Drawing.Size(104, 20)
        Me.txtStockLocationZ.TabIndex = 3
        '
        'txtStockLocationY
        '
        Me.txtStockLocationY.AcceptsReturn = True
        Me.txtStockLocationY.BackColor = System.Drawing.SystemColors.Window
        Me.txtStockLocationY.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStockLocationY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtStockLocationY.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStockLocationY.Location = New System.Drawing.Point(167, 3)
        Me.txtStockLocationY.MaxLength = 0
        Me.txtStockLocationY.Name = "txtStockLocationY"
        Me.txtStockLocationY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStockLocationY.Size = New System.Drawing.Size(103, 20)
        Me.txtStockLocationY.TabIndex = 2
        '
        'txtStockLocationX
        '
        Me.txtStockLocationX.AcceptsReturn = True
        Me.txtStockLocationX.BackColor = System.Drawing.SystemColors.Window
        Me.txtStockLocationX.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStockLocationX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtStockLocationX.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStockLocationX.Location = New System.Drawing.Point(58, 3)
        Me.txtStockLocationX.MaxLength = 0
        Me.txtStockLocationX.Name = "txtStockLocationX"
        Me.txtStockLocationX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStockLocationX.Size = New System.Drawing.Size(103, 20)
        Me.txtStockLocationX.TabIndex = 1
        '
        'txtAxisY
        '
        Me.txtAxisY.AcceptsReturn = True
        Me.txtAxisY.BackColor = System.Drawing.SystemColors.Window
        Me.txtAxisY.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAxisY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAxisY.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAxisY.Location = New System.Drawing.Point(167, 29)
        Me.txtAxisY.MaxLength = 0
        Me.txtAxisY.Name = "txtAxisY"
        Me.txtAxisY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAxisY.Size = New System.Drawing.Size(103, 20)
        Me.txtAxisY.TabIndex = 6
        '
        'txtRefY
        '
        Me.txtRefY.AcceptsReturn = True
        Me.txtRefY.BackColor = System.Drawing.SystemColors.Window
        Me.txtRefY.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRefY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRefY.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRefY.Location = New System.Drawing.Point(167, 55)
        Me.txtRefY.MaxLength = 0
        Me.txtRefY.Name = "txtRefY"
        Me.txtRefY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRefY.Size = New System.Drawing.Size(103, 20)
        Me.txtRefY.TabIndex = 10
        '
        'txtAxisX
        '
        Me.txtAxisX.AcceptsReturn = True
        Me.txtAxisX.BackColor = System.Drawing.SystemColors.Window
        Me.txtAxisX.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAxisX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAxisX.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAxisX.Location = New System.Drawing.Point(58, 29)
        Me.txtAxisX.MaxLength = 0
        Me.txtAxisX.Name = "txtAxisX"
        Me.txtAxisX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAxisX.Size = New System.Drawing.Size(103, 20)
        Me.txtAxisX.TabIndex = 5
        '
        'txtRefX
        '
        Me.txtRefX.AcceptsReturn = True
        Me.txtRefX.BackColor = System.Drawing.SystemColors.Window
        Me.txtRefX.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRefX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRefX.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRefX.Location = New System.Drawing.Point(58, 55)
        Me.txtRefX.MaxLength = 0
        Me.txtRefX.Name = "txtRefX"
        Me.txtRefX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRefX.Size = New System.Drawing.Size(103, 20)
        Me.txtRefX.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(3, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 35)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Rotate"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CtlPlacement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tbl)
        Me.Name = "CtlPlacement"
        Me.Size = New System.Drawing.Size(383, 129)
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        Me.flowRot.ResumeLayout(False)
        Me.flowRot.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents cbRotAx As System.Windows.Forms.ComboBox
    Protected WithEvents btnRotate As System.Windows.Forms.Button
    Protected WithEvents txtDegs As System.Windows.Forms.TextBox
    Protected WithEvents lblDegs As System.Windows.Forms.Label
    Protected WithEvents tbl As System.Windows.Forms.TableLayoutPanel
    Protected WithEvents lblLoc As System.Windows.Forms.Label
    Protected WithEvents lblAxis As System.Windows.Forms.Label
    Protected WithEvents lblRefAxis As System.Windows.Forms.Label
    Protected WithEvents txtRefZ As System.Windows.Forms.TextBox
    Protected WithEvents txtAxisZ As System.Windows.Forms.TextBox
    Protected WithEvents txtStockLocationZ As System.Windows.Forms.TextBox
    Protected WithEvents txtStockLocationY As System.Windows.Forms.TextBox
    Protected WithEvents txtStockLocationX As System.Windows.Forms.TextBox
    Protected WithEvents txtAxisY As System.Windows.Forms.TextBox
    Protected WithEvents txtRefY As System.Windows.Forms.TextBox
    Protected WithEvents txtAxisX As System.Windows.Forms.TextBox
    Protected WithEvents txtRefX As System.Windows.Forms.TextBox
    Protected WithEvents flowRot As System.Windows.Forms.FlowLayoutPanel
    Protected WithEvents Label2 As System.Windows.Forms.Label

End Class
