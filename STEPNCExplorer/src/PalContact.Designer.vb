<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PalContact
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.txtContact = New System.Windows.Forms.Label
        Me.txtBase = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtZpos = New System.Windows.Forms.Label
        Me.lblZ = New System.Windows.Forms.Label
        Me.txtYpos = New System.Windows.Forms.Label
        Me.lblY = New System.Windows.Forms.Label
        Me.txtXpos = New System.Windows.Forms.Label
        Me.lblX = New System.Windows.Forms.Label
        Me.lblI = New System.Windows.Forms.Label
        Me.txtIpos = New System.Windows.Forms.Label
        Me.lblJ = New System.Windows.Forms.Label
        Me.txtJpos = New System.Windows.Forms.Label
        Me.txtKpos = New System.Windows.Forms.Label
        Me.lblK = New System.Windows.Forms.Label
        Me.txtFeed = New System.Windows.Forms.Label
        Me.lblFeed = New System.Windows.Forms.Label
        Me.txtSpindle = New System.Windows.Forms.Label
        Me.lblSpindle = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoScroll = True
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtContact, 1, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.txtBase, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.txtZpos, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblZ, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtYpos, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblY, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtXpos, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblX, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblI, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtIpos, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblJ, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txtJpos, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txtKpos, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.lblK, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.txtFeed, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.lblFeed, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSpindle, 1, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSpindle, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 11)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 13
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(205, 236)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'txtContact
        '
        Me.txtContact.AutoEllipsis = True
        Me.txtContact.AutoSize = True
        Me.txtContact.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtContact.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContact.Location = New System.Drawing.Point(81, 176)
        Me.txtContact.Name = "txtContact"
        Me.txtContact.Size = New System.Drawing.Size(121, 16)
        Me.txtContact.TabIndex = 23
        Me.txtContact.Text = "0.0"
        '
        'txtBase
        '
        Me.txtBase.AutoEllipsis = True
        Me.txtBase.AutoSize = True
        Me.txtBase.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtBase.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBase.Location = New System.Drawing.Point(81, 136)
        Me.txtBase.Name = "txtBase"
        Me.txtBase.Size = New System.Drawing.Size(121, 16)
        Me.txtBase.TabIndex = 21
        Me.txtBase.Text = "0.0"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(27, 136)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 16)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Base:"
        '
        'txtZpos
        '
        Me.txtZpos.AutoEllipsis = True
        Me.txtZpos.AutoSize = True
        Me.txtZpos.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtZpos.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZpos.Location = New System.Drawing.Point(81, 32)
        Me.txtZpos.Name = "txtZpos"
        Me.txtZpos.Size = New System.Drawing.Size(121, 16)
        Me.txtZpos.TabIndex = 5
        Me.txtZpos.Text = "0.0"
        '
        'lblZ
        '
        Me.lblZ.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblZ.AutoSize = True
        Me.lblZ.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZ.Location = New System.Drawing.Point(51, 32)
        Me.lblZ.Name = "lblZ"
        Me.lblZ.Size = New System.Drawing.Size(24, 16)
        Me.lblZ.TabIndex = 4
        Me.lblZ.Text = "Z:"
        '
        'txtYpos
        '
        Me.txtYpos.AutoEllipsis = True
        Me.txtYpos.AutoSize = True
        Me.txtYpos.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtYpos.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYpos.Location = New System.Drawing.Point(81, 16)
        Me.txtYpos.Name = "txtYpos"
        Me.txtYpos.Size = New System.Drawing.Size(121, 16)
        Me.txtYpos.TabIndex = 3
        Me.txtYpos.Text = "0.0"
        '
        'lblY
        '
        Me.lblY.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblY.AutoSize = True
        Me.lblY.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblY.Location = New System.Drawing.Point(51, 16)
        Me.lblY.Name = "lblY"
        Me.lblY.Size = New System.Drawing.Size(24, 16)
        Me.lblY.TabIndex = 2
        Me.lblY.Text = "Y:"
        '
        'txtXpos
        '
        Me.txtXpos.AutoEllipsis = True
        Me.txtXpos.AutoSize = True
        Me.txtXpos.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtXpos.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtXpos.Location = New System.Drawing.Point(81, 0)
        Me.txtXpos.Name = "txtXpos"
        Me.txtXpos.Size = New System.Drawing.Size(121, 16)
        Me.txtXpos.TabIndex = 1
        Me.txtXpos.Text = "0.0"
        '
        'lblX
        '
        Me.lblX.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblX.AutoSize = True
        Me.lblX.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblX.Location = New System.Drawing.Point(51, 0)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(24, 16)
        Me.lblX.TabIndex = 0
        Me.lblX.Text = "X:"
        '
        'lblI
        '
        Me.lblI.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblI.AutoSize = True
        Me.lblI.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblI.Location = New System.Drawing.Point(51, 58)
        Me.lblI.Name = "lblI"
        Me.lblI.Size = New System.Drawing.Size(24, 16)
        Me.lblI.TabIndex = 6
        Me.lblI.Text = "I:"
        '
        'txtIpos
        '
        Me.txtIpos.AutoEllipsis = True
        Me.txtIpos.AutoSize = True
        Me.txtIpos.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtIpos.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIpos.Location = New System.Drawing.Point(81, 58)
        Me.txtIpos.Name = "txtIpos"
        Me.txtIpos.Size = New System.Drawing.Size(121, 16)
        Me.txtIpos.TabIndex = 7
        Me.txtIpos.Text = "0.0"
        '
        'lblJ
        '
        Me.lblJ.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblJ.AutoSize = True
        Me.lblJ.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJ.Location = New System.Drawing.Point(51, 74)
        Me.lblJ.Name = "lblJ"
        Me.lblJ.Size = New System.Drawing.Size(24, 16)
        Me.lblJ.TabIndex = 8
        Me.lblJ.Text = "J:"
        '
        'txtJpos
        '
        Me.txtJpos.AutoEllipsis = True
        Me.txtJpos.AutoSize = True
        Me.txtJpos.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtJpos.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtJpos.Location = New System.Drawing.Point(81, 74)
        Me.txtJpos.Name = "txtJpos"
        Me.txtJpos.Size = New System.Drawing.Size(121, 16)
        Me.txtJpos.TabIndex = 9
        Me.txtJpos.Text = "0.0"
        '
        'txtKpos
        '
        Me.txtKpos.AutoEllipsis = True
        Me.txtKpos.AutoSize = True
        Me.txtKpos.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtKpos.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKpos.Location = New System.Drawing.Point(81, 90)
        Me.txtKpos.Name = "txtKpos"
        Me.txtKpos.Size = New System.Drawing.Size(121, 16)
        Me.txtKpos.TabIndex = 11
        Me.txtKpos.Text = "0.0"
        '
        'lblK
        '
        Me.lblK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblK.AutoSize = True
        Me.lblK.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblK.Location = New System.Drawing.Point(51, 90)
        Me.lblK.Name = "lblK"
        Me.lblK.Size = New System.Drawing.Size(24, 16)
        Me.lblK.TabIndex = 10
        Me.lblK.Text = "K:"
        '
        'txtFeed
        '
        Me.txtFeed.AutoEllipsis = True
        Me.txtFeed.AutoSize = True
        Me.txtFeed.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtFeed.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFeed.Location = New System.Drawing.Point(81, 116)
        Me.txtFeed.Name = "txtFeed"
        Me.txtFeed.Size = New System.Drawing.Size(121, 16)
        Me.txtFeed.TabIndex = 13
        Me.txtFeed.Text = "0.0"
        '
        'lblFeed
        '
        Me.lblFeed.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFeed.AutoSize = True
        Me.lblFeed.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFeed.Location = New System.Drawing.Point(27, 116)
        Me.lblFeed.Name = "lblFeed"
        Me.lblFeed.Size = New System.Drawing.Size(48, 16)
        Me.lblFeed.TabIndex = 12
        Me.lblFeed.Text = "Feed:"
        '
        'txtSpindle
        '
        Me.txtSpindle.AutoEllipsis = True
        Me.txtSpindle.AutoSize = True
        Me.txtSpindle.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtSpindle.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSpindle.Location = New System.Drawing.Point(81, 156)
        Me.txtSpindle.Name = "txtSpindle"
        Me.txtSpindle.Size = New System.Drawing.Size(121, 16)
        Me.txtSpindle.TabIndex = 15
        Me.txtSpindle.Text = "0.0"
        '
        'lblSpindle
        '
        Me.lblSpindle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSpindle.AutoSize = True
        Me.lblSpindle.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpindle.Location = New System.Drawing.Point(35, 156)
        Me.lblSpindle.Name = "lblSpindle"
        Me.lblSpindle.Size = New System.Drawing.Size(40, 16)
        Me.lblSpindle.TabIndex = 14
        Me.lblSpindle.Text = "RPM:"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 176)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Contact:"
        '
        'PalContact
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(205, 236)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "PalContact"
        Me.Text = "Part Contact Detection"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Protected WithEvents lblX As System.Windows.Forms.Label
    Protected WithEvents lblY As System.Windows.Forms.Label
    Protected WithEvents lblZ As System.Windows.Forms.Label
    Protected WithEvents txtXpos As System.Windows.Forms.Label
    Protected WithEvents txtYpos As System.Windows.Forms.Label
    Protected WithEvents txtZpos As System.Windows.Forms.Label
    Protected WithEvents lblI As System.Windows.Forms.Label
    Protected WithEvents txtIpos As System.Windows.Forms.Label
    Protected WithEvents lblJ As System.Windows.Forms.Label
    Protected WithEvents txtJpos As System.Windows.Forms.Label
    Protected WithEvents txtKpos As System.Windows.Forms.Label
    Protected WithEvents lblK As System.Windows.Forms.Label
    Protected WithEvents lblFeed As System.Windows.Forms.Label
    Protected WithEvents txtFeed As System.Windows.Forms.Label
    Protected WithEvents txtSpindle As System.Windows.Forms.Label
    Protected WithEvents lblSpindle As System.Windows.Forms.Label
    Protected WithEvents txtBase As System.Windows.Forms.Label
    Protected WithEvents Label1 As System.Windows.Forms.Label
    Protected WithEvents txtContact As System.Windows.Forms.Label
    Protected WithEvents Label2 As System.Windows.Forms.Label
End Class
