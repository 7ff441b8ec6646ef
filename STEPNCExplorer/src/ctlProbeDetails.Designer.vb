<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class CtlProbeDetails
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Friend WithEvents lstTols As STEPNCExplorer.CtlToleranceList
    Friend WithEvents _lstOps_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _lstOps_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _lstOps_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _lstOps_ColumnHeader_4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _lstOps_ColumnHeader_5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lstOps As System.Windows.Forms.ListView
    Friend WithEvents lblName As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdEvalTol = New System.Windows.Forms.Button
        Me.lstOps = New System.Windows.Forms.ListView
        Me._lstOps_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
        Me._lstOps_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
        Me._lstOps_ColumnHeader_3 = New System.Windows.Forms.ColumnHeader
        Me._lstOps_ColumnHeader_4 = New System.Windows.Forms.ColumnHeader
        Me._lstOps_ColumnHeader_5 = New System.Windows.Forms.ColumnHeader
        Me.lblName = New System.Windows.Forms.Label
        Me.lstTols = New STEPNCExplorer.CtlToleranceList
        Me.SuspendLayout()
        '
        'cmdEvalTol
        '
        Me.cmdEvalTol.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEvalTol.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEvalTol.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEvalTol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEvalTol.Location = New System.Drawing.Point(322, 7)
        Me.cmdEvalTol.Name = "cmdEvalTol"
        Me.cmdEvalTol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEvalTol.Size = New System.Drawing.Size(65, 25)
        Me.cmdEvalTol.TabIndex = 2
        Me.cmdEvalTol.Text = "Evaluate"
        Me.ToolTip1.SetToolTip(Me.cmdEvalTol, "Evaluate tolerance state using probe results")
        Me.cmdEvalTol.UseVisualStyleBackColor = False
        '
        'lstOps
        '
        Me.lstOps.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstOps.BackColor = System.Drawing.SystemColors.Window
        Me.lstOps.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._lstOps_ColumnHeader_1, Me._lstOps_ColumnHeader_2, Me._lstOps_ColumnHeader_3, Me._lstOps_ColumnHeader_4, Me._lstOps_ColumnHeader_5})
        Me.lstOps.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstOps.FullRowSelect = True
        Me.lstOps.HideSelection = False
        Me.lstOps.LabelEdit = True
        Me.lstOps.Location = New System.Drawing.Point(16, 176)
        Me.lstOps.Name = "lstOps"
        Me.lstOps.Size = New System.Drawing.Size(371, 157)
        Me.lstOps.TabIndex = 1
        Me.lstOps.UseCompatibleStateImageBehavior = False
        Me.lstOps.View = System.Windows.Forms.View.Details
        '
        '_lstOps_ColumnHeader_1
        '
        Me._lstOps_ColumnHeader_1.Text = ""
        Me._lstOps_ColumnHeader_1.Width = 48
        '
        '_lstOps_ColumnHeader_2
        '
        Me._lstOps_ColumnHeader_2.Text = "Probe"
        Me._lstOps_ColumnHeader_2.Width = 170
        '
        '_lstOps_ColumnHeader_3
        '
        Me._lstOps_ColumnHeader_3.Text = "Location"
        Me._lstOps_ColumnHeader_3.Width = 170
        '
        '_lstOps_ColumnHeader_4
        '
        Me._lstOps_ColumnHeader_4.Text = "Expected"
        Me._lstOps_ColumnHeader_4.Width = 170
        '
        '_lstOps_ColumnHeader_5
        '
        Me._lstOps_ColumnHeader_5.Text = "Measured"
        Me._lstOps_ColumnHeader_5.Width = 170
        '
        'lblName
        '
        Me.lblName.AutoEllipsis = True
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblName.Location = New System.Drawing.Point(16, 12)
        Me.lblName.Name = "lblName"
        Me.lblName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblName.Size = New System.Drawing.Size(300, 17)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Probe Details"
        '
        'lstTols
        '
        Me.lstTols.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstTols.Location = New System.Drawing.Point(16, 64)
        Me.lstTols.Name = "lstTols"
        Me.lstTols.Size = New System.Drawing.Size(371, 105)
        Me.lstTols.TabIndex = 3
        '
        'CtlProbeDetails
        '
        Me.Controls.Add(Me.lstTols)
        Me.Controls.Add(Me.cmdEvalTol)
        Me.Controls.Add(Me.lstOps)
        Me.Controls.Add(Me.lblName)
        Me.Name = "CtlProbeDetails"
        Me.Size = New System.Drawing.Size(403, 349)
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents cmdEvalTol As System.Windows.Forms.Button
#End Region
End Class
