<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PalCNCPlugin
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
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.txtStatus = New System.Windows.Forms.Label
        Me.bnLoad = New System.Windows.Forms.Button
        Me.rbOfsC = New System.Windows.Forms.RadioButton
        Me.rbOfsA = New System.Windows.Forms.RadioButton
        Me.rbOfsB = New System.Windows.Forms.RadioButton
        Me.btTrack = New System.Windows.Forms.Button
        Me.bnConfig = New System.Windows.Forms.Button
        Me.cbSimulate = New System.Windows.Forms.CheckBox
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.TableLayoutPanel1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(467, 263)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(467, 288)
        Me.ToolStripContainer1.TabIndex = 2
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33332!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel1.Controls.Add(Me.rbOfsC, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.bnLoad, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.rbOfsA, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.rbOfsB, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btTrack, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtStatus, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.bnConfig, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.cbSimulate, 2, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(467, 263)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'txtStatus
        '
        Me.txtStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStatus.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtStatus, 3)
        Me.txtStatus.Location = New System.Drawing.Point(3, 78)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.txtStatus.Size = New System.Drawing.Size(461, 23)
        Me.txtStatus.TabIndex = 35
        Me.txtStatus.Text = "Label1"
        '
        'bnLoad
        '
        Me.bnLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.bnLoad, 3)
        Me.bnLoad.Location = New System.Drawing.Point(3, 3)
        Me.bnLoad.Name = "bnLoad"
        Me.bnLoad.Size = New System.Drawing.Size(461, 43)
        Me.bnLoad.TabIndex = 30
        Me.bnLoad.Text = "Load"
        Me.bnLoad.UseVisualStyleBackColor = True
        '
        'rbOfsC
        '
        Me.rbOfsC.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbOfsC.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbOfsC.AutoSize = True
        Me.rbOfsC.Location = New System.Drawing.Point(313, 52)
        Me.rbOfsC.Name = "rbOfsC"
        Me.rbOfsC.Size = New System.Drawing.Size(151, 23)
        Me.rbOfsC.TabIndex = 33
        Me.rbOfsC.TabStop = True
        Me.rbOfsC.Text = "Offset C"
        Me.rbOfsC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbOfsC.UseVisualStyleBackColor = True
        '
        'rbOfsA
        '
        Me.rbOfsA.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbOfsA.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbOfsA.AutoSize = True
        Me.rbOfsA.Location = New System.Drawing.Point(3, 52)
        Me.rbOfsA.Name = "rbOfsA"
        Me.rbOfsA.Size = New System.Drawing.Size(149, 23)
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
        Me.rbOfsB.Location = New System.Drawing.Point(158, 52)
        Me.rbOfsB.Name = "rbOfsB"
        Me.rbOfsB.Size = New System.Drawing.Size(149, 23)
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
        Me.btTrack.Location = New System.Drawing.Point(3, 104)
        Me.btTrack.Name = "btTrack"
        Me.btTrack.Size = New System.Drawing.Size(304, 23)
        Me.btTrack.TabIndex = 28
        Me.btTrack.Text = "Start Tracking"
        Me.btTrack.UseVisualStyleBackColor = True
        '
        'bnConfig
        '
        Me.bnConfig.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bnConfig.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.bnConfig, 3)
        Me.bnConfig.Location = New System.Drawing.Point(3, 133)
        Me.bnConfig.Name = "bnConfig"
        Me.bnConfig.Size = New System.Drawing.Size(461, 23)
        Me.bnConfig.TabIndex = 34
        Me.bnConfig.Text = "Configure"
        Me.bnConfig.UseVisualStyleBackColor = True
        '
        'cbSimulate
        '
        Me.cbSimulate.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbSimulate.AutoSize = True
        Me.cbSimulate.Location = New System.Drawing.Point(313, 107)
        Me.cbSimulate.Name = "cbSimulate"
        Me.cbSimulate.Size = New System.Drawing.Size(151, 17)
        Me.cbSimulate.TabIndex = 36
        Me.cbSimulate.Text = "Simulate"
        Me.cbSimulate.UseVisualStyleBackColor = True
        '
        'PalCNCPlugin
        '
        Me.ClientSize = New System.Drawing.Size(467, 288)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Name = "PalCNCPlugin"
        Me.Text = "CNC Machine Plugin"
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Protected WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents rbOfsC As System.Windows.Forms.RadioButton
    Friend WithEvents bnLoad As System.Windows.Forms.Button
    Friend WithEvents rbOfsA As System.Windows.Forms.RadioButton
    Friend WithEvents rbOfsB As System.Windows.Forms.RadioButton
    Friend WithEvents btTrack As System.Windows.Forms.Button
    Friend WithEvents txtStatus As System.Windows.Forms.Label
    Friend WithEvents bnConfig As System.Windows.Forms.Button
    Friend WithEvents cbSimulate As System.Windows.Forms.CheckBox
End Class
