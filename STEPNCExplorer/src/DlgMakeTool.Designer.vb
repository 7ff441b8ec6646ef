<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DlgMakeTool
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
    Me.btn_Preview = New System.Windows.Forms.Button()
    Me.btn_Cancel = New System.Windows.Forms.Button()
    Me.btn_OK = New System.Windows.Forms.Button()
    Me.tb_cutting_diam = New System.Windows.Forms.TextBox()
    Me.tb_height = New System.Windows.Forms.TextBox()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.tb_radius = New System.Windows.Forms.TextBox()
    Me.TableLayoutPanel1.SuspendLayout()
    Me.SuspendLayout()
    '
    'TableLayoutPanel1
    '
    Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TableLayoutPanel1.ColumnCount = 3
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
    Me.TableLayoutPanel1.Controls.Add(Me.btn_Preview, 0, 0)
    Me.TableLayoutPanel1.Controls.Add(Me.btn_Cancel, 2, 0)
    Me.TableLayoutPanel1.Controls.Add(Me.btn_OK, 1, 0)
    Me.TableLayoutPanel1.Location = New System.Drawing.Point(15, 180)
    Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
    Me.TableLayoutPanel1.RowCount = 1
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.TableLayoutPanel1.Size = New System.Drawing.Size(219, 29)
    Me.TableLayoutPanel1.TabIndex = 10
    '
    'btn_Preview
    '
    Me.btn_Preview.Location = New System.Drawing.Point(3, 3)
    Me.btn_Preview.Name = "btn_Preview"
    Me.btn_Preview.Size = New System.Drawing.Size(67, 23)
    Me.btn_Preview.TabIndex = 8
    Me.btn_Preview.Text = "Preview"
    Me.btn_Preview.UseVisualStyleBackColor = True
    Me.btn_Preview.Visible = False
    '
    'btn_Cancel
    '
    Me.btn_Cancel.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btn_Cancel.Location = New System.Drawing.Point(149, 3)
    Me.btn_Cancel.Name = "btn_Cancel"
    Me.btn_Cancel.Size = New System.Drawing.Size(67, 23)
    Me.btn_Cancel.TabIndex = 1
    Me.btn_Cancel.Text = "Cancel"
    '
    'btn_OK
    '
    Me.btn_OK.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.btn_OK.Location = New System.Drawing.Point(76, 3)
    Me.btn_OK.Name = "btn_OK"
    Me.btn_OK.Size = New System.Drawing.Size(67, 23)
    Me.btn_OK.TabIndex = 0
    Me.btn_OK.Text = "OK"
    '
    'tb_cutting_diam
    '
    Me.tb_cutting_diam.Location = New System.Drawing.Point(56, 25)
    Me.tb_cutting_diam.Name = "tb_cutting_diam"
    Me.tb_cutting_diam.Size = New System.Drawing.Size(100, 20)
    Me.tb_cutting_diam.TabIndex = 11
    '
    'tb_height
    '
    Me.tb_height.Location = New System.Drawing.Point(57, 64)
    Me.tb_height.Name = "tb_height"
    Me.tb_height.Size = New System.Drawing.Size(100, 20)
    Me.tb_height.TabIndex = 12
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(12, 9)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(133, 13)
    Me.Label1.TabIndex = 16
    Me.Label1.Text = "Effective Cutting Diameter:"
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(12, 48)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(41, 13)
    Me.Label3.TabIndex = 18
    Me.Label3.Text = "Height:"
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(12, 87)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(71, 13)
    Me.Label2.TabIndex = 20
    Me.Label2.Text = "Edge Radius:"
    Me.Label2.Visible = False
    '
    'tb_radius
    '
    Me.tb_radius.Location = New System.Drawing.Point(56, 103)
    Me.tb_radius.Name = "tb_radius"
    Me.tb_radius.Size = New System.Drawing.Size(100, 20)
    Me.tb_radius.TabIndex = 19
    Me.tb_radius.Visible = False
    '
    'DlgMakeTool
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(246, 221)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.tb_radius)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.tb_height)
    Me.Controls.Add(Me.tb_cutting_diam)
    Me.Controls.Add(Me.TableLayoutPanel1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "DlgMakeTool"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Tool Generation"
    Me.TableLayoutPanel1.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents btn_Preview As System.Windows.Forms.Button
  Friend WithEvents btn_Cancel As System.Windows.Forms.Button
  Friend WithEvents btn_OK As System.Windows.Forms.Button
  Friend WithEvents tb_cutting_diam As System.Windows.Forms.TextBox
  Friend WithEvents tb_height As System.Windows.Forms.TextBox
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents tb_radius As System.Windows.Forms.TextBox
End Class
