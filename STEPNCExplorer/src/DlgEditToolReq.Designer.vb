<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DlgEditToolReq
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
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtLower = New System.Windows.Forms.TextBox()
        Me.lstLowerReasons = New System.Windows.Forms.ComboBox()
        Me.txtNominal = New System.Windows.Forms.TextBox()
        Me.txtUpper = New System.Windows.Forms.TextBox()
        Me.lstUpperReasons = New System.Windows.Forms.ComboBox()
        Me.CancelButton_Renamed = New System.Windows.Forms.Button()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.lblUnits = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ckUpper = New System.Windows.Forms.CheckBox()
        Me.ckLower = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPropName = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtLower
        '
        Me.txtLower.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLower.Location = New System.Drawing.Point(67, 62)
        Me.txtLower.Name = "txtLower"
        Me.txtLower.Size = New System.Drawing.Size(90, 20)
        Me.txtLower.TabIndex = 44
        Me.ToolTip1.SetToolTip(Me.txtLower, "Lower value requirement")
        '
        'lstLowerReasons
        '
        Me.lstLowerReasons.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstLowerReasons.FormattingEnabled = True
        Me.lstLowerReasons.Location = New System.Drawing.Point(163, 62)
        Me.lstLowerReasons.Name = "lstLowerReasons"
        Me.lstLowerReasons.Size = New System.Drawing.Size(221, 21)
        Me.lstLowerReasons.TabIndex = 49
        Me.ToolTip1.SetToolTip(Me.lstLowerReasons, "Reason for tool requirement")
        '
        'txtNominal
        '
        Me.txtNominal.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNominal.Location = New System.Drawing.Point(67, 36)
        Me.txtNominal.Name = "txtNominal"
        Me.txtNominal.Size = New System.Drawing.Size(90, 20)
        Me.txtNominal.TabIndex = 51
        Me.ToolTip1.SetToolTip(Me.txtNominal, "Nominal value")
        '
        'txtUpper
        '
        Me.txtUpper.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUpper.Location = New System.Drawing.Point(67, 89)
        Me.txtUpper.Name = "txtUpper"
        Me.txtUpper.Size = New System.Drawing.Size(90, 20)
        Me.txtUpper.TabIndex = 54
        Me.ToolTip1.SetToolTip(Me.txtUpper, "Upper value requirement")
        '
        'lstUpperReasons
        '
        Me.lstUpperReasons.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstUpperReasons.FormattingEnabled = True
        Me.lstUpperReasons.Location = New System.Drawing.Point(163, 89)
        Me.lstUpperReasons.Name = "lstUpperReasons"
        Me.lstUpperReasons.Size = New System.Drawing.Size(221, 21)
        Me.lstUpperReasons.TabIndex = 55
        Me.ToolTip1.SetToolTip(Me.lstUpperReasons, "Reason for tool requirement")
        '
        'CancelButton_Renamed
        '
        Me.CancelButton_Renamed.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CancelButton_Renamed.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
        Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelButton_Renamed.Location = New System.Drawing.Point(216, 166)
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
        Me.OKButton.Location = New System.Drawing.Point(114, 166)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKButton.Size = New System.Drawing.Size(81, 25)
        Me.OKButton.TabIndex = 0
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'lblUnits
        '
        Me.lblUnits.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblUnits.AutoSize = True
        Me.lblUnits.Location = New System.Drawing.Point(259, 39)
        Me.lblUnits.Name = "lblUnits"
        Me.lblUnits.Size = New System.Drawing.Size(29, 13)
        Me.lblUnits.TabIndex = 47
        Me.lblUnits.Text = "units"
        Me.lblUnits.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ckUpper, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ckLower, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtNominal, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLower, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lstLowerReasons, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUnits, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtUpper, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lstUpperReasons, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPropName, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(387, 148)
        Me.TableLayoutPanel1.TabIndex = 50
        '
        'ckUpper
        '
        Me.ckUpper.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ckUpper.AutoSize = True
        Me.ckUpper.Location = New System.Drawing.Point(3, 91)
        Me.ckUpper.Name = "ckUpper"
        Me.ckUpper.Size = New System.Drawing.Size(58, 17)
        Me.ckUpper.TabIndex = 52
        Me.ckUpper.Text = "Upper:"
        Me.ckUpper.UseVisualStyleBackColor = True
        '
        'ckLower
        '
        Me.ckLower.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ckLower.AutoSize = True
        Me.ckLower.Location = New System.Drawing.Point(3, 64)
        Me.ckLower.Name = "ckLower"
        Me.ckLower.Size = New System.Drawing.Size(58, 17)
        Me.ckLower.TabIndex = 51
        Me.ckLower.Text = "Lower:"
        Me.ckLower.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.TabIndex = 52
        Me.Label2.Text = "Value:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPropName
        '
        Me.txtPropName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPropName.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtPropName, 3)
        Me.txtPropName.Location = New System.Drawing.Point(3, 0)
        Me.txtPropName.Name = "txtPropName"
        Me.txtPropName.Padding = New System.Windows.Forms.Padding(0, 10, 0, 10)
        Me.txtPropName.Size = New System.Drawing.Size(77, 33)
        Me.txtPropName.TabIndex = 56
        Me.txtPropName.Text = "Property Name"
        Me.txtPropName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DlgEditToolReq
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(411, 203)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.CancelButton_Renamed)
        Me.Controls.Add(Me.OKButton)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(184, 250)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DlgEditToolReq"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Edit Tool Property Requirements"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents txtLower As System.Windows.Forms.TextBox
    Protected WithEvents lblUnits As System.Windows.Forms.Label
    Protected WithEvents lstLowerReasons As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Protected WithEvents Label2 As System.Windows.Forms.Label
    Protected WithEvents txtNominal As System.Windows.Forms.TextBox
    Protected WithEvents txtUpper As System.Windows.Forms.TextBox
    Protected WithEvents lstUpperReasons As System.Windows.Forms.ComboBox
    Friend WithEvents ckLower As System.Windows.Forms.CheckBox
    Friend WithEvents ckUpper As System.Windows.Forms.CheckBox
    Protected WithEvents txtPropName As System.Windows.Forms.Label
#End Region
End Class
