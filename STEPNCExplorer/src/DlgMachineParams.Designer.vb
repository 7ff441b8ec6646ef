<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class DlgMachineParams
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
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
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblUnitTorq = New System.Windows.Forms.Label()
        Me.txtTorque = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblUnitPow = New System.Windows.Forms.Label()
        Me.lblUnitSpin = New System.Windows.Forms.Label()
        Me.lblUnitFeed = New System.Windows.Forms.Label()
        Me.lblFeed = New System.Windows.Forms.Label()
        Me.lblAxis = New System.Windows.Forms.Label()
        Me.lblRefAxis = New System.Windows.Forms.Label()
        Me.txtFeed = New System.Windows.Forms.TextBox()
        Me.txtSpindle = New System.Windows.Forms.TextBox()
        Me.txtPower = New System.Windows.Forms.TextBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtName, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUnitTorq, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTorque, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUnitPow, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUnitSpin, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUnitFeed, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblFeed, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAxis, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblRefAxis, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtFeed, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSpindle, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPower, 1, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(368, 146)
        Me.TableLayoutPanel1.TabIndex = 15
        '
        'txtName
        '
        Me.txtName.AcceptsReturn = True
        Me.txtName.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtName, 2)
        Me.txtName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtName.Location = New System.Drawing.Point(113, 107)
        Me.txtName.MaxLength = 0
        Me.txtName.Name = "txtName"
        Me.txtName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtName.Size = New System.Drawing.Size(252, 20)
        Me.txtName.TabIndex = 17
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(3, 104)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(104, 26)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Machine Name"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUnitTorq
        '
        Me.lblUnitTorq.BackColor = System.Drawing.SystemColors.Control
        Me.lblUnitTorq.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnitTorq.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblUnitTorq.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnitTorq.Location = New System.Drawing.Point(297, 78)
        Me.lblUnitTorq.Name = "lblUnitTorq"
        Me.lblUnitTorq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnitTorq.Size = New System.Drawing.Size(68, 26)
        Me.lblUnitTorq.TabIndex = 15
        Me.lblUnitTorq.Text = "torqunit"
        Me.lblUnitTorq.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTorque
        '
        Me.txtTorque.AcceptsReturn = True
        Me.txtTorque.BackColor = System.Drawing.SystemColors.Window
        Me.txtTorque.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTorque.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTorque.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTorque.Location = New System.Drawing.Point(113, 81)
        Me.txtTorque.MaxLength = 0
        Me.txtTorque.Name = "txtTorque"
        Me.txtTorque.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTorque.Size = New System.Drawing.Size(178, 20)
        Me.txtTorque.TabIndex = 14
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(3, 78)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(104, 26)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Spindle Torque"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUnitPow
        '
        Me.lblUnitPow.BackColor = System.Drawing.SystemColors.Control
        Me.lblUnitPow.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnitPow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblUnitPow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnitPow.Location = New System.Drawing.Point(297, 52)
        Me.lblUnitPow.Name = "lblUnitPow"
        Me.lblUnitPow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnitPow.Size = New System.Drawing.Size(68, 26)
        Me.lblUnitPow.TabIndex = 12
        Me.lblUnitPow.Text = "powunit"
        Me.lblUnitPow.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUnitSpin
        '
        Me.lblUnitSpin.BackColor = System.Drawing.SystemColors.Control
        Me.lblUnitSpin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnitSpin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblUnitSpin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnitSpin.Location = New System.Drawing.Point(297, 26)
        Me.lblUnitSpin.Name = "lblUnitSpin"
        Me.lblUnitSpin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnitSpin.Size = New System.Drawing.Size(68, 26)
        Me.lblUnitSpin.TabIndex = 11
        Me.lblUnitSpin.Text = "speedunit"
        Me.lblUnitSpin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUnitFeed
        '
        Me.lblUnitFeed.BackColor = System.Drawing.SystemColors.Control
        Me.lblUnitFeed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnitFeed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblUnitFeed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnitFeed.Location = New System.Drawing.Point(297, 0)
        Me.lblUnitFeed.Name = "lblUnitFeed"
        Me.lblUnitFeed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnitFeed.Size = New System.Drawing.Size(68, 26)
        Me.lblUnitFeed.TabIndex = 10
        Me.lblUnitFeed.Text = "feedunit"
        Me.lblUnitFeed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFeed
        '
        Me.lblFeed.BackColor = System.Drawing.SystemColors.Control
        Me.lblFeed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFeed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFeed.Location = New System.Drawing.Point(3, 0)
        Me.lblFeed.Name = "lblFeed"
        Me.lblFeed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFeed.Size = New System.Drawing.Size(104, 26)
        Me.lblFeed.TabIndex = 0
        Me.lblFeed.Text = "Max Feedrate"
        Me.lblFeed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.lblAxis.Size = New System.Drawing.Size(104, 26)
        Me.lblAxis.TabIndex = 4
        Me.lblAxis.Text = "Max Spindle Speed"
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
        Me.lblRefAxis.Size = New System.Drawing.Size(104, 26)
        Me.lblRefAxis.TabIndex = 8
        Me.lblRefAxis.Text = "Spindle Power"
        Me.lblRefAxis.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFeed
        '
        Me.txtFeed.AcceptsReturn = True
        Me.txtFeed.BackColor = System.Drawing.SystemColors.Window
        Me.txtFeed.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFeed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFeed.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFeed.Location = New System.Drawing.Point(113, 3)
        Me.txtFeed.MaxLength = 0
        Me.txtFeed.Name = "txtFeed"
        Me.txtFeed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFeed.Size = New System.Drawing.Size(178, 20)
        Me.txtFeed.TabIndex = 1
        '
        'txtSpindle
        '
        Me.txtSpindle.AcceptsReturn = True
        Me.txtSpindle.BackColor = System.Drawing.SystemColors.Window
        Me.txtSpindle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSpindle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSpindle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSpindle.Location = New System.Drawing.Point(113, 29)
        Me.txtSpindle.MaxLength = 0
        Me.txtSpindle.Name = "txtSpindle"
        Me.txtSpindle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSpindle.Size = New System.Drawing.Size(178, 20)
        Me.txtSpindle.TabIndex = 5
        '
        'txtPower
        '
        Me.txtPower.AcceptsReturn = True
        Me.txtPower.BackColor = System.Drawing.SystemColors.Window
        Me.txtPower.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPower.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPower.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPower.Location = New System.Drawing.Point(113, 55)
        Me.txtPower.MaxLength = 0
        Me.txtPower.Name = "txtPower"
        Me.txtPower.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPower.Size = New System.Drawing.Size(178, 20)
        Me.txtPower.TabIndex = 9
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(386, 43)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 17
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(386, 12)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 16
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdDelete
        '
        Me.cmdDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelete.Location = New System.Drawing.Point(386, 119)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete.Size = New System.Drawing.Size(81, 25)
        Me.cmdDelete.TabIndex = 18
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'DlgMachineParams
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(479, 157)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(184, 250)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DlgMachineParams"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Machine Tool Parameters"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region

    Protected WithEvents lblFeed As System.Windows.Forms.Label
    Protected WithEvents lblAxis As System.Windows.Forms.Label
    Protected WithEvents lblRefAxis As System.Windows.Forms.Label
    Protected WithEvents txtFeed As System.Windows.Forms.TextBox
    Protected WithEvents txtSpindle As System.Windows.Forms.TextBox
    Protected WithEvents txtPower As System.Windows.Forms.TextBox
    Protected WithEvents lblUnitTorq As System.Windows.Forms.Label
    Protected WithEvents txtTorque As System.Windows.Forms.TextBox
    Protected WithEvents Label4 As System.Windows.Forms.Label
    Protected WithEvents lblUnitPow As System.Windows.Forms.Label
    Protected WithEvents lblUnitSpin As System.Windows.Forms.Label
    Protected WithEvents lblUnitFeed As System.Windows.Forms.Label
    Protected WithEvents cmdCancel As System.Windows.Forms.Button
    Protected WithEvents cmdOK As System.Windows.Forms.Button
    Protected WithEvents txtName As System.Windows.Forms.TextBox
    Protected WithEvents Label1 As System.Windows.Forms.Label
    Protected WithEvents cmdDelete As System.Windows.Forms.Button
End Class
