<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DlgCreateRawpiece
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.PreviewBtn = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.XPadMin = New System.Windows.Forms.TextBox()
        Me.ZPadMin = New System.Windows.Forms.TextBox()
        Me.YPadMin = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.XPadMax = New System.Windows.Forms.TextBox()
        Me.YPadMax = New System.Windows.Forms.TextBox()
        Me.ZPadMax = New System.Windows.Forms.TextBox()
        Me.Workpiece_radio = New System.Windows.Forms.RadioButton()
        Me.Toolpath_radio = New System.Windows.Forms.RadioButton()
        Me.EnvelopeGroup = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.EnvelopeGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.PreviewBtn, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(144, 152)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(219, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'PreviewBtn
        '
        Me.PreviewBtn.Location = New System.Drawing.Point(3, 3)
        Me.PreviewBtn.Name = "PreviewBtn"
        Me.PreviewBtn.Size = New System.Drawing.Size(66, 23)
        Me.PreviewBtn.TabIndex = 8
        Me.PreviewBtn.Text = "Preview"
        Me.PreviewBtn.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(149, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(76, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(66, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'XPadMin
        '
        Me.XPadMin.Location = New System.Drawing.Point(24, 32)
        Me.XPadMin.Name = "XPadMin"
        Me.XPadMin.Size = New System.Drawing.Size(100, 20)
        Me.XPadMin.TabIndex = 1
        '
        'ZPadMin
        '
        Me.ZPadMin.Location = New System.Drawing.Point(24, 84)
        Me.ZPadMin.Name = "ZPadMin"
        Me.ZPadMin.Size = New System.Drawing.Size(100, 20)
        Me.ZPadMin.TabIndex = 3
        '
        'YPadMin
        '
        Me.YPadMin.Location = New System.Drawing.Point(24, 58)
        Me.YPadMin.Name = "YPadMin"
        Me.YPadMin.Size = New System.Drawing.Size(100, 20)
        Me.YPadMin.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(14, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "X"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(14, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Y"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(14, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Z"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.XPadMax)
        Me.GroupBox1.Controls.Add(Me.YPadMax)
        Me.GroupBox1.Controls.Add(Me.ZPadMax)
        Me.GroupBox1.Controls.Add(Me.XPadMin)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.YPadMin)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.ZPadMin)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(260, 132)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Padding"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(24, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Minimum"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(144, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Maximum"
        '
        'XPadMax
        '
        Me.XPadMax.Location = New System.Drawing.Point(144, 32)
        Me.XPadMax.Name = "XPadMax"
        Me.XPadMax.Size = New System.Drawing.Size(100, 20)
        Me.XPadMax.TabIndex = 7
        '
        'YPadMax
        '
        Me.YPadMax.Location = New System.Drawing.Point(144, 58)
        Me.YPadMax.Name = "YPadMax"
        Me.YPadMax.Size = New System.Drawing.Size(100, 20)
        Me.YPadMax.TabIndex = 8
        '
        'ZPadMax
        '
        Me.ZPadMax.Location = New System.Drawing.Point(144, 84)
        Me.ZPadMax.Name = "ZPadMax"
        Me.ZPadMax.Size = New System.Drawing.Size(100, 20)
        Me.ZPadMax.TabIndex = 9
        '
        'Workpiece_radio
        '
        Me.Workpiece_radio.Appearance = System.Windows.Forms.Appearance.Button
        Me.Workpiece_radio.AutoSize = True
        Me.Workpiece_radio.Checked = True
        Me.Workpiece_radio.Location = New System.Drawing.Point(6, 19)
        Me.Workpiece_radio.Name = "Workpiece_radio"
        Me.Workpiece_radio.Size = New System.Drawing.Size(69, 23)
        Me.Workpiece_radio.TabIndex = 4
        Me.Workpiece_radio.TabStop = True
        Me.Workpiece_radio.Text = "Workpiece"
        Me.Workpiece_radio.UseVisualStyleBackColor = True
        '
        'Toolpath_radio
        '
        Me.Toolpath_radio.Appearance = System.Windows.Forms.Appearance.Button
        Me.Toolpath_radio.Location = New System.Drawing.Point(6, 41)
        Me.Toolpath_radio.Name = "Toolpath_radio"
        Me.Toolpath_radio.Size = New System.Drawing.Size(69, 23)
        Me.Toolpath_radio.TabIndex = 5
        Me.Toolpath_radio.Text = "Toolpath"
        Me.Toolpath_radio.UseVisualStyleBackColor = True
        '
        'EnvelopeGroup
        '
        Me.EnvelopeGroup.Controls.Add(Me.Workpiece_radio)
        Me.EnvelopeGroup.Controls.Add(Me.Toolpath_radio)
        Me.EnvelopeGroup.Location = New System.Drawing.Point(288, 8)
        Me.EnvelopeGroup.Name = "EnvelopeGroup"
        Me.EnvelopeGroup.Size = New System.Drawing.Size(87, 65)
        Me.EnvelopeGroup.TabIndex = 10
        Me.EnvelopeGroup.TabStop = False
        Me.EnvelopeGroup.Text = "Envelope"
        '
        'DlgCreateRawpiece
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(382, 193)
        Me.Controls.Add(Me.EnvelopeGroup)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DlgCreateRawpiece"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Rawpiece Box Generation"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.EnvelopeGroup.ResumeLayout(False)
        Me.EnvelopeGroup.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents XPadMin As System.Windows.Forms.TextBox
    Friend WithEvents ZPadMin As System.Windows.Forms.TextBox
    Friend WithEvents YPadMin As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PreviewBtn As System.Windows.Forms.Button
    Friend WithEvents Workpiece_radio As System.Windows.Forms.RadioButton
    Friend WithEvents Toolpath_radio As System.Windows.Forms.RadioButton
    Friend WithEvents EnvelopeGroup As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents XPadMax As System.Windows.Forms.TextBox
    Friend WithEvents YPadMax As System.Windows.Forms.TextBox
    Friend WithEvents ZPadMax As System.Windows.Forms.TextBox

End Class
