<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlFaceSingle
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
        Me.ToolStrip1 = New STEPNCExplorer.ToolStripEx
        Me.txtPick = New System.Windows.Forms.ToolStripLabel
        Me.cmdDelete = New System.Windows.Forms.ToolStripButton
        Me.scrollTimer = New System.Windows.Forms.Timer(Me.components)
        Me.lblFace = New System.Windows.Forms.Label
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txtPick, Me.cmdDelete})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(180, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'txtPick
        '
        Me.txtPick.Image = My.Resources.Resources.PickFace
        Me.txtPick.Name = "txtPick"
        Me.txtPick.Size = New System.Drawing.Size(72, 22)
        Me.txtPick.Text = "Pick Face"
        '
        'cmdDelete
        '
        Me.cmdDelete.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cmdDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdDelete.Image = My.Resources.Resources.DeleteItem
        Me.cmdDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.cmdDelete.Size = New System.Drawing.Size(23, 22)
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.ToolTipText = "Delete Selected Face"
        '
        'lblFace
        '
        Me.lblFace.AutoEllipsis = True
        Me.lblFace.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFace.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFace.Location = New System.Drawing.Point(0, 0)
        Me.lblFace.Name = "lblFace"
        Me.lblFace.Size = New System.Drawing.Size(180, 24)
        Me.lblFace.TabIndex = 1
        Me.lblFace.Text = "Label1"
        Me.lblFace.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CtlFaceSingle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblFace)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "CtlFaceSingle"
        Me.Size = New System.Drawing.Size(180, 49)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As STEPNCExplorer.ToolStripEx
    Friend WithEvents cmdDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtPick As System.Windows.Forms.ToolStripLabel
    Friend WithEvents scrollTimer As System.Windows.Forms.Timer
    Friend WithEvents lblFace As System.Windows.Forms.Label
End Class
