Partial Class CtlExecTree
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.mnu_pop = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.pop_follow_strl = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_enablemode = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_ncfuncs = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_edit = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_import = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_import_asis = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_import_tobe = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_import_delta = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_import_workpieces = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_import_toolshape = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_import_toolparams = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_import_measure = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_import_measureraw = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_import_workstep = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_import_workplan = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_import_csect = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_export = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_export_asis = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_export_tobe = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_export_delta = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_export_toolshape = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_rawpiece = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_raw_import = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_raw_create = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_fixture = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_fixture_shape = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_fixture_mountref = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_fixture_wkpcref = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_sep = New System.Windows.Forms.ToolStripSeparator()
        Me.pop_base_feed = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_optimize_feeds = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_to_selective = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_to_workplan = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_apply_comp = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_show_nominal_faces = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_show_evaluated_faces = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_show_frame_nominal_faces = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_show_frame_evaluated_faces = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_edit_name = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_edit_strl = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_edit_execparts = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_edit_exectool = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_edit_pathplace = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_edit_setup = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_edit_faces = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_workpieceprops = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_machparams = New System.Windows.Forms.ToolStripMenuItem()
        Me.pop_properties = New System.Windows.Forms.ToolStripMenuItem()
        Me.scrollTimer = New System.Windows.Forms.Timer(Me.components)
        Me.tb_container = New System.Windows.Forms.ToolStripContainer()
        Me.treeVals = New STEPNCExplorer.TreeViewEx()
        Me.tb = New System.Windows.Forms.ToolStrip()
        Me.tb_editable = New System.Windows.Forms.ToolStripButton()
        Me.tb_enable = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tb_new = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tb_new_wkplan = New System.Windows.Forms.ToolStripMenuItem()
        Me.tb_new_selective = New System.Windows.Forms.ToolStripMenuItem()
        Me.tb_new_ws = New System.Windows.Forms.ToolStripMenuItem()
        Me.tb_new_ncfunc = New System.Windows.Forms.ToolStripMenuItem()
        Me.tb_new_frame = New System.Windows.Forms.ToolStripMenuItem()
        Me.tb_new_compws = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tb_merge_next = New System.Windows.Forms.ToolStripMenuItem()
        Me.tb_merge_all = New System.Windows.Forms.ToolStripMenuItem()
        Me.tb_edit_setup = New System.Windows.Forms.ToolStripMenuItem()
        Me.tb_delete = New System.Windows.Forms.ToolStripButton()
        Me.tb_down = New System.Windows.Forms.ToolStripButton()
        Me.tb_up = New System.Windows.Forms.ToolStripButton()
        Me.Tips = New System.Windows.Forms.ToolTip(Me.components)
        Me.mnu_pop.SuspendLayout()
        Me.tb_container.ContentPanel.SuspendLayout()
        Me.tb_container.TopToolStripPanel.SuspendLayout()
        Me.tb_container.SuspendLayout()
        Me.tb.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnu_pop
        '
        Me.mnu_pop.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.pop_follow_strl, Me.pop_enablemode, Me.pop_ncfuncs, Me.pop_edit, Me.pop_import, Me.pop_export, Me.pop_rawpiece, Me.pop_fixture, Me.pop_sep, Me.pop_base_feed, Me.pop_optimize_feeds, Me.pop_to_selective, Me.pop_to_workplan, Me.pop_apply_comp, Me.pop_show_nominal_faces, Me.pop_show_evaluated_faces, Me.pop_show_frame_nominal_faces, Me.pop_show_frame_evaluated_faces, Me.pop_edit_name, Me.pop_edit_strl, Me.pop_edit_execparts, Me.pop_edit_exectool, Me.pop_edit_pathplace, Me.pop_edit_setup, Me.pop_edit_faces, Me.pop_delete, Me.pop_workpieceprops, Me.pop_machparams, Me.pop_properties})
        Me.mnu_pop.Name = "mnu_pop"
        Me.mnu_pop.Size = New System.Drawing.Size(277, 760)
        '
        'pop_follow_strl
        '
        Me.pop_follow_strl.Name = "pop_follow_strl"
        Me.pop_follow_strl.Size = New System.Drawing.Size(276, 26)
        Me.pop_follow_strl.Text = "Follow STRL Link"
        '
        'pop_enablemode
        '
        Me.pop_enablemode.Image = My.Resources.Resources.icon_enable
        Me.pop_enablemode.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.pop_enablemode.Name = "pop_enablemode"
        Me.pop_enablemode.Size = New System.Drawing.Size(276, 26)
        Me.pop_enablemode.Text = "Enable/Disable Items"
        '
        'pop_ncfuncs
        '
        Me.pop_ncfuncs.Name = "pop_ncfuncs"
        Me.pop_ncfuncs.Size = New System.Drawing.Size(276, 26)
        Me.pop_ncfuncs.Text = "Show NC Functions"
        '
        'pop_edit
        '
        Me.pop_edit.Name = "pop_edit"
        Me.pop_edit.Size = New System.Drawing.Size(276, 26)
        Me.pop_edit.Text = "Add / Modify"
        '
        'pop_import
        '
        Me.pop_import.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.pop_import_asis, Me.pop_import_tobe, Me.pop_import_delta, Me.pop_import_workpieces, Me.pop_import_toolshape, Me.pop_import_toolparams, Me.pop_import_measure, Me.pop_import_measureraw, Me.pop_import_workstep, Me.pop_import_workplan, Me.pop_import_csect})
        Me.pop_import.Name = "pop_import"
        Me.pop_import.Size = New System.Drawing.Size(276, 26)
        Me.pop_import.Text = "Import "
        '
        'pop_import_asis
        '
        Me.pop_import_asis.Image = My.Resources.Resources.icon_workpiece
        Me.pop_import_asis.Name = "pop_import_asis"
        Me.pop_import_asis.Size = New System.Drawing.Size(278, 22)
        Me.pop_import_asis.Text = "Import Initial (As-Is) Shape ..."
        '
        'pop_import_tobe
        '
        Me.pop_import_tobe.Image = My.Resources.Resources.icon_workpiece
        Me.pop_import_tobe.Name = "pop_import_tobe"
        Me.pop_import_tobe.Size = New System.Drawing.Size(278, 22)
        Me.pop_import_tobe.Text = "Import Final (To-Be) Shape ..."
        '
        'pop_import_delta
        '
        Me.pop_import_delta.Image = My.Resources.Resources.icon_workpiece
        Me.pop_import_delta.Name = "pop_import_delta"
        Me.pop_import_delta.Size = New System.Drawing.Size(278, 22)
        Me.pop_import_delta.Text = "Import Delta Shape ..."
        '
        'pop_import_workpieces
        '
        Me.pop_import_workpieces.Image = My.Resources.Resources.icon_workpiece
        Me.pop_import_workpieces.Name = "pop_import_workpieces"
        Me.pop_import_workpieces.Size = New System.Drawing.Size(278, 22)
        Me.pop_import_workpieces.Text = "Import Workpieces from STRL"
        '
        'pop_import_toolshape
        '
        Me.pop_import_toolshape.Image = My.Resources.Resources.icon_tool
        Me.pop_import_toolshape.Name = "pop_import_toolshape"
        Me.pop_import_toolshape.Size = New System.Drawing.Size(278, 22)
        Me.pop_import_toolshape.Text = "Import Tool Shape ..."
        '
        'pop_import_toolparams
        '
        Me.pop_import_toolparams.Image = My.Resources.Resources.icon_tool
        Me.pop_import_toolparams.Name = "pop_import_toolparams"
        Me.pop_import_toolparams.Size = New System.Drawing.Size(278, 22)
        Me.pop_import_toolparams.Text = "Import Tool Parameters from STRL"
        '
        'pop_import_measure
        '
        Me.pop_import_measure.Image = My.Resources.Resources.icon_probe
        Me.pop_import_measure.Name = "pop_import_measure"
        Me.pop_import_measure.Size = New System.Drawing.Size(278, 22)
        Me.pop_import_measure.Text = "Import Measurement Geometry ..."
        '
        'pop_import_measureraw
        '
        Me.pop_import_measureraw.Image = My.Resources.Resources.icon_probe
        Me.pop_import_measureraw.Name = "pop_import_measureraw"
        Me.pop_import_measureraw.Size = New System.Drawing.Size(278, 22)
        Me.pop_import_measureraw.Text = "Import Raw Measurement Geometry ..."
        '
        'pop_import_workstep
        '
        Me.pop_import_workstep.Image = My.Resources.Resources.icon_ws_mill
        Me.pop_import_workstep.Name = "pop_import_workstep"
        Me.pop_import_workstep.Size = New System.Drawing.Size(278, 22)
        Me.pop_import_workstep.Text = "Import Workingstep from STRL"
        '
        'pop_import_workplan
        '
        Me.pop_import_workplan.Name = "pop_import_workplan"
        Me.pop_import_workplan.Size = New System.Drawing.Size(278, 22)
        Me.pop_import_workplan.Text = "Import Workplan from File ..."
        '
        'pop_import_csect
        '
        Me.pop_import_csect.Name = "pop_import_csect"
        Me.pop_import_csect.Size = New System.Drawing.Size(278, 22)
        Me.pop_import_csect.Text = "Import Cross Section Data ..."
        '
        'pop_export
        '
        Me.pop_export.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.pop_export_asis, Me.pop_export_tobe, Me.pop_export_delta, Me.pop_export_toolshape})
        Me.pop_export.Name = "pop_export"
        Me.pop_export.Size = New System.Drawing.Size(276, 26)
        Me.pop_export.Text = "Export"
        '
        'pop_export_asis
        '
        Me.pop_export_asis.Image = My.Resources.Resources.icon_workpiece
        Me.pop_export_asis.Name = "pop_export_asis"
        Me.pop_export_asis.Size = New System.Drawing.Size(225, 22)
        Me.pop_export_asis.Text = "Export Initial (As-Is) Shape ..."
        '
        'pop_export_tobe
        '
        Me.pop_export_tobe.Image = My.Resources.Resources.icon_workpiece
        Me.pop_export_tobe.Name = "pop_export_tobe"
        Me.pop_export_tobe.Size = New System.Drawing.Size(225, 22)
        Me.pop_export_tobe.Text = "Export Final (To-Be) Shape ..."
        '
        'pop_export_delta
        '
        Me.pop_export_delta.Image = My.Resources.Resources.icon_workpiece
        Me.pop_export_delta.Name = "pop_export_delta"
        Me.pop_export_delta.Size = New System.Drawing.Size(225, 22)
        Me.pop_export_delta.Text = "Export Delta Shape ..."
        '
        'pop_export_toolshape
        '
        Me.pop_export_toolshape.Image = My.Resources.Resources.icon_tool
        Me.pop_export_toolshape.Name = "pop_export_toolshape"
        Me.pop_export_toolshape.Size = New System.Drawing.Size(225, 22)
        Me.pop_export_toolshape.Text = "Export Tool Shape ..."
        '
        'pop_rawpiece
        '
        Me.pop_rawpiece.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.pop_raw_import, Me.pop_raw_create})
        Me.pop_rawpiece.Name = "pop_rawpiece"
        Me.pop_rawpiece.Size = New System.Drawing.Size(276, 26)
        Me.pop_rawpiece.Text = "Rawpiece"
        '
        'pop_raw_import
        '
        Me.pop_raw_import.Image = My.Resources.Resources.icon_workpiece
        Me.pop_raw_import.Name = "pop_raw_import"
        Me.pop_raw_import.Size = New System.Drawing.Size(226, 22)
        Me.pop_raw_import.Text = "Import Initial (As-Is) Shape ..."
        '
        'pop_raw_create
        '
        Me.pop_raw_create.Name = "pop_raw_create"
        Me.pop_raw_create.Size = New System.Drawing.Size(226, 22)
        Me.pop_raw_create.Text = "Create Initial (As-Is) Shape ..."
        '
        'pop_fixture
        '
        Me.pop_fixture.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.pop_fixture_shape, Me.pop_fixture_mountref, Me.pop_fixture_wkpcref})
        Me.pop_fixture.Name = "pop_fixture"
        Me.pop_fixture.Size = New System.Drawing.Size(276, 26)
        Me.pop_fixture.Text = "Fixture"
        '
        'pop_fixture_shape
        '
        Me.pop_fixture_shape.Image = My.Resources.Resources.icon_workpiece
        Me.pop_fixture_shape.Name = "pop_fixture_shape"
        Me.pop_fixture_shape.Size = New System.Drawing.Size(247, 22)
        Me.pop_fixture_shape.Text = "Import Fixture Shape ..."
        '
        'pop_fixture_mountref
        '
        Me.pop_fixture_mountref.Name = "pop_fixture_mountref"
        Me.pop_fixture_mountref.Size = New System.Drawing.Size(247, 22)
        Me.pop_fixture_mountref.Text = "Edit Machine Mount Reference"
        '
        'pop_fixture_wkpcref
        '
        Me.pop_fixture_wkpcref.Name = "pop_fixture_wkpcref"
        Me.pop_fixture_wkpcref.Size = New System.Drawing.Size(247, 22)
        Me.pop_fixture_wkpcref.Text = "Edit Workpiece Mount Reference"
        '
        'pop_sep
        '
        Me.pop_sep.Name = "pop_sep"
        Me.pop_sep.Size = New System.Drawing.Size(273, 6)
        '
        'pop_base_feed
        '
        Me.pop_base_feed.Name = "pop_base_feed"
        Me.pop_base_feed.Size = New System.Drawing.Size(276, 26)
        Me.pop_base_feed.Text = "Base Feed Only (Disable Speed Curve)"
        Me.pop_base_feed.ToolTipText = "Disable any optimized speed curves given with toolpaths and use base feeds only."
        '
        'pop_optimize_feeds
        '
        Me.pop_optimize_feeds.Name = "pop_optimize_feeds"
        Me.pop_optimize_feeds.Size = New System.Drawing.Size(276, 26)
        Me.pop_optimize_feeds.Text = "Optimize Feeds ..."
        '
        'pop_to_selective
        '
        Me.pop_to_selective.Image = My.Resources.Resources.icon_select_closed
        Me.pop_to_selective.Name = "pop_to_selective"
        Me.pop_to_selective.Size = New System.Drawing.Size(276, 26)
        Me.pop_to_selective.Text = "Change to Selective"
        '
        'pop_to_workplan
        '
        Me.pop_to_workplan.Image = My.Resources.Resources.icon_folder_closed
        Me.pop_to_workplan.Name = "pop_to_workplan"
        Me.pop_to_workplan.Size = New System.Drawing.Size(276, 26)
        Me.pop_to_workplan.Text = "Change to Workplan"
        '
        'pop_apply_comp
        '
        Me.pop_apply_comp.Image = My.Resources.Resources.icon_ws_compensate
        Me.pop_apply_comp.Name = "pop_apply_comp"
        Me.pop_apply_comp.Size = New System.Drawing.Size(276, 26)
        Me.pop_apply_comp.Text = "Apply Compensation"
        '
        'pop_show_nominal_faces
        '
        Me.pop_show_nominal_faces.Name = "pop_show_nominal_faces"
        Me.pop_show_nominal_faces.Size = New System.Drawing.Size(276, 26)
        Me.pop_show_nominal_faces.Text = "Highlight Nominal Faces"
        '
        'pop_show_evaluated_faces
        '
        Me.pop_show_evaluated_faces.Name = "pop_show_evaluated_faces"
        Me.pop_show_evaluated_faces.Size = New System.Drawing.Size(276, 26)
        Me.pop_show_evaluated_faces.Text = "Highlight Evaluated  Faces"
        '
        'pop_show_frame_nominal_faces
        '
        Me.pop_show_frame_nominal_faces.Name = "pop_show_frame_nominal_faces"
        Me.pop_show_frame_nominal_faces.Size = New System.Drawing.Size(276, 26)
        Me.pop_show_frame_nominal_faces.Text = "Highlight Frame Nominal Faces"
        '
        'pop_show_frame_evaluated_faces
        '
        Me.pop_show_frame_evaluated_faces.Name = "pop_show_frame_evaluated_faces"
        Me.pop_show_frame_evaluated_faces.Size = New System.Drawing.Size(276, 26)
        Me.pop_show_frame_evaluated_faces.Text = "Highlight Frame Evaluated Faces"
        '
        'pop_edit_name
        '
        Me.pop_edit_name.Name = "pop_edit_name"
        Me.pop_edit_name.Size = New System.Drawing.Size(276, 26)
        Me.pop_edit_name.Text = "Edit Name ..."
        '
        'pop_edit_strl
        '
        Me.pop_edit_strl.Name = "pop_edit_strl"
        Me.pop_edit_strl.Size = New System.Drawing.Size(276, 26)
        Me.pop_edit_strl.Text = "Edit STRL ..."
        '
        'pop_edit_execparts
        '
        Me.pop_edit_execparts.Image = My.Resources.Resources.icon_workpiece
        Me.pop_edit_execparts.Name = "pop_edit_execparts"
        Me.pop_edit_execparts.Size = New System.Drawing.Size(276, 26)
        Me.pop_edit_execparts.Text = "Edit Workpiece Assignments"
        '
        'pop_edit_exectool
        '
        Me.pop_edit_exectool.Image = My.Resources.Resources.icon_tool
        Me.pop_edit_exectool.Name = "pop_edit_exectool"
        Me.pop_edit_exectool.Size = New System.Drawing.Size(276, 26)
        Me.pop_edit_exectool.Text = "Edit Tool Assignments"
        '
        'pop_edit_pathplace
        '
        Me.pop_edit_pathplace.Image = My.Resources.Resources.icon_setup_closed
        Me.pop_edit_pathplace.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.pop_edit_pathplace.Name = "pop_edit_pathplace"
        Me.pop_edit_pathplace.Size = New System.Drawing.Size(276, 26)
        Me.pop_edit_pathplace.Text = "Edit Toolpath Placement ..."
        '
        'pop_edit_setup
        '
        Me.pop_edit_setup.Image = My.Resources.Resources.icon_setup_closed
        Me.pop_edit_setup.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.pop_edit_setup.Name = "pop_edit_setup"
        Me.pop_edit_setup.Size = New System.Drawing.Size(276, 26)
        Me.pop_edit_setup.Text = "Edit Setup Placement ..."
        '
        'pop_edit_faces
        '
        Me.pop_edit_faces.Image = My.Resources.Resources.AddFace
        Me.pop_edit_faces.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.pop_edit_faces.Name = "pop_edit_faces"
        Me.pop_edit_faces.Size = New System.Drawing.Size(276, 26)
        Me.pop_edit_faces.Text = "Edit Faces ..."
        '
        'pop_delete
        '
        Me.pop_delete.Image = My.Resources.Resources.DeleteItem
        Me.pop_delete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.pop_delete.Name = "pop_delete"
        Me.pop_delete.Size = New System.Drawing.Size(276, 26)
        Me.pop_delete.Text = "Delete"
        '
        'pop_workpieceprops
        '
        Me.pop_workpieceprops.Name = "pop_workpieceprops"
        Me.pop_workpieceprops.Size = New System.Drawing.Size(276, 26)
        Me.pop_workpieceprops.Text = "Workpiece Properties ..."
        '
        'pop_machparams
        '
        Me.pop_machparams.Name = "pop_machparams"
        Me.pop_machparams.Size = New System.Drawing.Size(276, 26)
        Me.pop_machparams.Text = "Machine Parameters ..."
        '
        'pop_properties
        '
        Me.pop_properties.Name = "pop_properties"
        Me.pop_properties.Size = New System.Drawing.Size(276, 26)
        Me.pop_properties.Text = "Properties"
        '
        'tb_container
        '
        '
        'tb_container.ContentPanel
        '
        Me.tb_container.ContentPanel.Controls.Add(Me.treeVals)
        Me.tb_container.ContentPanel.Size = New System.Drawing.Size(234, 243)
        Me.tb_container.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tb_container.Location = New System.Drawing.Point(0, 0)
        Me.tb_container.Name = "tb_container"
        Me.tb_container.Size = New System.Drawing.Size(234, 270)
        Me.tb_container.TabIndex = 1
        Me.tb_container.Text = "ToolStripContainer1"
        '
        'tb_container.TopToolStripPanel
        '
        Me.tb_container.TopToolStripPanel.Controls.Add(Me.tb)
        '
        'treeVals
        '
        Me.treeVals.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeVals.HideSelection = False
        Me.treeVals.Location = New System.Drawing.Point(0, 0)
        Me.treeVals.Margin = New System.Windows.Forms.Padding(0)
        Me.treeVals.Name = "treeVals"
        Me.treeVals.Size = New System.Drawing.Size(234, 243)
        Me.treeVals.TabIndex = 0
        '
        'tb
        '
        Me.tb.Dock = System.Windows.Forms.DockStyle.None
        Me.tb.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tb.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tb.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tb_editable, Me.tb_enable, Me.ToolStripSeparator2, Me.tb_new, Me.tb_delete, Me.tb_down, Me.tb_up})
        Me.tb.Location = New System.Drawing.Point(0, 0)
        Me.tb.Name = "tb"
        Me.tb.Size = New System.Drawing.Size(234, 27)
        Me.tb.Stretch = True
        Me.tb.TabIndex = 0
        '
        'tb_editable
        '
        Me.tb_editable.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_editable.Image = My.Resources.Resources.icon_editlock
        Me.tb_editable.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_editable.Name = "tb_editable"
        Me.tb_editable.Size = New System.Drawing.Size(24, 24)
        Me.tb_editable.Text = "Edit Workplan"
        '
        'tb_enable
        '
        Me.tb_enable.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_enable.Image = My.Resources.Resources.icon_enable
        Me.tb_enable.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_enable.Name = "tb_enable"
        Me.tb_enable.Size = New System.Drawing.Size(24, 24)
        Me.tb_enable.Text = "Enable"
        Me.tb_enable.ToolTipText = "Enable/Disable Workingsteps"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'tb_new
        '
        Me.tb_new.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tb_new_wkplan, Me.tb_new_selective, Me.tb_new_ws, Me.tb_new_ncfunc, Me.tb_new_frame, Me.tb_new_compws, Me.ToolStripSeparator3, Me.tb_merge_next, Me.tb_merge_all, Me.tb_edit_setup})
        Me.tb_new.Image = My.Resources.Resources.icon_ops_new
        Me.tb_new.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_new.Name = "tb_new"
        Me.tb_new.Size = New System.Drawing.Size(60, 24)
        Me.tb_new.Text = "Edit"
        '
        'tb_new_wkplan
        '
        Me.tb_new_wkplan.Image = My.Resources.Resources.icon_folder_new
        Me.tb_new_wkplan.Name = "tb_new_wkplan"
        Me.tb_new_wkplan.Size = New System.Drawing.Size(259, 26)
        Me.tb_new_wkplan.Text = "Insert Workplan"
        '
        'tb_new_selective
        '
        Me.tb_new_selective.Image = My.Resources.Resources.icon_select_add
        Me.tb_new_selective.Name = "tb_new_selective"
        Me.tb_new_selective.Size = New System.Drawing.Size(259, 26)
        Me.tb_new_selective.Text = "Insert Selective"
        '
        'tb_new_ws
        '
        Me.tb_new_ws.Image = My.Resources.Resources.icon_ws_mill_new
        Me.tb_new_ws.Name = "tb_new_ws"
        Me.tb_new_ws.Size = New System.Drawing.Size(259, 26)
        Me.tb_new_ws.Text = "Insert Workingstep"
        '
        'tb_new_ncfunc
        '
        Me.tb_new_ncfunc.Image = My.Resources.Resources.icon_ncfunc_new
        Me.tb_new_ncfunc.Name = "tb_new_ncfunc"
        Me.tb_new_ncfunc.Size = New System.Drawing.Size(259, 26)
        Me.tb_new_ncfunc.Text = "Insert NC Function"
        '
        'tb_new_frame
        '
        Me.tb_new_frame.Image = My.Resources.Resources.icon_ws_compensate_new
        Me.tb_new_frame.Name = "tb_new_frame"
        Me.tb_new_frame.Size = New System.Drawing.Size(259, 26)
        Me.tb_new_frame.Text = "Insert Frame Definition"
        '
        'tb_new_compws
        '
        Me.tb_new_compws.Image = My.Resources.Resources.icon_ws_compensate_new
        Me.tb_new_compws.Name = "tb_new_compws"
        Me.tb_new_compws.Size = New System.Drawing.Size(259, 26)
        Me.tb_new_compws.Text = "Insert Compensation Workingstep"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(256, 6)
        '
        'tb_merge_next
        '
        Me.tb_merge_next.Name = "tb_merge_next"
        Me.tb_merge_next.Size = New System.Drawing.Size(259, 26)
        Me.tb_merge_next.Text = "Merge Next Workingstep"
        '
        'tb_merge_all
        '
        Me.tb_merge_all.Name = "tb_merge_all"
        Me.tb_merge_all.Size = New System.Drawing.Size(259, 26)
        Me.tb_merge_all.Text = "Merge All Following Workingsteps"
        '
        'tb_edit_setup
        '
        Me.tb_edit_setup.Image = My.Resources.Resources.icon_setup_closed
        Me.tb_edit_setup.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tb_edit_setup.Name = "tb_edit_setup"
        Me.tb_edit_setup.Size = New System.Drawing.Size(259, 26)
        Me.tb_edit_setup.Text = "Edit Setup Placement ..."
        '
        'tb_delete
        '
        Me.tb_delete.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tb_delete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_delete.Image = My.Resources.Resources.DeleteItem
        Me.tb_delete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tb_delete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_delete.Name = "tb_delete"
        Me.tb_delete.Size = New System.Drawing.Size(23, 24)
        Me.tb_delete.Text = "Delete Item"
        Me.tb_delete.ToolTipText = "Delete Item"
        '
        'tb_down
        '
        Me.tb_down.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tb_down.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_down.Image = My.Resources.Resources.MoveDown
        Me.tb_down.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tb_down.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_down.Name = "tb_down"
        Me.tb_down.Size = New System.Drawing.Size(23, 24)
        Me.tb_down.Text = "Move Item Down"
        '
        'tb_up
        '
        Me.tb_up.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tb_up.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tb_up.Image = My.Resources.Resources.MoveUp
        Me.tb_up.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tb_up.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tb_up.Name = "tb_up"
        Me.tb_up.Size = New System.Drawing.Size(23, 24)
        Me.tb_up.Text = "Move Item Up"
        '
        'CtlExecTree
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tb_container)
        Me.Name = "CtlExecTree"
        Me.Size = New System.Drawing.Size(234, 270)
        Me.mnu_pop.ResumeLayout(False)
        Me.tb_container.ContentPanel.ResumeLayout(False)
        Me.tb_container.TopToolStripPanel.ResumeLayout(False)
        Me.tb_container.TopToolStripPanel.PerformLayout()
        Me.tb_container.ResumeLayout(False)
        Me.tb_container.PerformLayout()
        Me.tb.ResumeLayout(False)
        Me.tb.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
