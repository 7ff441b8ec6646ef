<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlPartTree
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
        Me.components = New System.ComponentModel.Container()
        Me.treeVals = New System.Windows.Forms.TreeView()
        Me.mnu_pop = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.pop_export = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_edit_val = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_edit_place = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_edit_faces = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_depth = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_delete_unused = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_workpieceprops = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_show_voxel = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_voxel_tol = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_show_shell = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_pop.SuspendLayout()
        Me.SuspendLayout()
        '
        'treeVals
        '
        Me.treeVals.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeVals.HideSelection = False
        Me.treeVals.Location = New System.Drawing.Point(0, 0)
        Me.treeVals.Margin = New System.Windows.Forms.Padding(0)
        Me.treeVals.Name = "treeVals"
        Me.treeVals.Size = New System.Drawing.Size(234, 444)
        Me.treeVals.TabIndex = 0
        '
        'mnu_pop
        '
        Me.mnu_pop.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.pop_export, Me.pop_edit_val, Me.pop_edit_place, Me.pop_edit_faces, Me.pop_depth, Me.pop_delete, Me.pop_delete_unused, Me.pop_workpieceprops, Me.pop_show_voxel, Me.pop_voxel_tol, Me.pop_show_shell})
        Me.mnu_pop.Name = "mnu_pop"
        Me.mnu_pop.Size = New System.Drawing.Size(215, 268)
        '
        'pop_export
        '
        Me.pop_export.Name = "pop_export"
        Me.pop_export.Size = New System.Drawing.Size(214, 22)
        Me.pop_export.Text = "Export Shape ..."
        Me.pop_export.ToolTipText = "Export workpiece shape to a STEP file"
        '
        'pop_edit_val
        '
        Me.pop_edit_val.Name = "pop_edit_val"
        Me.pop_edit_val.Size = New System.Drawing.Size(214, 22)
        Me.pop_edit_val.Text = "Edit Current Value"
        '
        'pop_edit_place
        '
        Me.pop_edit_place.Name = "pop_edit_place"
        Me.pop_edit_place.Size = New System.Drawing.Size(214, 22)
        Me.pop_edit_place.Text = "Edit Placement ..."
        '
        'pop_edit_faces
        '
        Me.pop_edit_faces.Image = Global.STEPNCExplorer.My.Resources.Resources.PickFace
        Me.pop_edit_faces.Name = "pop_edit_faces"
        Me.pop_edit_faces.Size = New System.Drawing.Size(214, 22)
        Me.pop_edit_faces.Text = "Edit Faces"
        '
        'pop_depth
        '
        Me.pop_depth.Name = "pop_depth"
        Me.pop_depth.Size = New System.Drawing.Size(214, 22)
        Me.pop_depth.Text = "Estimate Depth"
        '
        'pop_delete
        '
        Me.pop_delete.Image = Global.STEPNCExplorer.My.Resources.Resources.DeleteItem
        Me.pop_delete.Name = "pop_delete"
        Me.pop_delete.Size = New System.Drawing.Size(214, 22)
        Me.pop_delete.Text = "Delete"
        '
        'pop_delete_unused
        '
        Me.pop_delete_unused.Name = "pop_delete_unused"
        Me.pop_delete_unused.Size = New System.Drawing.Size(214, 22)
        Me.pop_delete_unused.Text = "Delete Unused Workpieces"
        '
        'pop_workpieceprops
        '
        Me.pop_workpieceprops.Name = "pop_workpieceprops"
        Me.pop_workpieceprops.Size = New System.Drawing.Size(214, 22)
        Me.pop_workpieceprops.Text = "Workpiece Properties ..."
        '
        'pop_show_voxel
        '
        Me.pop_show_voxel.Name = "pop_show_voxel"
        Me.pop_show_voxel.Size = New System.Drawing.Size(214, 22)
        Me.pop_show_voxel.Text = "Show/Hide Voxel Models"
        '
        'pop_voxel_tol
        '
        Me.pop_voxel_tol.Name = "pop_voxel_tol"
        Me.pop_voxel_tol.Size = New System.Drawing.Size(214, 22)
        Me.pop_voxel_tol.Text = "Set Voxel Resolution ..."
        '
        'pop_show_shell
        '
        Me.pop_show_shell.Name = "pop_show_shell"
        Me.pop_show_shell.Size = New System.Drawing.Size(214, 22)
        Me.pop_show_shell.Text = "Show/Hide Test Shell"
        '
        'CtlPartTree
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.treeVals)
        Me.Name = "CtlPartTree"
        Me.Size = New System.Drawing.Size(234, 444)
        Me.mnu_pop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents treeVals As System.Windows.Forms.TreeView
    Protected WithEvents mnu_pop As System.Windows.Forms.ContextMenuStrip
    Protected WithEvents pop_edit_val As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents pop_edit_faces As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents pop_delete As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents pop_depth As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents pop_export As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents pop_workpieceprops As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents pop_delete_unused As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents pop_edit_place As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pop_show_voxel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pop_voxel_tol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pop_show_shell As System.Windows.Forms.ToolStripMenuItem

End Class
