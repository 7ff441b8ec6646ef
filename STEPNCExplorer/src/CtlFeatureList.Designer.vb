<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlFeatureList
    Inherits System.Windows.Forms.UserControl

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Protected WithEvents _lstFeats_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
    Protected WithEvents _lstFeats_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
    Protected WithEvents _lstFeats_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
    Protected WithEvents _lstFeats_ColumnHeader_4 As System.Windows.Forms.ColumnHeader
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lstFeats = New System.Windows.Forms.ListView
        Me._lstFeats_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
        Me._lstFeats_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
        Me._lstFeats_ColumnHeader_3 = New System.Windows.Forms.ColumnHeader
        Me._lstFeats_ColumnHeader_4 = New System.Windows.Forms.ColumnHeader
        Me.SuspendLayout()
        '
        'lstFeats
        '
        Me.lstFeats.BackColor = System.Drawing.SystemColors.Window
        Me.lstFeats.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._lstFeats_ColumnHeader_1, Me._lstFeats_ColumnHeader_2, Me._lstFeats_ColumnHeader_3, Me._lstFeats_ColumnHeader_4})
        Me.lstFeats.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstFeats.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFeats.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstFeats.FullRowSelect = True
        Me.lstFeats.Location = New System.Drawing.Point(0, 0)
        Me.lstFeats.Name = "lstFeats"
        Me.lstFeats.Size = New System.Drawing.Size(320, 240)
        Me.lstFeats.TabIndex = 0
        Me.lstFeats.UseCompatibleStateImageBehavior = False
        Me.lstFeats.View = System.Windows.Forms.View.Details
        '
        '_lstFeats_ColumnHeader_1
        '
        Me._lstFeats_ColumnHeader_1.Text = ""
        Me._lstFeats_ColumnHeader_1.Width = 41
        '
        '_lstFeats_ColumnHeader_2
        '
        Me._lstFeats_ColumnHeader_2.Text = "ID"
        Me._lstFeats_ColumnHeader_2.Width = 170
        '
        '_lstFeats_ColumnHeader_3
        '
        Me._lstFeats_ColumnHeader_3.Text = "Type"
        Me._lstFeats_ColumnHeader_3.Width = 170
        '
        '_lstFeats_ColumnHeader_4
        '
        Me._lstFeats_ColumnHeader_4.Text = "Name"
        Me._lstFeats_ColumnHeader_4.Width = 170
        '
        'CtlFeatureList
        '
        Me.Controls.Add(Me.lstFeats)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "CtlFeatureList"
        Me.Size = New System.Drawing.Size(320, 240)
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents lstFeats As System.Windows.Forms.ListView
End Class
