Partial Class CtlToleranceList
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lstTols = New System.Windows.Forms.ListView()
        Me.ColHead_1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColHead_2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColHead_3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColHead_4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColHead_5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SuspendLayout()
        '
        'lstTols
        '
        Me.lstTols.BackColor = System.Drawing.SystemColors.Window
        Me.lstTols.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColHead_1, Me.ColHead_2, Me.ColHead_3, Me.ColHead_4, Me.ColHead_5})
        Me.lstTols.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstTols.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstTols.FullRowSelect = True
        Me.lstTols.HideSelection = False
        Me.lstTols.LabelEdit = True
        Me.lstTols.Location = New System.Drawing.Point(0, 0)
        Me.lstTols.Name = "lstTols"
        Me.lstTols.Size = New System.Drawing.Size(293, 135)
        Me.lstTols.TabIndex = 0
        Me.lstTols.UseCompatibleStateImageBehavior = False
        Me.lstTols.View = System.Windows.Forms.View.Details
        '
        'ColHead_1
        '
        Me.ColHead_1.Text = ""
        Me.ColHead_1.Width = 48
        '
        'ColHead_2
        '
        Me.ColHead_2.Text = "Type"
        Me.ColHead_2.Width = 170
        '
        'ColHead_3
        '
        Me.ColHead_3.Text = "Value"
        Me.ColHead_3.Width = 170
        '
        'ColHead_4
        '
        Me.ColHead_4.Text = "Datum"
        Me.ColHead_4.Width = 170
        '
        'ColHead_5
        '
        Me.ColHead_5.Text = "ID"
        Me.ColHead_5.Width = 170
        '
        'CtlToleranceList
        '
        Me.Controls.Add(Me.lstTols)
        Me.Name = "CtlToleranceList"
        Me.Size = New System.Drawing.Size(293, 135)
        Me.ResumeLayout(False)

    End Sub
    Protected ToolTip1 As System.Windows.Forms.ToolTip
    Protected WithEvents ColHead_1 As System.Windows.Forms.ColumnHeader
    Protected WithEvents ColHead_2 As System.Windows.Forms.ColumnHeader
    Protected WithEvents ColHead_3 As System.Windows.Forms.ColumnHeader
    Protected WithEvents ColHead_4 As System.Windows.Forms.ColumnHeader
    Protected WithEvents ColHead_5 As System.Windows.Forms.ColumnHeader
    Protected WithEvents lstTols As System.Windows.Forms.ListView

End Class
