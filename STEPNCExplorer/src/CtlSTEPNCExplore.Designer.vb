Partial Class CtlSTEPNCExplore
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlSTEPNCExplore))
        Me.pop_viewer = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.pop_hide = New System.Windows.Forms.ToolStripMenuItem
        Me.pop_transparent = New System.Windows.Forms.ToolStripMenuItem
        Me.pop_color = New System.Windows.Forms.ToolStripMenuItem
        Me.pop_show = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.pop_orbit = New System.Windows.Forms.ToolStripMenuItem
        Me.pop_pan = New System.Windows.Forms.ToolStripMenuItem
        Me.pop_pickbody = New System.Windows.Forms.ToolStripMenuItem
        Me.pop_pickface = New System.Windows.Forms.ToolStripMenuItem
        Me.pop_pickedge = New System.Windows.Forms.ToolStripMenuItem
        Me.pop_picktool = New System.Windows.Forms.ToolStripMenuItem
        Me.timeMoveSim = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.slideSpeed = New System.Windows.Forms.TrackBar
        Me.chkAnnotations = New System.Windows.Forms.CheckBox
        Me.chkConstruct = New System.Windows.Forms.CheckBox
        Me.chkSim = New System.Windows.Forms.CheckBox
        Me.timeBlink = New System.Windows.Forms.Timer(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.tabsProg = New System.Windows.Forms.TabControl
        Me.tabWorkplans = New System.Windows.Forms.TabPage
        Me.treeWorkplans = New STEPNCExplorer.CtlExecTree
        Me.tabPartProp = New System.Windows.Forms.TabPage
        Me.treePartProp = New STEPNCExplorer.CtlPartTree
        Me.tabToolProp = New System.Windows.Forms.TabPage
        Me.treeToolProp = New STEPNCExplorer.CtlToolTree
        Me.tabFeatureProp = New System.Windows.Forms.TabPage
        Me.treeFeatureProp = New STEPNCExplorer.CtlFeatureTree
        Me.cmd_rev = New System.Windows.Forms.Button
        Me.cmd_play = New System.Windows.Forms.Button
        Me.cmd_fwd = New System.Windows.Forms.Button
        Me.tabsMain = New System.Windows.Forms.TabControl
        Me.tabModel = New System.Windows.Forms.TabPage
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.chkToBe = New System.Windows.Forms.CheckBox
        Me.chkDelta = New System.Windows.Forms.CheckBox
        Me.chkAsIs = New System.Windows.Forms.CheckBox
        Me.chkTool = New System.Windows.Forms.CheckBox
        Me.chkFixture = New System.Windows.Forms.CheckBox
        Me.lblView = New System.Windows.Forms.Label
        Me.chkDatumG = New System.Windows.Forms.CheckBox
        Me.chkDatumF = New System.Windows.Forms.CheckBox
        Me.chkDatumE = New System.Windows.Forms.CheckBox
        Me.chkDatumD = New System.Windows.Forms.CheckBox
        Me.chkDatumB = New System.Windows.Forms.CheckBox
        Me.chkDatumC = New System.Windows.Forms.CheckBox
        Me.chkDatumA = New System.Windows.Forms.CheckBox
        Me.ctlView = New STEPNCLib.GeomView
        Me.tabTools = New System.Windows.Forms.TabPage
        Me.lstTools = New STEPNCExplorer.CtlToolList
        Me.tabFeature = New System.Windows.Forms.TabPage
        Me.lstFeats = New STEPNCExplorer.CtlFeatureList
        Me.tabTols = New System.Windows.Forms.TabPage
        Me.lstTols = New STEPNCExplorer.CtlToleranceList
        Me.tabProbe = New System.Windows.Forms.TabPage
        Me.lstProbe = New STEPNCExplorer.CtlProbeDetails
        Me.chkToolpath = New System.Windows.Forms.CheckBox
        Me.pop_viewer.SuspendLayout()
        CType(Me.slideSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tabsProg.SuspendLayout()
        Me.tabWorkplans.SuspendLayout()
        Me.tabPartProp.SuspendLayout()
        Me.tabToolProp.SuspendLayout()
        Me.tabFeatureProp.SuspendLayout()
        Me.tabsMain.SuspendLayout()
        Me.tabModel.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.tabTools.SuspendLayout()
        Me.tabFeature.SuspendLayout()
        Me.tabTols.SuspendLayout()
        Me.tabProbe.SuspendLayout()
        Me.SuspendLayout()
        '
        'pop_viewer
        '
        Me.pop_viewer.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.pop_hide, Me.pop_transparent, Me.pop_color, Me.pop_show, Me.ToolStripSeparator1, Me.pop_orbit, Me.pop_pan, Me.pop_pickbody, Me.pop_pickface, Me.pop_pickedge, Me.pop_picktool})
        Me.pop_viewer.Name = "mnu_popup"
        Me.pop_viewer.Size = New System.Drawing.Size(184, 230)
        '
        'pop_hide
        '
        Me.pop_hide.Name = "pop_hide"
        Me.pop_hide.Size = New System.Drawing.Size(183, 22)
        Me.pop_hide.Text = "Hide Selected"
        '
        'pop_transparent
        '
        Me.pop_transparent.Name = "pop_transparent"
        Me.pop_transparent.Size = New System.Drawing.Size(183, 22)
        Me.pop_transparent.Text = "Transparent Selected"
        '
        'pop_color
        '
        Me.pop_color.Name = "pop_color"
        Me.pop_color.Size = New System.Drawing.Size(183, 22)
        Me.pop_color.Text = "Color Selected"
        '
        'pop_show
        '
        Me.pop_show.Name = "pop_show"
        Me.pop_show.Size = New System.Drawing.Size(183, 22)
        Me.pop_show.Text = "Show All"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(180, 6)
        '
        'pop_orbit
        '
        Me.pop_orbit.Image = Global.STEPNCExplorer.My.Resources.Resources.MoveOrbit
        Me.pop_orbit.Name = "pop_orbit"
        Me.pop_orbit.Size = New System.Drawing.Size(183, 22)
        Me.pop_orbit.Text = "Rotate View"
        '
        'pop_pan
        '
        Me.pop_pan.Image = Global.STEPNCExplorer.My.Resources.Resources.MovePan
        Me.pop_pan.Name = "pop_pan"
        Me.pop_pan.Size = New System.Drawing.Size(183, 22)
        Me.pop_pan.Text = "Pan View"
        '
        'pop_pickbody
        '
        Me.pop_pickbody.Image = Global.STEPNCExplorer.My.Resources.Resources.PickBody
        Me.pop_pickbody.Name = "pop_pickbody"
        Me.pop_pickbody.Size = New System.Drawing.Size(183, 22)
        Me.pop_pickbody.Text = "Pick Shape"
        '
        'pop_pickface
        '
        Me.pop_pickface.Image = Global.STEPNCExplorer.My.Resources.Resources.PickFace
        Me.pop_pickface.Name = "pop_pickface"
        Me.pop_pickface.Size = New System.Drawing.Size(183, 22)
        Me.pop_pickface.Text = "Pick Face"
        '
        'pop_pickedge
        '
        Me.pop_pickedge.Image = Global.STEPNCExplorer.My.Resources.Resources.PickEdge
        Me.pop_pickedge.Name = "pop_pickedge"
        Me.pop_pickedge.Size = New System.Drawing.Size(183, 22)
        Me.pop_pickedge.Text = "Pick Edge"
        '
        'pop_picktool
        '
        Me.pop_picktool.Image = Global.STEPNCExplorer.My.Resources.Resources.MoveTool
        Me.pop_picktool.Name = "pop_picktool"
        Me.pop_picktool.Size = New System.Drawing.Size(183, 22)
        Me.pop_picktool.Text = "Move Tool"
        '
        'timeMoveSim
        '
        Me.timeMoveSim.Interval = 10
        '
        'slideSpeed
        '
        Me.slideSpeed.AutoSize = False
        Me.TableLayoutPanel1.SetColumnSpan(Me.slideSpeed, 2)
        Me.slideSpeed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.slideSpeed.LargeChange = 2
        Me.slideSpeed.Location = New System.Drawing.Point(3, 38)
        Me.slideSpeed.Name = "slideSpeed"
        Me.slideSpeed.Size = New System.Drawing.Size(169, 25)
        Me.slideSpeed.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.slideSpeed, "Adjust Simulation Speed")
        Me.slideSpeed.Value = 10
        '
        'chkAnnotations
        '
        Me.chkAnnotations.AutoSize = True
        Me.chkAnnotations.BackColor = System.Drawing.Color.Transparent
        Me.chkAnnotations.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAnnotations.Location = New System.Drawing.Point(332, 5)
        Me.chkAnnotations.Name = "chkAnnotations"
        Me.chkAnnotations.Size = New System.Drawing.Size(45, 17)
        Me.chkAnnotations.TabIndex = 11
        Me.chkAnnotations.Text = "PMI"
        Me.ToolTip1.SetToolTip(Me.chkAnnotations, "Show/Hide PMI and other annotations")
        Me.chkAnnotations.UseVisualStyleBackColor = False
        '
        'chkConstruct
        '
        Me.chkConstruct.AutoSize = True
        Me.chkConstruct.BackColor = System.Drawing.Color.Transparent
        Me.chkConstruct.Checked = True
        Me.chkConstruct.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkConstruct.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkConstruct.Location = New System.Drawing.Point(382, 5)
        Me.chkConstruct.Name = "chkConstruct"
        Me.chkConstruct.Size = New System.Drawing.Size(58, 17)
        Me.chkConstruct.TabIndex = 12
        Me.chkConstruct.Text = "Planes"
        Me.ToolTip1.SetToolTip(Me.chkConstruct, "Show/Hide Construction Planes")
        Me.chkConstruct.UseVisualStyleBackColor = False
        '
        'chkSim
        '
        Me.chkSim.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkSim.Image = Global.STEPNCExplorer.My.Resources.Resources.ShowSim
        Me.chkSim.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkSim.Location = New System.Drawing.Point(178, 38)
        Me.chkSim.Name = "chkSim"
        Me.chkSim.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkSim.Size = New System.Drawing.Size(81, 25)
        Me.chkSim.TabIndex = 5
        Me.chkSim.Text = "Simulate"
        Me.chkSim.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkSim.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.chkSim, "Simulate material removal/addition")
        Me.chkSim.UseVisualStyleBackColor = True
        '
        'timeBlink
        '
        Me.timeBlink.Interval = 500
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.tabsMain)
        Me.SplitContainer1.Size = New System.Drawing.Size(827, 412)
        Me.SplitContainer1.SplitterDistance = 262
        Me.SplitContainer1.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 34.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.tabsProg, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cmd_rev, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmd_play, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmd_fwd, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.slideSpeed, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkSim, 2, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(262, 412)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'tabsProg
        '
        Me.tabsProg.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TableLayoutPanel1.SetColumnSpan(Me.tabsProg, 3)
        Me.tabsProg.Controls.Add(Me.tabWorkplans)
        Me.tabsProg.Controls.Add(Me.tabPartProp)
        Me.tabsProg.Controls.Add(Me.tabToolProp)
        Me.tabsProg.Controls.Add(Me.tabFeatureProp)
        Me.tabsProg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabsProg.Location = New System.Drawing.Point(0, 66)
        Me.tabsProg.Margin = New System.Windows.Forms.Padding(0)
        Me.tabsProg.Multiline = True
        Me.tabsProg.Name = "tabsProg"
        Me.tabsProg.SelectedIndex = 0
        Me.tabsProg.Size = New System.Drawing.Size(262, 346)
        Me.tabsProg.TabIndex = 0
        '
        'tabWorkplans
        '
        Me.tabWorkplans.Controls.Add(Me.treeWorkplans)
        Me.tabWorkplans.Location = New System.Drawing.Point(4, 4)
        Me.tabWorkplans.Name = "tabWorkplans"
        Me.tabWorkplans.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.tabWorkplans.Size = New System.Drawing.Size(254, 320)
        Me.tabWorkplans.TabIndex = 0
        Me.tabWorkplans.Text = "Workplans"
        Me.tabWorkplans.UseVisualStyleBackColor = True
        '
        'treeWorkplans
        '
        Me.treeWorkplans.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeWorkplans.Editable = False
        Me.treeWorkplans.Location = New System.Drawing.Point(0, 0)
        Me.treeWorkplans.Margin = New System.Windows.Forms.Padding(0)
        Me.treeWorkplans.Name = "treeWorkplans"
        Me.treeWorkplans.Size = New System.Drawing.Size(254, 317)
        Me.treeWorkplans.TabIndex = 1
        '
        'tabPartProp
        '
        Me.tabPartProp.Controls.Add(Me.treePartProp)
        Me.tabPartProp.Location = New System.Drawing.Point(4, 4)
        Me.tabPartProp.Name = "tabPartProp"
        Me.tabPartProp.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.tabPartProp.Size = New System.Drawing.Size(254, 320)
        Me.tabPartProp.TabIndex = 1
        Me.tabPartProp.Text = "Part Properties"
        Me.tabPartProp.UseVisualStyleBackColor = True
        '
        'treePartProp
        '
        Me.treePartProp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treePartProp.Location = New System.Drawing.Point(0, 0)
        Me.treePartProp.Name = "treePartProp"
        Me.treePartProp.Size = New System.Drawing.Size(254, 317)
        Me.treePartProp.TabIndex = 0
        '
        'tabToolProp
        '
        Me.tabToolProp.Controls.Add(Me.treeToolProp)
        Me.tabToolProp.Location = New System.Drawing.Point(4, 4)
        Me.tabToolProp.Name = "tabToolProp"
        Me.tabToolProp.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.tabToolProp.Size = New System.Drawing.Size(254, 320)
        Me.tabToolProp.TabIndex = 2
        Me.tabToolProp.Text = "Tools"
        Me.tabToolProp.UseVisualStyleBackColor = True
        '
        'treeToolProp
        '
        Me.treeToolProp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeToolProp.Location = New System.Drawing.Point(0, 0)
        Me.treeToolProp.Name = "treeToolProp"
        Me.treeToolProp.Size = New System.Drawing.Size(254, 317)
        Me.treeToolProp.TabIndex = 0
        '
        'tabFeatureProp
        '
        Me.tabFeatureProp.Controls.Add(Me.treeFeatureProp)
        Me.tabFeatureProp.Location = New System.Drawing.Point(4, 4)
        Me.tabFeatureProp.Name = "tabFeatureProp"
        Me.tabFeatureProp.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.tabFeatureProp.Size = New System.Drawing.Size(254, 320)
        Me.tabFeatureProp.TabIndex = 3
        Me.tabFeatureProp.Text = "Features"
        Me.tabFeatureProp.UseVisualStyleBackColor = True
        '
        'treeFeatureProp
        '
        Me.treeFeatureProp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeFeatureProp.Location = New System.Drawing.Point(0, 0)
        Me.treeFeatureProp.Name = "treeFeatureProp"
        Me.treeFeatureProp.Size = New System.Drawing.Size(254, 317)
        Me.treeFeatureProp.TabIndex = 0
        '
        'cmd_rev
        '
        Me.cmd_rev.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmd_rev.Image = CType(resources.GetObject("cmd_rev.Image"), System.Drawing.Image)
        Me.cmd_rev.Location = New System.Drawing.Point(3, 3)
        Me.cmd_rev.Name = "cmd_rev"
        Me.cmd_rev.Size = New System.Drawing.Size(80, 29)
        Me.cmd_rev.TabIndex = 1
        Me.cmd_rev.UseVisualStyleBackColor = True
        '
        'cmd_play
        '
        Me.cmd_play.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmd_play.Image = CType(resources.GetObject("cmd_play.Image"), System.Drawing.Image)
        Me.cmd_play.Location = New System.Drawing.Point(89, 3)
        Me.cmd_play.Name = "cmd_play"
        Me.cmd_play.Size = New System.Drawing.Size(83, 29)
        Me.cmd_play.TabIndex = 2
        Me.cmd_play.UseVisualStyleBackColor = True
        '
        'cmd_fwd
        '
        Me.cmd_fwd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmd_fwd.Image = CType(resources.GetObject("cmd_fwd.Image"), System.Drawing.Image)
        Me.cmd_fwd.Location = New System.Drawing.Point(178, 3)
        Me.cmd_fwd.Name = "cmd_fwd"
        Me.cmd_fwd.Size = New System.Drawing.Size(81, 29)
        Me.cmd_fwd.TabIndex = 3
        Me.cmd_fwd.UseVisualStyleBackColor = True
        '
        'tabsMain
        '
        Me.tabsMain.Controls.Add(Me.tabModel)
        Me.tabsMain.Controls.Add(Me.tabTools)
        Me.tabsMain.Controls.Add(Me.tabFeature)
        Me.tabsMain.Controls.Add(Me.tabTols)
        Me.tabsMain.Controls.Add(Me.tabProbe)
        Me.tabsMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabsMain.Location = New System.Drawing.Point(0, 0)
        Me.tabsMain.Name = "tabsMain"
        Me.tabsMain.SelectedIndex = 0
        Me.tabsMain.Size = New System.Drawing.Size(561, 412)
        Me.tabsMain.TabIndex = 0
        '
        'tabModel
        '
        Me.tabModel.Controls.Add(Me.SplitContainer2)
        Me.tabModel.Location = New System.Drawing.Point(4, 22)
        Me.tabModel.Name = "tabModel"
        Me.tabModel.Size = New System.Drawing.Size(553, 386)
        Me.tabModel.TabIndex = 5
        Me.tabModel.Text = "Model"
        Me.tabModel.UseVisualStyleBackColor = True
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.chkToolpath)
        Me.SplitContainer2.Panel1.Controls.Add(Me.chkConstruct)
        Me.SplitContainer2.Panel1.Controls.Add(Me.chkAnnotations)
        Me.SplitContainer2.Panel1.Controls.Add(Me.chkToBe)
        Me.SplitContainer2.Panel1.Controls.Add(Me.chkDelta)
        Me.SplitContainer2.Panel1.Controls.Add(Me.chkAsIs)
        Me.SplitContainer2.Panel1.Controls.Add(Me.chkTool)
        Me.SplitContainer2.Panel1.Controls.Add(Me.chkFixture)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.lblView)
        Me.SplitContainer2.Panel2.Controls.Add(Me.chkDatumG)
        Me.SplitContainer2.Panel2.Controls.Add(Me.chkDatumF)
        Me.SplitContainer2.Panel2.Controls.Add(Me.chkDatumE)
        Me.SplitContainer2.Panel2.Controls.Add(Me.chkDatumD)
        Me.SplitContainer2.Panel2.Controls.Add(Me.chkDatumB)
        Me.SplitContainer2.Panel2.Controls.Add(Me.chkDatumC)
        Me.SplitContainer2.Panel2.Controls.Add(Me.chkDatumA)
        Me.SplitContainer2.Panel2.Controls.Add(Me.ctlView)
        Me.SplitContainer2.Size = New System.Drawing.Size(553, 386)
        Me.SplitContainer2.SplitterDistance = 25
        Me.SplitContainer2.TabIndex = 4
        '
        'chkToBe
        '
        Me.chkToBe.AutoSize = True
        Me.chkToBe.BackColor = System.Drawing.Color.Transparent
        Me.chkToBe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkToBe.Location = New System.Drawing.Point(57, 5)
        Me.chkToBe.Name = "chkToBe"
        Me.chkToBe.Size = New System.Drawing.Size(65, 17)
        Me.chkToBe.TabIndex = 10
        Me.chkToBe.Tag = "TO-BE"
        Me.chkToBe.Text = "Finished"
        Me.chkToBe.UseVisualStyleBackColor = False
        '
        'chkDelta
        '
        Me.chkDelta.AutoSize = True
        Me.chkDelta.BackColor = System.Drawing.Color.Transparent
        Me.chkDelta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDelta.Location = New System.Drawing.Point(128, 5)
        Me.chkDelta.Name = "chkDelta"
        Me.chkDelta.Size = New System.Drawing.Size(51, 17)
        Me.chkDelta.TabIndex = 9
        Me.chkDelta.Tag = "DELTA"
        Me.chkDelta.Text = "Delta"
        Me.chkDelta.UseVisualStyleBackColor = False
        '
        'chkAsIs
        '
        Me.chkAsIs.AutoSize = True
        Me.chkAsIs.BackColor = System.Drawing.Color.Transparent
        Me.chkAsIs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAsIs.Location = New System.Drawing.Point(3, 5)
        Me.chkAsIs.Name = "chkAsIs"
        Me.chkAsIs.Size = New System.Drawing.Size(48, 17)
        Me.chkAsIs.TabIndex = 8
        Me.chkAsIs.Tag = "AS-IS"
        Me.chkAsIs.Text = "Raw"
        Me.chkAsIs.UseVisualStyleBackColor = False
        '
        'chkTool
        '
        Me.chkTool.AutoSize = True
        Me.chkTool.BackColor = System.Drawing.Color.Transparent
        Me.chkTool.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTool.Location = New System.Drawing.Point(279, 5)
        Me.chkTool.Name = "chkTool"
        Me.chkTool.Size = New System.Drawing.Size(47, 17)
        Me.chkTool.TabIndex = 7
        Me.chkTool.Text = "Tool"
        Me.chkTool.UseVisualStyleBackColor = False
        '
        'chkFixture
        '
        Me.chkFixture.AutoSize = True
        Me.chkFixture.BackColor = System.Drawing.Color.Transparent
        Me.chkFixture.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFixture.Location = New System.Drawing.Point(216, 5)
        Me.chkFixture.Name = "chkFixture"
        Me.chkFixture.Size = New System.Drawing.Size(57, 17)
        Me.chkFixture.TabIndex = 6
        Me.chkFixture.Tag = "FIXTURE"
        Me.chkFixture.Text = "Fixture"
        Me.chkFixture.UseVisualStyleBackColor = False
        '
        'lblView
        '
        Me.lblView.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblView.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblView.Location = New System.Drawing.Point(0, 333)
        Me.lblView.Name = "lblView"
        Me.lblView.Size = New System.Drawing.Size(553, 24)
        Me.lblView.TabIndex = 9
        Me.lblView.Text = "Pick Results"
        Me.lblView.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkDatumG
        '
        Me.chkDatumG.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDatumG.AutoSize = True
        Me.chkDatumG.BackColor = System.Drawing.Color.HotPink
        Me.chkDatumG.Location = New System.Drawing.Point(482, 151)
        Me.chkDatumG.Name = "chkDatumG"
        Me.chkDatumG.Size = New System.Drawing.Size(68, 17)
        Me.chkDatumG.TabIndex = 8
        Me.chkDatumG.Text = "Datum G"
        Me.chkDatumG.UseVisualStyleBackColor = False
        '
        'chkDatumF
        '
        Me.chkDatumF.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDatumF.AutoSize = True
        Me.chkDatumF.BackColor = System.Drawing.Color.Aquamarine
        Me.chkDatumF.Location = New System.Drawing.Point(483, 128)
        Me.chkDatumF.Name = "chkDatumF"
        Me.chkDatumF.Size = New System.Drawing.Size(66, 17)
        Me.chkDatumF.TabIndex = 7
        Me.chkDatumF.Text = "Datum F"
        Me.chkDatumF.UseVisualStyleBackColor = False
        '
        'chkDatumE
        '
        Me.chkDatumE.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDatumE.AutoSize = True
        Me.chkDatumE.BackColor = System.Drawing.Color.Khaki
        Me.chkDatumE.Location = New System.Drawing.Point(483, 105)
        Me.chkDatumE.Name = "chkDatumE"
        Me.chkDatumE.Size = New System.Drawing.Size(67, 17)
        Me.chkDatumE.TabIndex = 6
        Me.chkDatumE.Text = "Datum E"
        Me.chkDatumE.UseVisualStyleBackColor = False
        '
        'chkDatumD
        '
        Me.chkDatumD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDatumD.AutoSize = True
        Me.chkDatumD.BackColor = System.Drawing.Color.DodgerBlue
        Me.chkDatumD.Location = New System.Drawing.Point(482, 82)
        Me.chkDatumD.Name = "chkDatumD"
        Me.chkDatumD.Size = New System.Drawing.Size(68, 17)
        Me.chkDatumD.TabIndex = 5
        Me.chkDatumD.Text = "Datum D"
        Me.chkDatumD.UseVisualStyleBackColor = False
        '
        'chkDatumB
        '
        Me.chkDatumB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDatumB.AutoSize = True
        Me.chkDatumB.BackColor = System.Drawing.Color.LimeGreen
        Me.chkDatumB.Location = New System.Drawing.Point(483, 36)
        Me.chkDatumB.Name = "chkDatumB"
        Me.chkDatumB.Size = New System.Drawing.Size(67, 17)
        Me.chkDatumB.TabIndex = 4
        Me.chkDatumB.Text = "Datum B"
        Me.chkDatumB.UseVisualStyleBackColor = False
        '
        'chkDatumC
        '
        Me.chkDatumC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDatumC.AutoSize = True
        Me.chkDatumC.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkDatumC.Location = New System.Drawing.Point(483, 59)
        Me.chkDatumC.Name = "chkDatumC"
        Me.chkDatumC.Size = New System.Drawing.Size(67, 17)
        Me.chkDatumC.TabIndex = 3
        Me.chkDatumC.Text = "Datum C"
        Me.chkDatumC.UseVisualStyleBackColor = False
        '
        'chkDatumA
        '
        Me.chkDatumA.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDatumA.AutoSize = True
        Me.chkDatumA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkDatumA.Location = New System.Drawing.Point(483, 13)
        Me.chkDatumA.Name = "chkDatumA"
        Me.chkDatumA.Size = New System.Drawing.Size(67, 17)
        Me.chkDatumA.TabIndex = 2
        Me.chkDatumA.Text = "Datum A"
        Me.chkDatumA.UseVisualStyleBackColor = False
        '
        'ctlView
        '
        Me.ctlView.ContextMenuStrip = Me.pop_viewer
        Me.ctlView.DisplayBack = False
        Me.ctlView.DisplayInProcessShell = False
        Me.ctlView.DisplayMode = CType(1, STEPNCLib.GeomView.DisplayModeValue)
        Me.ctlView.DisplayPlanes = True
        Me.ctlView.DisplayVoxel = False
        Me.ctlView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlView.InterferenceChecking = True
        Me.ctlView.Location = New System.Drawing.Point(0, 0)
        Me.ctlView.MachineDrawExtra = False
        Me.ctlView.MouseMode = CType(17, STEPNCLib.GeomView.MouseModeValue)
        Me.ctlView.Name = "ctlView"
        Me.ctlView.Perspective = True
        Me.ctlView.Size = New System.Drawing.Size(553, 357)
        Me.ctlView.TabIndex = 1
        Me.ctlView.ToolMode = CType(0, STEPNCLib.GeomView.ToolModeValue)
        Me.ctlView.TransparentInProcessShell = False
        Me.ctlView.Wireframe = False
        Me.ctlView.Zoom = 1.0R
        '
        'tabTools
        '
        Me.tabTools.Controls.Add(Me.lstTools)
        Me.tabTools.Location = New System.Drawing.Point(4, 22)
        Me.tabTools.Name = "tabTools"
        Me.tabTools.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTools.Size = New System.Drawing.Size(553, 386)
        Me.tabTools.TabIndex = 7
        Me.tabTools.Text = "Tools for WS"
        Me.tabTools.UseVisualStyleBackColor = True
        '
        'lstTools
        '
        Me.lstTools.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstTools.Location = New System.Drawing.Point(3, 3)
        Me.lstTools.Name = "lstTools"
        Me.lstTools.Size = New System.Drawing.Size(547, 380)
        Me.lstTools.TabIndex = 0
        '
        'tabFeature
        '
        Me.tabFeature.Controls.Add(Me.lstFeats)
        Me.tabFeature.Location = New System.Drawing.Point(4, 22)
        Me.tabFeature.Name = "tabFeature"
        Me.tabFeature.Size = New System.Drawing.Size(553, 386)
        Me.tabFeature.TabIndex = 6
        Me.tabFeature.Text = "Features for WS"
        Me.tabFeature.UseVisualStyleBackColor = True
        '
        'lstFeats
        '
        Me.lstFeats.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstFeats.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFeats.Location = New System.Drawing.Point(0, 0)
        Me.lstFeats.Name = "lstFeats"
        Me.lstFeats.Size = New System.Drawing.Size(553, 386)
        Me.lstFeats.TabIndex = 0
        '
        'tabTols
        '
        Me.tabTols.Controls.Add(Me.lstTols)
        Me.tabTols.Location = New System.Drawing.Point(4, 22)
        Me.tabTols.Name = "tabTols"
        Me.tabTols.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTols.Size = New System.Drawing.Size(553, 386)
        Me.tabTols.TabIndex = 3
        Me.tabTols.Text = "Tolerances for WS"
        Me.tabTols.UseVisualStyleBackColor = True
        '
        'lstTols
        '
        Me.lstTols.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstTols.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstTols.Location = New System.Drawing.Point(3, 3)
        Me.lstTols.Name = "lstTols"
        Me.lstTols.Size = New System.Drawing.Size(547, 380)
        Me.lstTols.TabIndex = 0
        '
        'tabProbe
        '
        Me.tabProbe.Controls.Add(Me.lstProbe)
        Me.tabProbe.Location = New System.Drawing.Point(4, 22)
        Me.tabProbe.Name = "tabProbe"
        Me.tabProbe.Padding = New System.Windows.Forms.Padding(3)
        Me.tabProbe.Size = New System.Drawing.Size(553, 386)
        Me.tabProbe.TabIndex = 4
        Me.tabProbe.Text = "Probing"
        Me.tabProbe.UseVisualStyleBackColor = True
        '
        'lstProbe
        '
        Me.lstProbe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstProbe.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstProbe.Location = New System.Drawing.Point(3, 3)
        Me.lstProbe.Name = "lstProbe"
        Me.lstProbe.Size = New System.Drawing.Size(547, 380)
        Me.lstProbe.TabIndex = 0
        '
        'chkToolpath
        '
        Me.chkToolpath.AutoSize = True
        Me.chkToolpath.BackColor = System.Drawing.Color.Transparent
        Me.chkToolpath.Checked = True
        Me.chkToolpath.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkToolpath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkToolpath.Location = New System.Drawing.Point(446, 5)
        Me.chkToolpath.Name = "chkToolpath"
        Me.chkToolpath.Size = New System.Drawing.Size(73, 17)
        Me.chkToolpath.TabIndex = 13
        Me.chkToolpath.Text = "Toolpaths"
        Me.ToolTip1.SetToolTip(Me.chkToolpath, "Show/Hide Construction Planes")
        Me.chkToolpath.UseVisualStyleBackColor = False
        '
        'CtlSTEPNCExplore
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "CtlSTEPNCExplore"
        Me.Size = New System.Drawing.Size(827, 412)
        Me.pop_viewer.ResumeLayout(False)
        CType(Me.slideSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.tabsProg.ResumeLayout(False)
        Me.tabWorkplans.ResumeLayout(False)
        Me.tabPartProp.ResumeLayout(False)
        Me.tabToolProp.ResumeLayout(False)
        Me.tabFeatureProp.ResumeLayout(False)
        Me.tabsMain.ResumeLayout(False)
        Me.tabModel.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        Me.SplitContainer2.ResumeLayout(False)
        Me.tabTools.ResumeLayout(False)
        Me.tabFeature.ResumeLayout(False)
        Me.tabTols.ResumeLayout(False)
        Me.tabProbe.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
