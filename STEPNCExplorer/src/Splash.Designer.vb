<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Splash
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.Version = New System.Windows.Forms.Label
        Me.txtOwner = New System.Windows.Forms.Label
        Me.LicLabel = New System.Windows.Forms.Label
        Me.txtCompany = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Version
        '
        Me.Version.BackColor = System.Drawing.Color.Transparent
        Me.Version.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Version.ForeColor = System.Drawing.Color.Yellow
        Me.Version.Location = New System.Drawing.Point(366, 39)
        Me.Version.Name = "Version"
        Me.Version.Size = New System.Drawing.Size(123, 29)
        Me.Version.TabIndex = 0
        Me.Version.Text = "Version {0}.{1:0}"
        Me.Version.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtOwner
        '
        Me.txtOwner.AutoSize = True
        Me.txtOwner.BackColor = System.Drawing.Color.Transparent
        Me.txtOwner.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOwner.ForeColor = System.Drawing.Color.White
        Me.txtOwner.Location = New System.Drawing.Point(31, 71)
        Me.txtOwner.Name = "txtOwner"
        Me.txtOwner.Size = New System.Drawing.Size(75, 19)
        Me.txtOwner.TabIndex = 1
        Me.txtOwner.Text = "- owner -"
        '
        'LicLabel
        '
        Me.LicLabel.AutoSize = True
        Me.LicLabel.BackColor = System.Drawing.Color.Transparent
        Me.LicLabel.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LicLabel.ForeColor = System.Drawing.Color.White
        Me.LicLabel.Location = New System.Drawing.Point(18, 39)
        Me.LicLabel.Name = "LicLabel"
        Me.LicLabel.Size = New System.Drawing.Size(131, 22)
        Me.LicLabel.TabIndex = 2
        Me.LicLabel.Text = "Licensed To:"
        '
        'txtCompany
        '
        Me.txtCompany.AutoSize = True
        Me.txtCompany.BackColor = System.Drawing.Color.Transparent
        Me.txtCompany.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompany.ForeColor = System.Drawing.Color.White
        Me.txtCompany.Location = New System.Drawing.Point(31, 99)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(98, 19)
        Me.txtCompany.TabIndex = 4
        Me.txtCompany.Text = "- company -"
        '
        'Splash
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Lime
        Me.BackgroundImage = Global.STEPNCExplorer.My.Resources.Resources.splash_v6
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(501, 301)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtCompany)
        Me.Controls.Add(Me.LicLabel)
        Me.Controls.Add(Me.txtOwner)
        Me.Controls.Add(Me.Version)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Splash"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TransparencyKey = System.Drawing.Color.Lime
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Version As System.Windows.Forms.Label
    Friend WithEvents txtOwner As System.Windows.Forms.Label
    Friend WithEvents LicLabel As System.Windows.Forms.Label
    Friend WithEvents txtCompany As System.Windows.Forms.Label
End Class
