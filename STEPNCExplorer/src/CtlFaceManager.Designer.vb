<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlFaceManager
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
        Me.ToolStrip1 = New STEPNCExplorer.ToolStripEx()
        Me.txtPick = New System.Windows.Forms.ToolStripLabel()
        Me.cmdAdd = New System.Windows.Forms.ToolStripButton()
        Me.cmdAddNearby = New System.Windows.Forms.ToolStripButton()
        Me.cmdDeleteAll = New System.Windows.Forms.ToolStripButton()
        Me.cmdDelete = New System.Windows.Forms.ToolStripButton()
        Me.lstFaces = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.scrollTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txtPick, Me.cmdAdd, Me.cmdAddNearby, Me.cmdDeleteAll, Me.cmdDelete})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 125)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(180, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'txtPick
        '
        Me.txtPick.Image = Global.STEPNCExplorer.My.Resources.Resources.PickFace
        Me.txtPick.Name = "txtPick"
        Me.txtPick.Size = New System.Drawing.Size(76, 22)
        Me.txtPick.Text = "Pick Faces"
        '
        'cmdAdd
        '
        Me.cmdAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdAdd.Image = Global.STEPNCExplorer.My.Resources.Resources.AddFace
        Me.cmdAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(23, 22)
        Me.cmdAdd.Text = "Manage Faces"
        Me.cmdAdd.Visible = False
        '
        'cmdAddNearby
        '
        Me.cmdAddNearby.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdAddNearby.Image = Global.STEPNCExplorer.My.Resources.Resources.AddNearbyFaces
        Me.cmdAddNearby.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdAddNearby.Name = "cmdAddNearby"
        Me.cmdAddNearby.Size = New System.Drawing.Size(23, 22)
        Me.cmdAddNearby.Text = "Add Nearby Faces"
        '
        'cmdDeleteAll
        '
        Me.cmdDeleteAll.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cmdDeleteAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdDeleteAll.Image = Global.STEPNCExplorer.My.Resources.Resources.DeleteAllFaces
        Me.cmdDeleteAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDeleteAll.Name = "cmdDeleteAll"
        Me.cmdDeleteAll.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.cmdDeleteAll.Size = New System.Drawing.Size(23, 22)
        Me.cmdDeleteAll.Text = "Delete All"
        Me.cmdDeleteAll.ToolTipText = "Delete All Faces"
        '
        'cmdDelete
        '
        Me.cmdDelete.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cmdDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdDelete.Image = Global.STEPNCExplorer.My.Resources.Resources.DeleteItem
        Me.cmdDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.cmdDelete.Size = New System.Drawing.Size(23, 22)
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.ToolTipText = "Delete Selected Face"
        '
        'lstFaces
        '
        Me.lstFaces.AllowDrop = True
        Me.lstFaces.AutoArrange = False
        Me.lstFaces.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lstFaces.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstFaces.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lstFaces.HideSelection = False
        Me.lstFaces.Location = New System.Drawing.Point(0, 0)
        Me.lstFaces.Name = "lstFaces"
        Me.lstFaces.Size = New System.Drawing.Size(180, 125)
        Me.lstFaces.TabIndex = 1
        Me.lstFaces.UseCompatibleStateImageBehavior = False
        Me.lstFaces.View = System.Windows.Forms.View.Details
        '
        'CtlFaceManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lstFaces)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "CtlFaceManager"
        Me.Size = New System.Drawing.Size(180, 150)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As STEPNCExplorer.ToolStripEx
    Friend WithEvents lstFaces As System.Windows.Forms.ListView
    Friend WithEvents cmdDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdDeleteAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdAddNearby As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtPick As System.Windows.Forms.ToolStripLabel
    Friend WithEvents scrollTimer As System.Windows.Forms.Timer

End Class
