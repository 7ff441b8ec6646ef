<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DlgMakeProbe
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
    Protected WithEvents optMove_1 As System.Windows.Forms.RadioButton
    Protected WithEvents optMove_0 As System.Windows.Forms.RadioButton
    Protected WithEvents Label11 As System.Windows.Forms.Label
    Protected WithEvents ctnAxis_1 As System.Windows.Forms.Panel
    Protected WithEvents txtPtDelta_1 As System.Windows.Forms.TextBox
    Protected WithEvents txtPtDelta_0 As System.Windows.Forms.TextBox
    Protected WithEvents Label10 As System.Windows.Forms.Label
    Protected WithEvents Label9 As System.Windows.Forms.Label
    Protected WithEvents Label8 As System.Windows.Forms.Label
    Protected WithEvents Picture3 As System.Windows.Forms.Panel
    Protected WithEvents txtPtDir_0 As System.Windows.Forms.TextBox
    Protected WithEvents txtPtDir_1 As System.Windows.Forms.TextBox
    Protected WithEvents Label7 As System.Windows.Forms.Label
    Protected WithEvents labPtTotal As System.Windows.Forms.Label
    Protected WithEvents Label4 As System.Windows.Forms.Label
    Protected WithEvents labPtDir_0 As System.Windows.Forms.Label
    Protected WithEvents labPtDir_1 As System.Windows.Forms.Label
    Protected WithEvents Picture2 As System.Windows.Forms.Panel
    Protected WithEvents txtClear As System.Windows.Forms.TextBox
    Protected WithEvents txtStart As System.Windows.Forms.TextBox
    Protected WithEvents Label3 As System.Windows.Forms.Label
    Protected WithEvents Label6 As System.Windows.Forms.Label
    Protected WithEvents Label5 As System.Windows.Forms.Label
    Protected WithEvents Picture1 As System.Windows.Forms.Panel
    Protected WithEvents optAxis_0 As System.Windows.Forms.RadioButton
    Protected WithEvents optAxis_1 As System.Windows.Forms.RadioButton
    Protected WithEvents Label2 As System.Windows.Forms.Label
    Protected WithEvents ctnAxis_0 As System.Windows.Forms.Panel
    Protected WithEvents params As System.Windows.Forms.GroupBox
    Protected WithEvents CancelButton_Renamed As System.Windows.Forms.Button
    Protected WithEvents OKButton As System.Windows.Forms.Button
    Protected WithEvents txtGeom As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pickExecs = New System.Windows.Forms.Label
        Me.params = New System.Windows.Forms.GroupBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.optClear_1 = New System.Windows.Forms.RadioButton
        Me.optClear_0 = New System.Windows.Forms.RadioButton
        Me.Label12 = New System.Windows.Forms.Label
        Me.ctnAxis_1 = New System.Windows.Forms.Panel
        Me.optMove_1 = New System.Windows.Forms.RadioButton
        Me.optMove_0 = New System.Windows.Forms.RadioButton
        Me.Label11 = New System.Windows.Forms.Label
        Me.Picture3 = New System.Windows.Forms.Panel
        Me.txtPtDelta_1 = New System.Windows.Forms.TextBox
        Me.txtPtDelta_0 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Picture2 = New System.Windows.Forms.Panel
        Me.txtPtDir_0 = New System.Windows.Forms.TextBox
        Me.txtPtDir_1 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.labPtTotal = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.labPtDir_0 = New System.Windows.Forms.Label
        Me.labPtDir_1 = New System.Windows.Forms.Label
        Me.Picture1 = New System.Windows.Forms.Panel
        Me.txtClear = New System.Windows.Forms.TextBox
        Me.txtStart = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.ctnAxis_0 = New System.Windows.Forms.Panel
        Me.optAxis_0 = New System.Windows.Forms.RadioButton
        Me.optAxis_1 = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.CancelButton_Renamed = New System.Windows.Forms.Button
        Me.OKButton = New System.Windows.Forms.Button
        Me.txtGeom = New System.Windows.Forms.Label
        Me.pickInsert = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.params.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ctnAxis_1.SuspendLayout()
        Me.Picture3.SuspendLayout()
        Me.Picture2.SuspendLayout()
        Me.Picture1.SuspendLayout()
        Me.ctnAxis_0.SuspendLayout()
        Me.SuspendLayout()
        '
        'pickExecs
        '
        Me.pickExecs.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pickExecs.Location = New System.Drawing.Point(111, 9)
        Me.pickExecs.Name = "pickExecs"
        Me.pickExecs.Size = New System.Drawing.Size(290, 20)
        Me.pickExecs.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.pickExecs, "Select insertion point from the workingstep tree in the main window")
        '
        'params
        '
        Me.params.BackColor = System.Drawing.SystemColors.Control
        Me.params.Controls.Add(Me.Panel1)
        Me.params.Controls.Add(Me.ctnAxis_1)
        Me.params.Controls.Add(Me.Picture3)
        Me.params.Controls.Add(Me.Picture2)
        Me.params.Controls.Add(Me.Picture1)
        Me.params.Controls.Add(Me.ctnAxis_0)
        Me.params.ForeColor = System.Drawing.SystemColors.ControlText
        Me.params.Location = New System.Drawing.Point(8, 88)
        Me.params.Name = "params"
        Me.params.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.params.Size = New System.Drawing.Size(489, 226)
        Me.params.TabIndex = 5
        Me.params.TabStop = False
        Me.params.Text = "Settings"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.optClear_1)
        Me.Panel1.Controls.Add(Me.optClear_0)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Panel1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Panel1.Location = New System.Drawing.Point(176, 104)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Panel1.Size = New System.Drawing.Size(145, 65)
        Me.Panel1.TabIndex = 42
        Me.Panel1.TabStop = True
        '
        'optClear_1
        '
        Me.optClear_1.BackColor = System.Drawing.SystemColors.Control
        Me.optClear_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optClear_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optClear_1.Location = New System.Drawing.Point(8, 40)
        Me.optClear_1.Name = "optClear_1"
        Me.optClear_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optClear_1.Size = New System.Drawing.Size(137, 25)
        Me.optClear_1.TabIndex = 40
        Me.optClear_1.TabStop = True
        Me.optClear_1.Text = "Clear at start/end only"
        Me.optClear_1.UseVisualStyleBackColor = False
        '
        'optClear_0
        '
        Me.optClear_0.BackColor = System.Drawing.SystemColors.Control
        Me.optClear_0.Checked = True
        Me.optClear_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optClear_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optClear_0.Location = New System.Drawing.Point(8, 16)
        Me.optClear_0.Name = "optClear_0"
        Me.optClear_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optClear_0.Size = New System.Drawing.Size(137, 25)
        Me.optClear_0.TabIndex = 39
        Me.optClear_0.TabStop = True
        Me.optClear_0.Text = "Always use clear plane"
        Me.optClear_0.UseVisualStyleBackColor = False
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(0, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(137, 17)
        Me.Label12.TabIndex = 41
        Me.Label12.Text = "Moving Between Probes:"
        '
        'ctnAxis_1
        '
        Me.ctnAxis_1.BackColor = System.Drawing.SystemColors.Control
        Me.ctnAxis_1.Controls.Add(Me.optMove_1)
        Me.ctnAxis_1.Controls.Add(Me.optMove_0)
        Me.ctnAxis_1.Controls.Add(Me.Label11)
        Me.ctnAxis_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.ctnAxis_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ctnAxis_1.Location = New System.Drawing.Point(360, 88)
        Me.ctnAxis_1.Name = "ctnAxis_1"
        Me.ctnAxis_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ctnAxis_1.Size = New System.Drawing.Size(121, 65)
        Me.ctnAxis_1.TabIndex = 38
        Me.ctnAxis_1.TabStop = True
        '
        'optMove_1
        '
        Me.optMove_1.BackColor = System.Drawing.SystemColors.Control
        Me.optMove_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optMove_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMove_1.Location = New System.Drawing.Point(8, 40)
        Me.optMove_1.Name = "optMove_1"
        Me.optMove_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optMove_1.Size = New System.Drawing.Size(113, 25)
        Me.optMove_1.TabIndex = 40
        Me.optMove_1.TabStop = True
        Me.optMove_1.Text = "1D Moves (X or Y)"
        Me.optMove_1.UseVisualStyleBackColor = False
        '
        'optMove_0
        '
        Me.optMove_0.BackColor = System.Drawing.SystemColors.Control
        Me.optMove_0.Checked = True
        Me.optMove_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optMove_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMove_0.Location = New System.Drawing.Point(8, 16)
        Me.optMove_0.Name = "optMove_0"
        Me.optMove_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optMove_0.Size = New System.Drawing.Size(105, 25)
        Me.optMove_0.TabIndex = 39
        Me.optMove_0.TabStop = True
        Me.optMove_0.Text = "2D Moves (XY)"
        Me.optMove_0.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(0, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(73, 17)
        Me.Label11.TabIndex = 41
        Me.Label11.Text = "Move Axes:"
        '
        'Picture3
        '
        Me.Picture3.BackColor = System.Drawing.SystemColors.Control
        Me.Picture3.Controls.Add(Me.txtPtDelta_1)
        Me.Picture3.Controls.Add(Me.txtPtDelta_0)
        Me.Picture3.Controls.Add(Me.Label10)
        Me.Picture3.Controls.Add(Me.Label9)
        Me.Picture3.Controls.Add(Me.Label8)
        Me.Picture3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Picture3.Location = New System.Drawing.Point(8, 143)
        Me.Picture3.Name = "Picture3"
        Me.Picture3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture3.Size = New System.Drawing.Size(145, 73)
        Me.Picture3.TabIndex = 26
        Me.Picture3.TabStop = True
        '
        'txtPtDelta_1
        '
        Me.txtPtDelta_1.AcceptsReturn = True
        Me.txtPtDelta_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtPtDelta_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPtDelta_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPtDelta_1.Location = New System.Drawing.Point(56, 48)
        Me.txtPtDelta_1.MaxLength = 0
        Me.txtPtDelta_1.Name = "txtPtDelta_1"
        Me.txtPtDelta_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPtDelta_1.Size = New System.Drawing.Size(81, 20)
        Me.txtPtDelta_1.TabIndex = 28
        Me.txtPtDelta_1.Text = "Text2"
        '
        'txtPtDelta_0
        '
        Me.txtPtDelta_0.AcceptsReturn = True
        Me.txtPtDelta_0.BackColor = System.Drawing.SystemColors.Window
        Me.txtPtDelta_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPtDelta_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPtDelta_0.Location = New System.Drawing.Point(56, 23)
        Me.txtPtDelta_0.MaxLength = 0
        Me.txtPtDelta_0.Name = "txtPtDelta_0"
        Me.txtPtDelta_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPtDelta_0.Size = New System.Drawing.Size(81, 20)
        Me.txtPtDelta_0.TabIndex = 27
        Me.txtPtDelta_0.Text = "Text1"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(8, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(49, 17)
        Me.Label10.TabIndex = 31
        Me.Label10.Text = "Along U:"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(8, 49)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(49, 17)
        Me.Label9.TabIndex = 30
        Me.Label9.Text = "Along V:"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(137, 17)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "Probe Delta Distances:"
        '
        'Picture2
        '
        Me.Picture2.BackColor = System.Drawing.SystemColors.Control
        Me.Picture2.Controls.Add(Me.txtPtDir_0)
        Me.Picture2.Controls.Add(Me.txtPtDir_1)
        Me.Picture2.Controls.Add(Me.Label7)
        Me.Picture2.Controls.Add(Me.labPtTotal)
        Me.Picture2.Controls.Add(Me.Label4)
        Me.Picture2.Controls.Add(Me.labPtDir_0)
        Me.Picture2.Controls.Add(Me.labPtDir_1)
        Me.Picture2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Picture2.Location = New System.Drawing.Point(8, 16)
        Me.Picture2.Name = "Picture2"
        Me.Picture2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture2.Size = New System.Drawing.Size(153, 121)
        Me.Picture2.TabIndex = 11
        Me.Picture2.TabStop = True
        '
        'txtPtDir_0
        '
        Me.txtPtDir_0.AcceptsReturn = True
        Me.txtPtDir_0.BackColor = System.Drawing.SystemColors.Window
        Me.txtPtDir_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPtDir_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPtDir_0.Location = New System.Drawing.Point(40, 72)
        Me.txtPtDir_0.MaxLength = 0
        Me.txtPtDir_0.Name = "txtPtDir_0"
        Me.txtPtDir_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPtDir_0.Size = New System.Drawing.Size(81, 20)
        Me.txtPtDir_0.TabIndex = 18
        Me.txtPtDir_0.Text = "Text3"
        '
        'txtPtDir_1
        '
        Me.txtPtDir_1.AcceptsReturn = True
        Me.txtPtDir_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtPtDir_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPtDir_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPtDir_1.Location = New System.Drawing.Point(40, 96)
        Me.txtPtDir_1.MaxLength = 0
        Me.txtPtDir_1.Name = "txtPtDir_1"
        Me.txtPtDir_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPtDir_1.Size = New System.Drawing.Size(81, 20)
        Me.txtPtDir_1.TabIndex = 17
        Me.txtPtDir_1.Text = "Text3"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(97, 17)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "Along direction:"
        '
        'labPtTotal
        '
        Me.labPtTotal.BackColor = System.Drawing.SystemColors.Control
        Me.labPtTotal.Cursor = System.Windows.Forms.Cursors.Default
        Me.labPtTotal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labPtTotal.Location = New System.Drawing.Point(8, 24)
        Me.labPtTotal.Name = "labPtTotal"
        Me.labPtTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labPtTotal.Size = New System.Drawing.Size(89, 17)
        Me.labPtTotal.TabIndex = 22
        Me.labPtTotal.Text = "Total:"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(153, 17)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Max number of probe points:"
        '
        'labPtDir_0
        '
        Me.labPtDir_0.BackColor = System.Drawing.SystemColors.Control
        Me.labPtDir_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.labPtDir_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labPtDir_0.Location = New System.Drawing.Point(16, 73)
        Me.labPtDir_0.Name = "labPtDir_0"
        Me.labPtDir_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labPtDir_0.Size = New System.Drawing.Size(49, 17)
        Me.labPtDir_0.TabIndex = 20
        Me.labPtDir_0.Text = "U:"
        '
        'labPtDir_1
        '
        Me.labPtDir_1.BackColor = System.Drawing.SystemColors.Control
        Me.labPtDir_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.labPtDir_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labPtDir_1.Location = New System.Drawing.Point(16, 97)
        Me.labPtDir_1.Name = "labPtDir_1"
        Me.labPtDir_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labPtDir_1.Size = New System.Drawing.Size(49, 17)
        Me.labPtDir_1.TabIndex = 19
        Me.labPtDir_1.Text = "V:"
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.SystemColors.Control
        Me.Picture1.Controls.Add(Me.txtClear)
        Me.Picture1.Controls.Add(Me.txtStart)
        Me.Picture1.Controls.Add(Me.Label3)
        Me.Picture1.Controls.Add(Me.Label6)
        Me.Picture1.Controls.Add(Me.Label5)
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Picture1.Location = New System.Drawing.Point(176, 16)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.Size = New System.Drawing.Size(145, 73)
        Me.Picture1.TabIndex = 10
        Me.Picture1.TabStop = True
        '
        'txtClear
        '
        Me.txtClear.AcceptsReturn = True
        Me.txtClear.BackColor = System.Drawing.SystemColors.Window
        Me.txtClear.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtClear.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtClear.Location = New System.Drawing.Point(40, 23)
        Me.txtClear.MaxLength = 0
        Me.txtClear.Name = "txtClear"
        Me.txtClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtClear.Size = New System.Drawing.Size(81, 20)
        Me.txtClear.TabIndex = 13
        Me.txtClear.Text = "Text1"
        '
        'txtStart
        '
        Me.txtStart.AcceptsReturn = True
        Me.txtStart.BackColor = System.Drawing.SystemColors.Window
        Me.txtStart.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStart.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStart.Location = New System.Drawing.Point(40, 48)
        Me.txtStart.MaxLength = 0
        Me.txtStart.Name = "txtStart"
        Me.txtStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStart.Size = New System.Drawing.Size(81, 20)
        Me.txtStart.TabIndex = 12
        Me.txtStart.Text = "Text2"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(137, 17)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Probe Clearance Distances:"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(8, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(33, 17)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Start:"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(33, 17)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Clear:"
        '
        'ctnAxis_0
        '
        Me.ctnAxis_0.BackColor = System.Drawing.SystemColors.Control
        Me.ctnAxis_0.Controls.Add(Me.optAxis_0)
        Me.ctnAxis_0.Controls.Add(Me.optAxis_1)
        Me.ctnAxis_0.Controls.Add(Me.Label2)
        Me.ctnAxis_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.ctnAxis_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ctnAxis_0.Location = New System.Drawing.Point(360, 16)
        Me.ctnAxis_0.Name = "ctnAxis_0"
        Me.ctnAxis_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ctnAxis_0.Size = New System.Drawing.Size(121, 65)
        Me.ctnAxis_0.TabIndex = 6
        Me.ctnAxis_0.TabStop = True
        '
        'optAxis_0
        '
        Me.optAxis_0.BackColor = System.Drawing.SystemColors.Control
        Me.optAxis_0.Checked = True
        Me.optAxis_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAxis_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAxis_0.Location = New System.Drawing.Point(8, 16)
        Me.optAxis_0.Name = "optAxis_0"
        Me.optAxis_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAxis_0.Size = New System.Drawing.Size(105, 25)
        Me.optAxis_0.TabIndex = 8
        Me.optAxis_0.TabStop = True
        Me.optAxis_0.Text = "Surface Normal"
        Me.optAxis_0.UseVisualStyleBackColor = False
        '
        'optAxis_1
        '
        Me.optAxis_1.BackColor = System.Drawing.SystemColors.Control
        Me.optAxis_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAxis_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAxis_1.Location = New System.Drawing.Point(8, 40)
        Me.optAxis_1.Name = "optAxis_1"
        Me.optAxis_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAxis_1.Size = New System.Drawing.Size(65, 25)
        Me.optAxis_1.TabIndex = 7
        Me.optAxis_1.TabStop = True
        Me.optAxis_1.Text = "Z-Axis"
        Me.optAxis_1.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(73, 17)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Probe Along:"
        '
        'CancelButton_Renamed
        '
        Me.CancelButton_Renamed.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
        Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelButton_Renamed.Location = New System.Drawing.Point(416, 40)
        Me.CancelButton_Renamed.Name = "CancelButton_Renamed"
        Me.CancelButton_Renamed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CancelButton_Renamed.Size = New System.Drawing.Size(81, 25)
        Me.CancelButton_Renamed.TabIndex = 1
        Me.CancelButton_Renamed.Text = "Cancel"
        Me.CancelButton_Renamed.UseVisualStyleBackColor = False
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.SystemColors.Control
        Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKButton.Location = New System.Drawing.Point(416, 8)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKButton.Size = New System.Drawing.Size(81, 25)
        Me.OKButton.TabIndex = 0
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'txtGeom
        '
        Me.txtGeom.BackColor = System.Drawing.SystemColors.Control
        Me.txtGeom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtGeom.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtGeom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGeom.Location = New System.Drawing.Point(111, 35)
        Me.txtGeom.Name = "txtGeom"
        Me.txtGeom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGeom.Size = New System.Drawing.Size(290, 23)
        Me.txtGeom.TabIndex = 4
        Me.txtGeom.Text = "Geometry:"
        Me.txtGeom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pickInsert
        '
        Me.pickInsert.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.pickInsert.Items.AddRange(New Object() {"Insert Before", "Insert After", "Insert at Start", "Insert at End"})
        Me.pickInsert.Location = New System.Drawing.Point(8, 8)
        Me.pickInsert.Name = "pickInsert"
        Me.pickInsert.Size = New System.Drawing.Size(97, 21)
        Me.pickInsert.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Using Face:"
        '
        'DlgMakeProbe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(506, 323)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pickInsert)
        Me.Controls.Add(Me.pickExecs)
        Me.Controls.Add(Me.params)
        Me.Controls.Add(Me.CancelButton_Renamed)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.txtGeom)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(184, 250)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DlgMakeProbe"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Create Probing Operation"
        Me.params.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ctnAxis_1.ResumeLayout(False)
        Me.Picture3.ResumeLayout(False)
        Me.Picture3.PerformLayout()
        Me.Picture2.ResumeLayout(False)
        Me.Picture2.PerformLayout()
        Me.Picture1.ResumeLayout(False)
        Me.Picture1.PerformLayout()
        Me.ctnAxis_0.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pickExecs As System.Windows.Forms.Label
    Protected WithEvents pickInsert As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Protected WithEvents Panel1 As System.Windows.Forms.Panel
    Protected WithEvents optClear_1 As System.Windows.Forms.RadioButton
    Protected WithEvents optClear_0 As System.Windows.Forms.RadioButton
    Protected WithEvents Label12 As System.Windows.Forms.Label
#End Region 
End Class
