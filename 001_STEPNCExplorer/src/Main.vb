Imports STEPNCExplorer.STEPCommon
Imports STEPNCLib
Imports STEPNCLoaderPlugin
Imports STEPNC244

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Main
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Unlike the fields around it, this one is Private and not WithEvents, so no Handles clause
    ''' can bind to its events; any handler has to be attached with AddHandler.
    ''' </summary>
    Private MruMenu As MRU.MruStripMenu
    Friend WithEvents tb_mtool_showcrash As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tb_mtool_show_extra As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tb_mtool_extra_kin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tb_view_drawback As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_sim_reset_volume As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WriteIntersectionLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_sim_isectpath As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_sim_save_242 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TestingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CNCTrackingPluginToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Qualified the same way as NavStrip, so it is the same ToolStripEx type as ToolStrip1.
    ''' </summary>
    Friend WithEvents CNCStrip As STEPCommon.ToolStripEx
    Friend WithEvents tbcnc_track As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbcnc_url As STEPCommon.ToolStripSpringTextBox
    Friend WithEvents tbcnc_status As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tbcnc_sim As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnu_view_tbcnc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbcnc_info As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnu_sim_transparent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_sim_save_stl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_help_samples As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_file_samples As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WriteStateFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
#End Region

    ''' <summary>
    ''' A class-level Dim is Private. None of these fields are WithEvents, so their events cannot be
    ''' caught by a Handles clause, and code that reads them must cope with them not yet being
    ''' assigned.
    ''' </summary>
    Dim dlgMount As DlgMachineAxis
    Dim oFeeds As PalFeeds
    Dim oPosition As PalPosition
    Dim oCSect As PalCrossSect
    Dim oExecProps As PalExecProps
    Dim oLorvelio As PalLorvelio
    Dim oCNCpal As PalCNCPlugin

    ''' <summary>
    ''' Both flags start False. Each has its own field, so setting one never changes the other.
    ''' </summary>
    Dim alreadyFocused As Boolean
    Dim tbcnc_alreadyFocused As Boolean

    ''' <summary>
    ''' Not WithEvents, so a Handles clause cannot name it, and reassigning it leaves the events of
    ''' the previous dialog wired.
    ''' </summary>
    Private tbcnc_dlginfo As DlgMTInfo

End Class
