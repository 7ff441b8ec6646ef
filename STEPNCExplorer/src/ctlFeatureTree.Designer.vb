<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlFeatureTree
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
        Me.pop_edit = New System.Windows.Forms.ToolStripMenuItem
        Me.pop_properties = New System.Windows.Forms.ToolStripMenuItem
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
        Me.mnu_pop.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.pop_edit, Me.pop_properties})
        Me.mnu_pop.Name = "mnu_pop"
        Me.mnu_pop.Size = New System.Drawing.Size(170, 70)
        '
        'pop_edit
        '
        Me.pop_edit.Name = "pop_edit"
        Me.pop_edit.Size = New System.Drawing.Size(169, 22)
        Me.pop_edit.Text = "Edit Current Value"
        '
        'pop_properties
        '
        Me.pop_properties.Name = "pop_properties"
        Me.pop_properties.Size = New System.Drawing.Size(169, 22)
        Me.pop_properties.Text = "Properties"
        '
        'CtlFeatureTree
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.treeVals)
        Me.Name = "CtlFeatureTree"
        Me.Size = New System.Drawing.Size(234, 444)
        Me.mnu_pop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents treeVals As System.Windows.Forms.TreeView
    Protected WithEvents mnu_pop As System.Windows.Forms.ContextMenuStrip
    Protected WithEvents pop_edit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pop_properties As System.Windows.Forms.ToolStripMenuItem

End Class
