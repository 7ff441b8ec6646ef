<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PalLorvelio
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
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.rbOfsC = New System.Windows.Forms.RadioButton()
        Me.bnLoad = New System.Windows.Forms.Button()
        Me.rbOfsA = New System.Windows.Forms.RadioButton()
        Me.rbOfsB = New System.Windows.Forms.RadioButton()
        Me.btTrack = New System.Windows.Forms.Button()
        Me.cbSim = New System.Windows.Forms.CheckBox()
        Me.bnConfig = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.txtStatus = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel1.Controls.Add(Me.rbOfsC, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.bnLoad, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.rbOfsA, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.rbOfsB, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btTrack, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cbSim, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.bnConfig, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtStatus, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(435, 321)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'rbOfsC
        '
        Me.rbOfsC.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbOfsC.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbOfsC.AutoSize = True
        Me.rbOfsC.Location = New System.Drawing.Point(292, 52)
        Me.rbOfsC.Name = "rbOfsC"
        Me.rbOfsC.Size = New System.Drawing.Size(140, 23)
        Me.rbOfsC.TabIndex = 33
        Me.rbOfsC.TabStop = True
        Me.rbOfsC.Text = "Offset C"
        Me.rbOfsC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbOfsC.UseVisualStyleBackColor = True
        '
        'bnLoad
        '
        Me.bnLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.bnLoad, 3)
        Me.bnLoad.Location = New System.Drawing.Point(3, 3)
        Me.bnLoad.Name = "bnLoad"
        Me.bnLoad.Size = New System.Drawing.Size(429, 43)
        Me.bnLoad.TabIndex = 30
        Me.bnLoad.Text = "Load"
        Me.bnLoad.UseVisualStyleBackColor = True
        '
        'rbOfsA
        '
        Me.rbOfsA.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbOfsA.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbOfsA.AutoSize = True
        Me.rbOfsA.Location = New System.Drawing.Point(3, 52)
        Me.rbOfsA.Name = "rbOfsA"
        Me.rbOfsA.Size = New System.Drawing.Size(138, 23)
        Me.rbOfsA.TabIndex = 31
        Me.rbOfsA.TabStop = True
        Me.rbOfsA.Text = "Offset A"
        Me.rbOfsA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbOfsA.UseVisualStyleBackColor = True
        '
        'rbOfsB
        '
        Me.rbOfsB.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbOfsB.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbOfsB.AutoSize = True
        Me.rbOfsB.Location = New System.Drawing.Point(147, 52)
        Me.rbOfsB.Name = "rbOfsB"
        Me.rbOfsB.Size = New System.Drawing.Size(139, 23)
        Me.rbOfsB.TabIndex = 32
        Me.rbOfsB.TabStop = True
        Me.rbOfsB.Text = "Offset B"
        Me.rbOfsB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbOfsB.UseVisualStyleBackColor = True
        '
        'btTrack
        '
        Me.btTrack.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btTrack.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.btTrack, 2)
        Me.btTrack.Location = New System.Drawing.Point(3, 101)
        Me.btTrack.Name = "btTrack"
        Me.btTrack.Size = New System.Drawing.Size(283, 23)
        Me.btTrack.TabIndex = 28
        Me.btTrack.Text = "Start Tracking"
        Me.btTrack.UseVisualStyleBackColor = True
        '
        'cbSim
        '
        Me.cbSim.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbSim.AutoSize = True
        Me.cbSim.Location = New System.Drawing.Point(292, 104)
        Me.cbSim.Name = "cbSim"
        Me.cbSim.Size = New System.Drawing.Size(140, 17)
        Me.cbSim.TabIndex = 29
        Me.cbSim.Text = "Simulate"
        Me.cbSim.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cbSim.UseVisualStyleBackColor = True
        '
        'bnConfig
        '
        Me.bnConfig.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bnConfig.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.bnConfig, 3)
        Me.bnConfig.Location = New System.Drawing.Point(3, 130)
        Me.bnConfig.Name = "bnConfig"
        Me.bnConfig.Size = New System.Drawing.Size(429, 23)
        Me.bnConfig.TabIndex = 34
        Me.bnConfig.Text = "Configure"
        Me.bnConfig.UseVisualStyleBackColor = True
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.TableLayoutPanel1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(435, 321)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(435, 346)
        Me.ToolStripContainer1.TabIndex = 2
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'txtStatus
        '
        Me.txtStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStatus.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtStatus, 3)
        Me.txtStatus.Location = New System.Drawing.Point(3, 81)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(429, 13)
        Me.txtStatus.TabIndex = 35
        Me.txtStatus.Text = "Label1"
        '
        'PalLorvelio
        '
        Me.ClientSize = New System.Drawing.Size(435, 346)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Name = "PalLorvelio"
        Me.Text = "Lorvelio Machine"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents btTrack As System.Windows.Forms.Button
    Friend WithEvents cbSim As System.Windows.Forms.CheckBox
    Friend WithEvents rbOfsC As System.Windows.Forms.RadioButton
    Friend WithEvents bnLoad As System.Windows.Forms.Button
    Friend WithEvents rbOfsA As System.Windows.Forms.RadioButton
    Friend WithEvents rbOfsB As System.Windows.Forms.RadioButton
    Friend WithEvents bnConfig As System.Windows.Forms.Button
    Friend WithEvents txtStatus As System.Windows.Forms.Label
End Class
