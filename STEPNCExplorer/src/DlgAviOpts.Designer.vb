<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DlgAviOpts
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.opt_filename = New System.Windows.Forms.RadioButton()
        Me.opt_custom = New System.Windows.Forms.RadioButton()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chk_timestamp = New System.Windows.Forms.CheckBox()
        Me.txtFPS = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(211, 189)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'opt_filename
        '
        Me.opt_filename.AutoSize = True
        Me.opt_filename.BackColor = System.Drawing.SystemColors.Control
        Me.opt_filename.Cursor = System.Windows.Forms.Cursors.Default
        Me.opt_filename.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt_filename.Location = New System.Drawing.Point(9, 19)
        Me.opt_filename.Name = "opt_filename"
        Me.opt_filename.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opt_filename.Size = New System.Drawing.Size(153, 17)
        Me.opt_filename.TabIndex = 23
        Me.opt_filename.TabStop = True
        Me.opt_filename.Text = "Current STEP-NC Filename"
        Me.opt_filename.UseVisualStyleBackColor = False
        '
        'opt_custom
        '
        Me.opt_custom.AutoSize = True
        Me.opt_custom.BackColor = System.Drawing.SystemColors.Control
        Me.opt_custom.Cursor = System.Windows.Forms.Cursors.Default
        Me.opt_custom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt_custom.Location = New System.Drawing.Point(9, 42)
        Me.opt_custom.Name = "opt_custom"
        Me.opt_custom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opt_custom.Size = New System.Drawing.Size(87, 17)
        Me.opt_custom.TabIndex = 24
        Me.opt_custom.TabStop = True
        Me.opt_custom.Text = "Custom Text:"
        Me.opt_custom.UseVisualStyleBackColor = False
        '
        'txtTitle
        '
        Me.txtTitle.AcceptsReturn = True
        Me.txtTitle.BackColor = System.Drawing.SystemColors.Window
        Me.txtTitle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTitle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTitle.Location = New System.Drawing.Point(9, 65)
        Me.txtTitle.MaxLength = 0
        Me.txtTitle.Multiline = True
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTitle.Size = New System.Drawing.Size(332, 49)
        Me.txtTitle.TabIndex = 25
        Me.txtTitle.Text = "Your Title"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtFPS)
        Me.GroupBox1.Controls.Add(Me.chk_timestamp)
        Me.GroupBox1.Controls.Add(Me.opt_filename)
        Me.GroupBox1.Controls.Add(Me.txtTitle)
        Me.GroupBox1.Controls.Add(Me.opt_custom)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(350, 164)
        Me.GroupBox1.TabIndex = 26
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Movie Title"
        '
        'chk_timestamp
        '
        Me.chk_timestamp.AutoSize = True
        Me.chk_timestamp.Location = New System.Drawing.Point(230, 132)
        Me.chk_timestamp.Name = "chk_timestamp"
        Me.chk_timestamp.Size = New System.Drawing.Size(111, 17)
        Me.chk_timestamp.TabIndex = 27
        Me.chk_timestamp.Text = "Include timestamp"
        Me.chk_timestamp.UseVisualStyleBackColor = True
        '
        'txtFPS
        '
        Me.txtFPS.Location = New System.Drawing.Point(112, 130)
        Me.txtFPS.Name = "txtFPS"
        Me.txtFPS.Size = New System.Drawing.Size(79, 20)
        Me.txtFPS.TabIndex = 28
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 133)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 13)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Frames Per Second"
        '
        'DlgAviOpts
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(369, 230)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DlgAviOpts"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Movie File Options"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Protected WithEvents OK_Button As System.Windows.Forms.Button
    Protected WithEvents Cancel_Button As System.Windows.Forms.Button
    Protected WithEvents opt_filename As System.Windows.Forms.RadioButton
    Protected WithEvents opt_custom As System.Windows.Forms.RadioButton
    Protected WithEvents txtTitle As System.Windows.Forms.TextBox
    Protected WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Protected WithEvents chk_timestamp As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFPS As System.Windows.Forms.TextBox

End Class
