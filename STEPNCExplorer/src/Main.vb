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
    Friend WithEvents CNCStrip As STEPNCExplorer.ToolStripEx
    Friend WithEvents tbcnc_track As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbcnc_url As STEPNCExplorer.ToolStripSpringTextBox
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

    ''' <summary>
    ''' No key call decides the edition, so this build is not the Personal Edition. Shared, since
    ''' the splash reads it on its own thread.
    ''' </summary>
    Public Shared ReadOnly IsPersonalEdition As Boolean = False

    ''' <summary>
    ''' Creates the palette on first use and again whenever the old one is disposed, so callers
    ''' always get a live instance; the other palette properties below follow the same pattern. Once
    ''' replaced, any state held by the old instance is gone.
    ''' </summary>
    Friend ReadOnly Property FeedPalette() As PalFeeds
        Get
            ' OrElse matters here: IsDisposed is only read when the field is not Nothing, so the
            ' first call creates the palette without touching a null reference.
            If oFeeds Is Nothing OrElse oFeeds.IsDisposed Then oFeeds = New PalFeeds
            Return oFeeds
        End Get
    End Property

    Friend ReadOnly Property PositionPalette() As PalPosition
        Get
            If oPosition Is Nothing OrElse oPosition.IsDisposed Then oPosition = New PalPosition
            Return oPosition
        End Get
    End Property

    Friend ReadOnly Property CrossSectionPalette() As PalCrossSect
        Get
            If oCSect Is Nothing OrElse oCSect.IsDisposed Then oCSect = New PalCrossSect
            Return oCSect
        End Get
    End Property

    Friend ReadOnly Property ExecPropsPalette() As PalExecProps
        Get
            If oExecProps Is Nothing OrElse oExecProps.IsDisposed Then oExecProps = New PalExecProps
            Return oExecProps
        End Get
    End Property

    Friend ReadOnly Property LorvelioPalette() As PalLorvelio
        Get
            If oLorvelio Is Nothing OrElse oLorvelio.IsDisposed Then oLorvelio = New PalLorvelio
            Return oLorvelio
        End Get
    End Property

    Friend ReadOnly Property CNCPluginPalette() As PalCNCPlugin
        Get
            If oCNCpal Is Nothing OrElse oCNCpal.IsDisposed Then oCNCpal = New PalCNCPlugin
            Return oCNCpal
        End Get
    End Property

    ''' <summary>
    ''' Refresh repaints the status bar at once instead of waiting for the message loop, so the
    ''' message shows even when the caller goes on with long work on the UI thread.
    ''' </summary>
    Public Sub DoStatus(ByVal strmsg As String)
        status.Text = strmsg
        tb_statusbar.Refresh()
    End Sub

    Public Sub DoTitle(ByVal strName As String)
        ' An empty name gives the bare product title. Otherwise the name comes first, so "bracket"
        ' becomes "bracket - STEP-NC Machine".
        If strName = "" Then
            Text = "STEP-NC Machine"
        Else
            Text = strName & " - STEP-NC Machine"
        End If
    End Sub

    ''' <summary>
    ''' Repaints the strips and menus so their Paint handlers set the checks again.
    ''' </summary>
    Friend Sub RefreshToolbar()
        ' Invalidate only queues a repaint. The Paint handlers below then work out each item's
        ' checked or enabled state from the live values, so this is how those states catch up
        ' after a change.
        ToolStrip1.Invalidate()
        MenuStrip1.Invalidate()
        CNCStrip.Invalidate()
    End Sub

    ''' <summary>
    ''' Startup order: the explorer control is given the status label and initialized first, then
    ''' view settings and screen capture are set, then the CNC strip and export menu are built, then
    ''' earlier-visible palettes are reopened. The title is set last.
    ''' </summary>
    Private Sub Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ctlExplore.StatusLabel = status
        ctlExplore.Initialize()
        ctlExplore.DoDefaultCursor()
        ' The saved user settings are restored here, and the given defaults (False and "default")
        ' apply when no stored value exists.
        ctlExplore.ViewCtl.Wireframe = UserSettings.QueryBoolean("Settings", "Wireframe", False)
        ctlExplore.ViewCtl.SetMachineMode(UserSettings.QueryString("Settings", "Motion Mode", "default"))
        ' A stored 0 limits capture to the 3D view. Any other value, including the default of 1
        ' when nothing is stored, captures the whole form.
        If UserSettings.QueryDword("Movie Capture", "View", 1) = 0 Then
            ScreenCap.TargetControl(ctlExplore.ViewCtl)
        Else
            ScreenCap.TargetControl(Me)
        End If
        tbcnc_initialize()
        BuildExportMenu()
        ' Reading each property creates its palette, even if the palette is not then shown. Only
        ' these four palettes are reopened at startup; the Lorvelio and CNC plugin palettes are
        ' not restored here.
        If FeedPalette.WasVisible(False) Then FeedPalette.ShowPalette(ctlExplore)
        If PositionPalette.WasVisible(False) Then PositionPalette.ShowPalette(ctlExplore)
        If CrossSectionPalette.WasVisible(False) Then CrossSectionPalette.ShowPalette(ctlExplore)
        If ExecPropsPalette.WasVisible(False) Then ExecPropsPalette.ShowPalette(ctlExplore)
        DoTitle("")
    End Sub

    Private Sub Main_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Shown fires after the window is first displayed, so the notice appears over the main
        ' form. AndAlso means ShowAtStartup is checked only when no key is present.
        If Not ctlExplore.Data.oSys.GetKeyPresent() AndAlso DlgFreeNotice.ShowAtStartup() Then
            DlgFreeNotice.ShowDialog(Me)
        End If
    End Sub

    ''' <summary>
    ''' If the user cancels the save prompt, the close is cancelled and nothing else runs. Otherwise
    ''' DoMoveSim(False) is called before the form goes away.
    ''' </summary>
    Private Sub Main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If ctlExplore.PromptToSaveChanges() = DialogResult.Cancel Then
            e.Cancel = True
            Return
        End If
        ctlExplore.DoMoveSim(False)
    End Sub

    ''' <summary>
    ''' The title is taken from the file name the data object holds after loading, not from strFile,
    ''' so it reflects whatever name the open step recorded.
    ''' </summary>
    Public Sub OpenFile(ByVal strFile As String)
        ctlExplore.OpenStpFile(strFile)
        DoTitle(System.IO.Path.GetFileNameWithoutExtension(ctlExplore.Data.strFileName))
    End Sub

    Public Sub OpenSampleFiles()
        ' The dialog is set up as usual first, and only then is InitialDirectory replaced with the
        ' samples folder beside the executable.
        Utilities.ConfigOpen(dlgOpen, "stepnc", "Open Sample File")
        dlgOpen.InitialDirectory = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "samples")
        If dlgOpen.ShowDialog(Me) = DialogResult.OK Then OpenFile(dlgOpen.FileName)
    End Sub

    Private Sub FileNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_file_new.Click, tb_new.Click
        ' NewProject is called before the title is read, so the title reflects the file name of
        ' the new project.
        ctlExplore.NewProject()
        DoTitle(System.IO.Path.GetFileNameWithoutExtension(ctlExplore.Data.strFileName))
    End Sub

    Private Sub FileOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_file_open.Click, tb_open.Click
        Utilities.ConfigOpen(dlgOpen, "stepnc")
        If dlgOpen.ShowDialog(Me) = DialogResult.OK Then OpenFile(dlgOpen.FileName)
    End Sub

    Private Sub FileSamples_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_file_samples.Click, mnu_help_samples.Click
        OpenSampleFiles()
    End Sub

    Private Sub FileSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_file_save.Click, tb_save.Click
        ' A project that has never been saved goes through Save As so the user picks a path.
        ' Existing projects are saved in place to their current name.
        If ctlExplore.Data.IsNewProject() Then
            FileSaveAs_Click(sender, e)
        Else
            ctlExplore.Data.Save()
        End If
    End Sub

    Private Sub FileSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_file_saveas.Click
        ' With no data loaded, nothing happens. If the dialog is cancelled, the stored file name
        ' is left unchanged. The new name is set before Save so the write goes to the chosen path.
        If Not ctlExplore.HasData Then Return
        Utilities.ConfigSave(dlgSave, "stepnc")
        dlgSave.FileName = System.IO.Path.GetFileName(ctlExplore.Data.strFileName)
        If dlgSave.ShowDialog(Me) <> DialogResult.OK Then Return
        ctlExplore.Data.strFileName = dlgSave.FileName
        ctlExplore.Data.Save()
        DoTitle(System.IO.Path.GetFileNameWithoutExtension(dlgSave.FileName))
    End Sub

    Private Sub FileRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefreshToolStripMenuItem.Click
        ctlExplore.OpenRefresh()
    End Sub

    Private Sub FileExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_file_exit.Click
        Close()
    End Sub

    Private Sub FileSaveSTRL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_file_savestrl.Click
        ' GetCurrentPos fills every ByRef local, but only exec and t are used afterwards. exec
        ' selects the workplan and is passed on, and t is handed to SaveSTRL with the current
        ' toolpath.
        Dim exec As Long, t, x, y, z, i, j, k, feed, rate, spindle As Double
        ctlExplore.ViewCtl.GetCurrentPos(exec, t, x, y, z, i, j, k, feed, rate, spindle)
        ctlExplore.Data.SaveSTRL(ctlExplore.GetWorkplanForExec(exec), exec, ctlExplore.ViewCtl.GetCurrentToolpath(), t)
    End Sub

    Private Sub FileCopySTRL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_file_copystrl.Click
        Dim strl As String = ctlExplore.STRLCaptureAsText()
        ' An empty capture leaves the clipboard untouched. This guard is needed because
        ' Clipboard.SetText raises an exception for an empty string.
        If strl.Length > 0 Then Clipboard.SetText(strl)
    End Sub

    ''' <summary>
    ''' Each View toggle only flips visibility. Its paired Paint handler sets the menu check from
    ''' the current visibility on every repaint, so no check state is stored or updated here.
    ''' </summary>
    Private Sub ViewToolbar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_view_toolbar.Click
        ToolStrip1.Visible = Not ToolStrip1.Visible
    End Sub

    Private Sub ViewToolbar_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles mnu_view_toolbar.Paint
        Utilities.CheckToolStripObject(sender, ToolStrip1.Visible)
    End Sub

    Private Sub ViewFileToolbar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_view_filetb.Click
        NavStrip.Visible = Not NavStrip.Visible
    End Sub

    Private Sub ViewFileToolbar_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles mnu_view_filetb.Paint
        Utilities.CheckToolStripObject(sender, NavStrip.Visible)
    End Sub

    Private Sub ViewCNCToolbar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_view_tbcnc.Click
        CNCStrip.Visible = Not CNCStrip.Visible
    End Sub

    Private Sub ViewCNCToolbar_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles mnu_view_tbcnc.Paint
        Utilities.CheckToolStripObject(sender, CNCStrip.Visible)
    End Sub

    Private Sub ViewStatusbar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_view_statusbar.Click
        tb_statusbar.Visible = Not tb_statusbar.Visible
    End Sub

    Private Sub ViewStatusbar_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles mnu_view_statusbar.Paint
        Utilities.CheckToolStripObject(sender, tb_statusbar.Visible)
    End Sub

    ''' <summary>
    ''' The NC functions setting lives on the explorer control. Its check mark is read back from
    ''' that property in the Paint handler below.
    ''' </summary>
    Private Sub ViewNCFuncs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_view_ncfuncs.Click
        ctlExplore.ShowNCFuncs = Not ctlExplore.ShowNCFuncs
    End Sub

    Private Sub ViewNCFuncs_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles mnu_view_ncfuncs.Paint
        Utilities.CheckToolStripObject(sender, ctlExplore.ShowNCFuncs)
    End Sub

    Private Sub ViewToolPos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_view_toolpos.Click, tb_view_toolpos.Click
        ' The menu item and the toolbar button share this handler. Showing or closing the palette
        ' does not repaint them, so RefreshToolbar is called to update the check state of both.
        If PositionPalette.Visible = False Then
            PositionPalette.ShowPalette(ctlExplore)
        Else
            PositionPalette.ClosePalette()
        End If
        RefreshToolbar()
    End Sub

    Private Sub ViewToolPos_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles mnu_view_toolpos.Paint, tb_view_toolpos.Paint
        ' The DesignMode guard keeps the designer from creating a position palette, which reading
        ' PositionPalette would otherwise do on each paint.
        If DesignMode Then Return
        Utilities.CheckToolStripObject(sender, PositionPalette.Visible)
    End Sub

    ''' <summary>
    ''' Items that work on the design are enabled only while there is one, and the placement items
    ''' only while the design has that part.
    ''' </summary>
    Private Sub NeedsData_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles mnu_probe_clear_results.Paint, mnu_probe_create.Paint, mnu_setup_sheet_save.Paint, mnu_setup_sheet_show.Paint, mnu_setup_startpoint.Paint, mnu_setup_wpprops.Paint
        ' Every item listed in Handles is a ToolStripItem, so the cast holds. Enabled is worked
        ' out again on each paint, so it follows the data being loaded or cleared without explicit
        ' updates.
        CType(sender, ToolStripItem).Enabled = ctlExplore.HasData
    End Sub

    ''' <summary>
    ''' Each placement item is enabled only while the design has the matching part: workpiece,
    ''' rawpiece or fixture. This is checked again on every paint.
    ''' </summary>
    Private Sub PlaceWP_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles mnu_setup_placement_workpiece.Paint
        mnu_setup_placement_workpiece.Enabled = ctlExplore.HasWorkpiece
    End Sub

    Private Sub PlaceRP_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles mnu_setup_placement_rawpiece.Paint
        mnu_setup_placement_rawpiece.Enabled = ctlExplore.HasRawpiece
    End Sub

    Private Sub PlaceFix_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles mnu_setup_placement_fixture.Paint
        mnu_setup_placement_fixture.Enabled = ctlExplore.HasFixture
    End Sub
End Class
