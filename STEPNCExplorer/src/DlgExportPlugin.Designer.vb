<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DlgExportPlugin
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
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
    Protected ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pickStyle = New System.Windows.Forms.ComboBox()
        Me.pickPlugin = New System.Windows.Forms.ComboBox()
        Me.pickComments = New System.Windows.Forms.ComboBox()
        Me.pickUnits = New System.Windows.Forms.ComboBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.chkBlknums = New System.Windows.Forms.CheckBox()
        Me.chkDigits = New System.Windows.Forms.CheckBox()
        Me.chkStop = New System.Windows.Forms.CheckBox()
        Me.cmdToolSettings = New System.Windows.Forms.Button()
        Me.chkToolFeeds = New System.Windows.Forms.CheckBox()
        Me.chkForceBase = New System.Windows.Forms.CheckBox()
        Me.pickDigits = New System.Windows.Forms.ComboBox()
        Me.alltabs = New System.Windows.Forms.TabControl()
        Me.tabSettings = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtDir = New System.Windows.Forms.TextBox()
        Me.bnDirPick = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.dlgDirBrowse = New System.Windows.Forms.FolderBrowserDialog()
        Me.alltabs.SuspendLayout()
        Me.tabSettings.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Directory:"
        Me.ToolTip1.SetToolTip(Me.Label4, "Folder of the exported programs")
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Program style:"
        Me.ToolTip1.SetToolTip(Me.Label1, "Postprocessor style; a style not listed can be typed")
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "CNC plugin:"
        Me.ToolTip1.SetToolTip(Me.Label5, "Plugin that loads the program on the machine and reports its position")
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Program units:"
        Me.ToolTip1.SetToolTip(Me.Label2, "Output program in given unit, converting as needed")
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Comments:"
        '
        'txtDir
        '
        Me.txtDir.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDir.Name = "txtDir"
        Me.txtDir.TabIndex = 1
        '
        'bnDirPick
        '
        Me.bnDirPick.AutoSize = True
        Me.bnDirPick.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.bnDirPick.Name = "bnDirPick"
        Me.bnDirPick.TabIndex = 2
        Me.bnDirPick.Text = "..."
        Me.bnDirPick.UseVisualStyleBackColor = True
        '
        'pickStyle
        '
        Me.pickStyle.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.pickStyle, 2)
        Me.pickStyle.Name = "pickStyle"
        Me.pickStyle.TabIndex = 3
        '
        'pickPlugin
        '
        Me.pickPlugin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.pickPlugin, 2)
        Me.pickPlugin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.pickPlugin.Name = "pickPlugin"
        Me.pickPlugin.TabIndex = 4
        '
        'pickUnits
        '
        Me.pickUnits.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.pickUnits, 2)
        Me.pickUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.pickUnits.Name = "pickUnits"
        Me.pickUnits.TabIndex = 5
        '
        'pickComments
        '
        Me.pickComments.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.pickComments, 2)
        Me.pickComments.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.pickComments.Name = "pickComments"
        Me.pickComments.TabIndex = 6
        '
        'chkBlknums
        '
        Me.chkBlknums.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkBlknums.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.chkBlknums, 2)
        Me.chkBlknums.Name = "chkBlknums"
        Me.chkBlknums.TabIndex = 7
        Me.chkBlknums.Text = "Use block numbers"
        '
        'chkStop
        '
        Me.chkStop.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkStop.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.chkStop, 2)
        Me.chkStop.Name = "chkStop"
        Me.chkStop.TabIndex = 8
        Me.chkStop.Text = "Optional stop after every workingstep"
        '
        'chkDigits
        '
        Me.chkDigits.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkDigits.AutoSize = True
        Me.chkDigits.Name = "chkDigits"
        Me.chkDigits.TabIndex = 9
        Me.chkDigits.Text = "Force digits:"
        '
        'pickDigits
        '
        Me.pickDigits.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.pickDigits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.pickDigits.Name = "pickDigits"
        Me.pickDigits.Size = New System.Drawing.Size(65, 21)
        Me.pickDigits.TabIndex = 10
        '
        'chkForceBase
        '
        Me.chkForceBase.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkForceBase.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.chkForceBase, 2)
        Me.chkForceBase.Name = "chkForceBase"
        Me.chkForceBase.TabIndex = 11
        Me.chkForceBase.Text = "Disable feedrate optimization (use only base feed)"
        '
        'chkToolFeeds
        '
        Me.chkToolFeeds.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkToolFeeds.AutoSize = True
        Me.chkToolFeeds.Name = "chkToolFeeds"
        Me.chkToolFeeds.TabIndex = 12
        Me.chkToolFeeds.Text = "Adjust feed based on actual tools"
        '
        'cmdToolSettings
        '
        Me.cmdToolSettings.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmdToolSettings.AutoSize = True
        Me.cmdToolSettings.Name = "cmdToolSettings"
        Me.cmdToolSettings.TabIndex = 13
        Me.cmdToolSettings.Text = "Tool Settings"
        Me.cmdToolSettings.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.FlowLayoutPanel1, 2)
        Me.FlowLayoutPanel1.Controls.Add(Me.chkToolFeeds)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdToolSettings)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(398, 33)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtDir, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.bnDirPick, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.pickStyle, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.pickPlugin, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.pickUnits, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.pickComments, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.chkBlknums, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.chkStop, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.chkDigits, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.pickDigits, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.chkForceBase, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 9)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 10
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        '
        'tabSettings
        '
        Me.tabSettings.Controls.Add(Me.TableLayoutPanel1)
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.Text = "Settings"
        Me.tabSettings.UseVisualStyleBackColor = True
        '
        'alltabs
        '
        Me.alltabs.Controls.Add(Me.tabSettings)
        Me.alltabs.Location = New System.Drawing.Point(11, 12)
        Me.alltabs.Name = "alltabs"
        Me.alltabs.SelectedIndex = 0
        Me.alltabs.Size = New System.Drawing.Size(438, 384)
        Me.alltabs.TabIndex = 0
        '
        'OKButton
        '
        Me.OKButton.Location = New System.Drawing.Point(476, 12)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(81, 66)
        Me.OKButton.TabIndex = 1
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(476, 104)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(81, 73)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'DlgExportPlugin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(571, 409)
        Me.Controls.Add(Me.alltabs)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.OKButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DlgExportPlugin"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Configure CNC Export"
        Me.alltabs.ResumeLayout(False)
        Me.tabSettings.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkBlknums As System.Windows.Forms.CheckBox
    Friend WithEvents chkDigits As System.Windows.Forms.CheckBox
    Friend WithEvents chkStop As System.Windows.Forms.CheckBox
    Friend WithEvents pickDigits As System.Windows.Forms.ComboBox
    Friend WithEvents chkForceBase As System.Windows.Forms.CheckBox
    Friend WithEvents cmdToolSettings As System.Windows.Forms.Button
    Friend WithEvents chkToolFeeds As System.Windows.Forms.CheckBox
    Friend WithEvents pickComments As System.Windows.Forms.ComboBox
    Friend WithEvents pickUnits As System.Windows.Forms.ComboBox
    Friend WithEvents pickStyle As System.Windows.Forms.ComboBox
    Friend WithEvents pickPlugin As System.Windows.Forms.ComboBox
    Friend WithEvents alltabs As System.Windows.Forms.TabControl
    Friend WithEvents tabSettings As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents txtDir As System.Windows.Forms.TextBox
    Friend WithEvents bnDirPick As System.Windows.Forms.Button
    Friend WithEvents dlgDirBrowse As System.Windows.Forms.FolderBrowserDialog
End Class
