Imports STEPNCLib

Partial Class CtlSTEPNCExplore
    Inherits System.Windows.Forms.UserControl

    Protected WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Protected WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Protected WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Protected WithEvents chkDatumA As System.Windows.Forms.CheckBox
    Protected WithEvents chkDatumB As System.Windows.Forms.CheckBox
    Protected WithEvents chkDatumC As System.Windows.Forms.CheckBox
    Protected WithEvents chkFixture As System.Windows.Forms.CheckBox
    Protected WithEvents cmd_fwd As System.Windows.Forms.Button
    Protected WithEvents cmd_play As System.Windows.Forms.Button
    Protected WithEvents cmd_rev As System.Windows.Forms.Button
    Protected WithEvents lstProbe As CtlProbeDetails
    Protected WithEvents ctlView As STEPNCLib.GeomView
    Protected WithEvents lstTols As CtlToleranceList
    Protected WithEvents tabFeature As System.Windows.Forms.TabPage
    Protected WithEvents tabModel As System.Windows.Forms.TabPage
    Protected WithEvents tabPartProp As System.Windows.Forms.TabPage
    Protected WithEvents tabProbe As System.Windows.Forms.TabPage
    Protected WithEvents tabTols As System.Windows.Forms.TabPage
    Protected WithEvents tabTools As System.Windows.Forms.TabPage
    Protected WithEvents tabWorkplans As System.Windows.Forms.TabPage
    Protected WithEvents tabsMain As System.Windows.Forms.TabControl
    Protected WithEvents tabsProg As System.Windows.Forms.TabControl
    Protected WithEvents timeMoveSim As System.Windows.Forms.Timer
    Protected WithEvents treeWorkplans As CtlExecTree
    Protected WithEvents lstTools As CtlToolList
    Protected WithEvents lstFeats As CtlFeatureList
    Protected WithEvents slideSpeed As System.Windows.Forms.TrackBar
    Protected WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Protected WithEvents pop_viewer As System.Windows.Forms.ContextMenuStrip
    Protected WithEvents pop_orbit As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents pop_pan As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents pop_pickbody As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents pop_pickface As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents pop_pickedge As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents pop_picktool As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents treePartProp As CtlPartTree
    Protected WithEvents timeBlink As System.Windows.Forms.Timer
    Protected WithEvents tabToolProp As System.Windows.Forms.TabPage
    Protected WithEvents treeToolProp As CtlToolTree
    Protected WithEvents chkTool As System.Windows.Forms.CheckBox
    Protected WithEvents tabFeatureProp As System.Windows.Forms.TabPage
    Protected WithEvents treeFeatureProp As CtlFeatureTree
    Protected WithEvents chkDatumD As System.Windows.Forms.CheckBox
    Protected WithEvents chkToBe As System.Windows.Forms.CheckBox
    Protected WithEvents chkDelta As System.Windows.Forms.CheckBox
    Protected WithEvents chkAsIs As System.Windows.Forms.CheckBox
    Protected WithEvents pop_hide As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents pop_show As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Protected WithEvents pop_transparent As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents pop_color As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents chkAnnotations As System.Windows.Forms.CheckBox
    Protected WithEvents chkDatumF As System.Windows.Forms.CheckBox
    Protected WithEvents chkDatumE As System.Windows.Forms.CheckBox

End Class
