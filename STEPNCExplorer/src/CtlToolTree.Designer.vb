<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlToolTree
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.treeVals = New System.Windows.Forms.TreeView
        Me.mnu_pop = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.pop_editcur = New System.Windows.Forms.ToolStripMenuItem
        Me.pop_editnom = New System.Windows.Forms.ToolStripMenuItem
        Me.pop_edituplow = New System.Windows.Forms.ToolStripMenuItem
        Me.pop_edname = New System.Windows.Forms.ToolStripMenuItem
        Me.pop_edstrl = New System.Windows.Forms.ToolStripMenuItem
        Me.pop_import_tool = New System.Windows.Forms.ToolStripMenuItem
        Me.pop_export_tool = New System.Windows.Forms.ToolStripMenuItem
        Me.pop_change_tool = New System.Windows.Forms.ToolStripMenuItem
        Me.pop_assemble = New System.Windows.Forms.ToolStripMenuItem
        Me.pop_load_toolparams = New System.Windows.Forms.ToolStripMenuItem
        Me.pop_addprop_menu = New System.Windows.Forms.ToolStripMenuItem
        Me.pop_deletetool = New System.Windows.Forms.ToolStripMenuItem
        Me.Tips = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tb_unit = New System.Windows.Forms.ToolStripSplitButton
        Me.tb_unit_asis = New System.Windows.Forms.ToolStripMenuItem
        Me.tb_unit_in = New System.Windows.Forms.ToolStripMenuItem
        Me.tb_unit_mm = New System.Windows.Forms.ToolStripMenuItem
        Me.pop_generate_tool = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_pop.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'treeVals
        '
        Me.treeVals.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeVals.ForeColor = System.Drawing.SystemColors.WindowText
        Me.treeVals.HideSelection = False
        Me.treeVals.Location = New System.Drawing.Point(0, 0)
        Me.treeVals.Margin = New System.Windows.Forms.Padding(0)
        Me.treeVals.Name = "treeVals"
        Me.treeVals.Size = New System.Drawing.Size(234, 419)
        Me.treeVals.TabIndex = 0
        '
        'mnu_pop
        '
        Me.mnu_pop.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.pop_editcur, Me.pop_editnom, Me.pop_edituplow, Me.pop_edname, Me.pop_edstrl, Me.pop_import_tool, Me.pop_generate_tool, Me.pop_export_tool, Me.pop_change_tool, Me.pop_assemble, Me.pop_load_toolparams, Me.pop_addprop_menu, Me.pop_deletetool})
        Me.mnu_pop.Name = "mnu_pop"
        Me.mnu_pop.Size = New System.Drawing.Size(248, 312)
        '
        'pop_editcur
        '
        Me.pop_editcur.Name = "pop_editcur"
        Me.pop_editcur.Size = New System.Drawing.Size(247, 22)
        Me.pop_editcur.Text = "Edit Current Value"
        '
        'pop_editnom
        '
        Me.pop_editnom.Name = "pop_editnom"
        Me.pop_editnom.Size = New System.Drawing.Size(247, 22)
        Me.pop_editnom.Text = "Edit Nominal Value"
        '
        'pop_edituplow
        '
        Me.pop_edituplow.Name = "pop_edituplow"
        Me.pop_edituplow.Size = New System.Drawing.Size(247, 22)
        Me.pop_edituplow.Text = "Edit Upper/Lower Requirements"
        '
        'pop_edname
        '
        Me.pop_edname.Name = "pop_edname"
        Me.pop_edname.Size = New System.Drawing.Size(247, 22)
        Me.pop_edname.Text = "Edit Name"
        '
        'pop_edstrl
        '
        Me.pop_edstrl.Name = "pop_edstrl"
        Me.pop_edstrl.Size = New System.Drawing.Size(247, 22)
        Me.pop_edstrl.Text = "Edit STRL"
        '
        'pop_import_tool
        '
        Me.pop_import_tool.Name = "pop_import_tool"
        Me.pop_import_tool.Size = New System.Drawing.Size(247, 22)
        Me.pop_import_tool.Text = "Import Tool Shape ..."
        '
        'pop_export_tool
        '
        Me.pop_export_tool.Name = "pop_export_tool"
        Me.pop_export_tool.Size = New System.Drawing.Size(247, 22)
        Me.pop_export_tool.Text = "Export Tool Shape ..."
        '
        'pop_change_tool
        '
        Me.pop_change_tool.Name = "pop_change_tool"
        Me.pop_change_tool.Size = New System.Drawing.Size(247, 22)
        Me.pop_change_tool.Text = "Change Tool Assignment ..."
        '
        'pop_assemble
        '
        Me.pop_assemble.Name = "pop_assemble"
        Me.pop_assemble.Size = New System.Drawing.Size(247, 22)
        Me.pop_assemble.Text = "Change Tool Assembly Length ..."
        '
        'pop_load_toolparams
        '
        Me.pop_load_toolparams.Name = "pop_load_toolparams"
        Me.pop_load_toolparams.Size = New System.Drawing.Size(247, 22)
        Me.pop_load_toolparams.Text = "Change ISO13399 File ..."
        '
        'pop_addprop_menu
        '
        Me.pop_addprop_menu.Name = "pop_addprop_menu"
        Me.pop_addprop_menu.Size = New System.Drawing.Size(247, 22)
        Me.pop_addprop_menu.Text = "Add/Edit Tool Parameter"
        '
        'pop_deletetool
        '
        Me.pop_deletetool.Name = "pop_deletetool"
        Me.pop_deletetool.Size = New System.Drawing.Size(247, 22)
        Me.pop_deletetool.Text = "Delete Tool"
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.treeVals)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(234, 419)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(234, 444)
        Me.ToolStripContainer1.TabIndex = 1
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tb_unit})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(102, 25)
        Me.ToolStrip1.TabIndex = 0
        '
        'tb_unit
        '
        Me.tb_unit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tb_unit_asis, Me.tb_unit_in, Me.tb_unit_mm})
        Me.tb_unit.Image = My.Resources.Resources.Units
        Me.tb_unit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_unit.Name = "tb_unit"
        Me.tb_unit.Size = New System.Drawing.Size(90, 22)
        Me.tb_unit.Text = "Units: File"
        '
        'tb_unit_asis
        '
        Me.tb_unit_asis.Name = "tb_unit_asis"
        Me.tb_unit_asis.Size = New System.Drawing.Size(168, 22)
        Me.tb_unit_asis.Text = "As In File"
        '
        'tb_unit_in
        '
        Me.tb_unit_in.Name = "tb_unit_in"
        Me.tb_unit_in.Size = New System.Drawing.Size(168, 22)
        Me.tb_unit_in.Text = "Always Inch"
        '
        'tb_unit_mm
        '
        Me.tb_unit_mm.Name = "tb_unit_mm"
        Me.tb_unit_mm.Size = New System.Drawing.Size(168, 22)
        Me.tb_unit_mm.Text = "Always Millimeter"
        '
        'pop_generate_tool
        '
        Me.pop_generate_tool.Name = "pop_generate_tool"
        Me.pop_generate_tool.Size = New System.Drawing.Size(247, 22)
        Me.pop_generate_tool.Text = "Generate Tool Shape..."
        '
        'CtlToolTree
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Name = "CtlToolTree"
        Me.Size = New System.Drawing.Size(234, 444)
        Me.mnu_pop.ResumeLayout(False)
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents treeVals As System.Windows.Forms.TreeView
    Protected WithEvents mnu_pop As System.Windows.Forms.ContextMenuStrip
    Protected WithEvents pop_editcur As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents pop_editnom As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents pop_import_tool As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents pop_export_tool As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents pop_edname As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents pop_addprop_menu As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents pop_deletetool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tips As System.Windows.Forms.ToolTip
    Friend WithEvents pop_edituplow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pop_edstrl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pop_load_toolparams As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pop_assemble As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pop_change_tool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tb_unit As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tb_unit_asis As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tb_unit_in As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tb_unit_mm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pop_generate_tool As System.Windows.Forms.ToolStripMenuItem

End Class
