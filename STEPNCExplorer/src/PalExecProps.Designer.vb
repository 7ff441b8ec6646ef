<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class PalExecProps
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected ToolTip1 As System.Windows.Forms.ToolTip

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PalExecProps))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.dv = New System.Windows.Forms.DataGridView
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.tb_status = New System.Windows.Forms.ToolStripStatusLabel
        Me.tb = New STEPNCExplorer.ToolStripEx
        Me.tb_edit = New System.Windows.Forms.ToolStripDropDownButton
        Me.do_all = New System.Windows.Forms.ToolStripMenuItem
        Me.do_alltool = New System.Windows.Forms.ToolStripMenuItem
        Me.do_wstep = New System.Windows.Forms.ToolStripMenuItem
        Me.do_tpath = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.dv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripContainer1.BottomToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.tb.SuspendLayout()
        Me.SuspendLayout()
        '
        'dv
        '
        Me.dv.AllowUserToAddRows = False
        Me.dv.AllowUserToDeleteRows = False
        Me.dv.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dv.GridColor = System.Drawing.SystemColors.ControlLight
        Me.dv.Location = New System.Drawing.Point(0, 0)
        Me.dv.Name = "dv"
        Me.dv.RowHeadersVisible = False
        Me.dv.Size = New System.Drawing.Size(370, 340)
        Me.dv.TabIndex = 2
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.BottomToolStripPanel
        '
        Me.ToolStripContainer1.BottomToolStripPanel.Controls.Add(Me.StatusStrip1)
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.dv)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(370, 340)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(370, 387)
        Me.ToolStripContainer1.TabIndex = 4
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.tb)
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tb_status})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 0)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(370, 22)
        Me.StatusStrip1.TabIndex = 0
        '
        'tb_status
        '
        Me.tb_status.Name = "tb_status"
        Me.tb_status.Size = New System.Drawing.Size(35, 17)
        Me.tb_status.Text = "status"
        '
        'tb
        '
        Me.tb.Dock = System.Windows.Forms.DockStyle.None
        Me.tb.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tb.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tb_edit})
        Me.tb.Location = New System.Drawing.Point(0, 0)
        Me.tb.Name = "tb"
        Me.tb.Size = New System.Drawing.Size(370, 25)
        Me.tb.Stretch = True
        Me.tb.TabIndex = 3
        Me.tb.Text = "Tools"
        '
        'tb_edit
        '
        Me.tb_edit.AutoToolTip = False
        Me.tb_edit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.do_all, Me.do_alltool, Me.do_wstep, Me.do_tpath})
        Me.tb_edit.Image = CType(resources.GetObject("tb_edit.Image"), System.Drawing.Image)
        Me.tb_edit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tb_edit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_edit.Name = "tb_edit"
        Me.tb_edit.Size = New System.Drawing.Size(59, 22)
        Me.tb_edit.Text = "View"
        Me.tb_edit.Visible = False
        '
        'do_all
        '
        Me.do_all.Image = My.Resources.Resources.icon_project
        Me.do_all.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.do_all.Name = "do_all"
        Me.do_all.Size = New System.Drawing.Size(171, 26)
        Me.do_all.Text = "General Properties"
        '
        'do_alltool
        '
        Me.do_alltool.Image = My.Resources.Resources.icon_tool
        Me.do_alltool.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.do_alltool.Name = "do_alltool"
        Me.do_alltool.Size = New System.Drawing.Size(171, 26)
        Me.do_alltool.Text = "Related Tools"
        '
        'do_wstep
        '
        Me.do_wstep.Image = My.Resources.Resources.icon_ws_mill
        Me.do_wstep.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.do_wstep.Name = "do_wstep"
        Me.do_wstep.Size = New System.Drawing.Size(171, 26)
        Me.do_wstep.Text = "Related Features"
        '
        'do_tpath
        '
        Me.do_tpath.Enabled = False
        Me.do_tpath.Image = My.Resources.Resources.Motion
        Me.do_tpath.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.do_tpath.Name = "do_tpath"
        Me.do_tpath.Size = New System.Drawing.Size(171, 26)
        Me.do_tpath.Text = "Related Tolerances"
        '
        'PalExecProps
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(370, 387)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(184, 250)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PalExecProps"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Workingstep Properties"
        CType(Me.dv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripContainer1.BottomToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.BottomToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.tb.ResumeLayout(False)
        Me.tb.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dv As System.Windows.Forms.DataGridView
    Friend WithEvents tb As STEPNCExplorer.ToolStripEx
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents do_all As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents do_alltool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents do_wstep As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents do_tpath As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tb_edit As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents tb_status As System.Windows.Forms.ToolStripStatusLabel
End Class
