' Handles the main window's commands for viewing, setup, simulation, export, import and
' tolerances, mostly by forwarding to the explorer control ctlExplore, to its Data object and that
' object's oFind, oTol, oApt and oProcess members, or to a dialog. Palette commands show or close
' a floating palette against ctlExplore, and matching Paint handlers read the palette's visibility
' again on each repaint to set the checkmark. Mouse-mode buttons write ctlExplore.ViewMode, and
' ExploreViewModeChanged copies the current mode back onto the toolbar buttons. File imports
' bracket each read with NotifyGeometryChanging before it and NotifyCompleteReload after it. Many
' handlers return at once when ctlExplore.HasData is False.
Imports STEPNCLib
Imports System.Drawing.Drawing2D
Imports System.IO
Imports STEPNCExplorer.Utilities
Partial Public Class Main
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' One handler serves both the menu item and the toolbar button through its Handles list. A
    ''' hidden palette is shown attached to ctlExplore and a visible one is closed. RefreshToolbar
    ''' runs last so the toolbar reflects the new visibility.
    ''' </summary>
    Private Sub ViewCSect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_view_cross_section.Click, tb_view_csect.Click
        If CrossSectionPalette.Visible = False Then
            CrossSectionPalette.ShowPalette(ctlExplore)
        Else
            CrossSectionPalette.ClosePalette()
        End If
        RefreshToolbar()
    End Sub

    ''' <summary>
    ''' The checkmark is recomputed from Visible on every repaint rather than set on click, so it
    ''' stays right even when the palette is closed some other way. The design-time return keeps the
    ''' designer from querying the palette.
    ''' </summary>
    Private Sub ViewCSect_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles mnu_view_cross_section.Paint, tb_view_csect.Paint
        If DesignMode Then Return
        CheckToolStripObject(sender, CrossSectionPalette.Visible)
    End Sub

    ''' <summary>
    ''' This is the same show-or-close toggle as the cross-section palette, applied to the feed
    ''' palette and shared by its menu item and toolbar button.
    ''' </summary>
    Private Sub ViewFeed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_view_feeds.Click, tb_view_feeds.Click
        If FeedPalette.Visible = False Then
            FeedPalette.ShowPalette(ctlExplore)
        Else
            FeedPalette.ClosePalette()
        End If
        RefreshToolbar()
    End Sub

    ''' <summary>
    ''' Like the cross-section Paint handler, this derives the check state from the palette's
    ''' Visible property at each repaint.
    ''' </summary>
    Private Sub ViewFeed_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles mnu_view_feeds.Paint, tb_view_feeds.Paint
        If DesignMode Then Return
        CheckToolStripObject(sender, FeedPalette.Visible)
    End Sub

    ''' <summary>
    ''' Only the menu item appears in the Handles list, so there is no toolbar button for this
    ''' palette.
    ''' </summary>
    Private Sub ViewExecProps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_view_execprops.Click
        If ExecPropsPalette.Visible = False Then
            ExecPropsPalette.ShowPalette(ctlExplore)
        Else
            ExecPropsPalette.ClosePalette()
        End If
        RefreshToolbar()
    End Sub

    ''' <summary>
    ''' The menu checkmark follows ExecPropsPalette.Visible at each repaint. It is skipped at design
    ''' time.
    ''' </summary>
    Private Sub ViewExecProps_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles mnu_view_execprops.Paint
        If DesignMode Then Return
        CheckToolStripObject(sender, ExecPropsPalette.Visible)
    End Sub

    Private Sub ZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_view_zoomin.Click, tb_zoomin.Click
        ' The in and out factors are not reciprocals. Applied one after the other as scale
        ' factors, they give 1.2 × 0.8 = 0.96 rather than 1.
        ctlExplore.Zoom(1.2)
    End Sub

    Private Sub ZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_view_zoomout.Click, tb_zoomout.Click
        ctlExplore.Zoom(0.8)
    End Sub

    Private Sub ZoomAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_view_zoomall.Click, tb_zoomall.Click
        ctlExplore.ZoomAll()
    End Sub

    Private Sub ZoomTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_view_zoomtool.Click, tb_zoomtool.Click
        ctlExplore.ZoomTool()
    End Sub

    Private Sub Orbit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_orbit.Click
        ' The toolbar check states are not touched here. ExploreViewModeChanged sets them when
        ' ctlExplore reports a mode change.
        ctlExplore.ViewMode = STEPNCLib.GeomView.MouseModeValue.MouseOrbit
    End Sub

    Private Sub Pan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_pan.Click
        ctlExplore.ViewMode = STEPNCLib.GeomView.MouseModeValue.MousePan
    End Sub

    Private Sub PickShape_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_pickbody.Click
        ' Each pick mode combines the measure flag with one selection flag by bitwise Or.
        ' ExploreViewModeChanged tests for exactly the same combined values, so a change to one
        ' place must be made in the other as well.
        ctlExplore.ViewMode = STEPNCLib.GeomView.MouseModeValue.MouseMeasure Or STEPNCLib.GeomView.MouseModeValue.MouseSelectBody
    End Sub

    Private Sub PickFace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_pickface.Click
        ctlExplore.ViewMode = STEPNCLib.GeomView.MouseModeValue.MouseMeasure Or STEPNCLib.GeomView.MouseModeValue.MouseSelectFace
    End Sub

    Private Sub PickEdge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_pickedge.Click
        ctlExplore.ViewMode = STEPNCLib.GeomView.MouseModeValue.MouseMeasure Or STEPNCLib.GeomView.MouseModeValue.MouseSelectEdge
    End Sub

    Private Sub MoveTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_movetool.Click
        ctlExplore.ViewMode = STEPNCLib.GeomView.MouseModeValue.MouseToolMove
    End Sub

    'toggled tool-bar controls may not be re-painted if refreshed
    'if cursor has been over them already, so fake re-paint 
    Private Sub SetCheckedBackground(ByVal tb As ToolStripButton)
        ' A checked button gets the Selected resource image centered behind it, and an unchecked
        ' one has the image removed. The removal matters because all six mode buttons pass through
        ' here on every mode change, and the previously active button must lose its highlight.
        If tb.Checked Then
            tb.BackgroundImage = My.Resources.Selected
            tb.BackgroundImageLayout = ImageLayout.Center
        Else
            tb.BackgroundImage = Nothing
        End If
    End Sub

    Private Sub ExploreViewModeChanged(ByVal sender As Object) Handles ctlExplore.ViewModeChanged
        ' The mode is read once and each button's Checked is set by exact equality against it. A
        ' mode value that matches none of the six listed values leaves every button unchecked.
        Dim vmode As GeomView.MouseModeValue = ctlExplore.ViewMode
        tb_orbit.Checked = (vmode = GeomView.MouseModeValue.MouseOrbit)
        tb_pan.Checked = (vmode = GeomView.MouseModeValue.MousePan)
        tb_pickbody.Checked = (vmode = (GeomView.MouseModeValue.MouseMeasure Or GeomView.MouseModeValue.MouseSelectBody))
        tb_pickface.Checked = (vmode = (GeomView.MouseModeValue.MouseMeasure Or GeomView.MouseModeValue.MouseSelectFace))
        tb_pickedge.Checked = (vmode = (GeomView.MouseModeValue.MouseMeasure Or GeomView.MouseModeValue.MouseSelectEdge))
        tb_movetool.Checked = (vmode = GeomView.MouseModeValue.MouseToolMove)
        ' Backgrounds are applied only after all Checked values are set, so each image matches the
        ' button's final state.
        SetCheckedBackground(tb_orbit)
        SetCheckedBackground(tb_pan)
        SetCheckedBackground(tb_pickbody)
        SetCheckedBackground(tb_pickface)
        SetCheckedBackground(tb_pickedge)
        SetCheckedBackground(tb_movetool)
        ' An immediate repaint of the strip makes the new backgrounds visible at once, including
        ' on a button the cursor is already over.
        NavStrip.Refresh()
    End Sub

    Private Sub TestingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestingToolStripMenuItem.Click
        ' This palette uses the same show-or-close toggle as the View palettes, but RefreshToolbar
        ' is not called afterwards.
        If LorvelioPalette.Visible = False Then
            LorvelioPalette.ShowPalette(ctlExplore)
        Else
            LorvelioPalette.ClosePalette()
        End If
    End Sub

    Private Sub CNCPluginToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CNCTrackingPluginToolStripMenuItem.Click
        ' This is the same toggle as above for the CNC plugin palette, again without a toolbar
        ' refresh.
        If CNCPluginPalette.Visible = False Then
            CNCPluginPalette.ShowPalette(ctlExplore)
        Else
            CNCPluginPalette.ClosePalette()
        End If
    End Sub

    Private Sub DfltUnit_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_dflt_unit.DropDownOpening
        ' The checks are rebuilt from the active units each time the submenu opens, rather than
        ' tracked on click. A unit type other than inch or millimetre leaves both items unchecked.
        Dim utp As UnitType = ctlExplore.Data.GetActiveUnits()
        mnu_dflt_unit_inch.Checked = (utp = UnitType.UnitInch)
        mnu_dflt_unit_mm.Checked = (utp = UnitType.UnitMM)
    End Sub

    Private Sub DfltUnitInch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_dflt_unit_inch.Click
        ' Only the default units are set here. The checkmark catches up the next time the submenu
        ' opens and reads GetActiveUnits.
        ctlExplore.Data.SetDefaultUnits(UnitType.UnitInch)
    End Sub

    Private Sub DfltUnitMM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_dflt_unit_mm.Click
        ctlExplore.Data.SetDefaultUnits(UnitType.UnitMM)
    End Sub

    Private Sub SetupSheetShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_setup_sheet_show.Click
        ' Without loaded data there is nothing to describe, so the command does nothing.
        If ctlExplore.HasData = False Then
            Return
        End If
        ' Path.GetTempFileName creates a uniquely named empty file and returns its path, and
        ' WriteSetup then writes the sheet into that path.
        Dim setupfile As String = Path.GetTempFileName()
        Cursor = Cursors.WaitCursor
        ' Refresh repaints the form with the wait cursor before WriteSetup runs on the UI thread.
        Refresh()
        SetupSheet.WriteSetup(ctlExplore.Data.oFind, setupfile)
        Cursor = Cursors.Default
        ' The viewer is modeless and owned by this form, so it stays in front of the main window
        ' while both remain usable.
        Dim tf As New DlgTextView
        tf.Owner = Me
        tf.DisplayFile(setupfile)
        tf.Show()
    End Sub

    Private Sub SetupSheetSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_setup_sheet_save.Click
        ' This uses the same SetupSheet writer as the show command, but writes to a .txt path the
        ' user chooses. ConfigSave is given the shared dlgSave, the txt extension and the title
        ' before the dialog is shown.
        If ctlExplore.HasData = False Then
            Return
        End If
        ConfigSave(Me.dlgSave, "txt", "Save Setup Sheet")
        If dlgSave.ShowDialog = DialogResult.OK Then
            Cursor = Cursors.WaitCursor
            Refresh()
            SetupSheet.WriteSetup(ctlExplore.Data.oFind, dlgSave.FileName)
            Cursor = Cursors.Default
        End If
    End Sub

    Private Sub WorkpieceProps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_setup_wpprops.Click
        If ctlExplore.HasData = False Then
            Return
        End If
        ' A modal dialog is not disposed when it closes, so Dispose is called explicitly after
        ' ShowDialog returns.
        Dim sf As New DlgPropsExecWorkpiece
        sf.Initialize(ctlExplore.Data, 0)
        sf.ShowDialog(Me.FindForm)
        sf.Dispose()
    End Sub

    Private Sub StartPoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_setup_startpoint.Click
        If ctlExplore.HasData = False Then
            Return
        End If
        ' Initialize receives the whole Data object before the modal dialog opens, and the form is
        ' disposed once the dialog closes.
        Dim sp As New DlgStartPoint
        sp.Initialize(ctlExplore.Data)
        sp.ShowDialog(Me.FindForm)
        sp.Dispose()
    End Sub

    Private Sub PlaceWP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_setup_placement_workpiece.Click
        Dim placeform As New DlgPlacement

        ' The main workplan's to-be workpiece goes to the placement dialog. Only on OK is a
        ' complete reload announced, so views pick up the new placement; a cancel leaves the data
        ' untouched.
        placeform.InitializeWorkpiece(ctlExplore.Data, ctlExplore.Data.oFind.GetWorkpieceToBeOfMain())
        If placeform.ShowDialog(Me.FindForm) = Windows.Forms.DialogResult.OK Then
            ctlExplore.Data.NotifyCompleteReload(Me, True, True)
        End If
        placeform.Dispose()
    End Sub

    Private Sub PlaceRP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_setup_placement_rawpiece.Click
        Dim placeform As New DlgPlacement

        ' This follows the same flow as the workpiece placement, but with the as-is piece of the
        ' main workplan.
        placeform.InitializeWorkpiece(ctlExplore.Data, ctlExplore.Data.oFind.GetWorkpieceAsIsOfMain())
        If placeform.ShowDialog(Me.FindForm) = Windows.Forms.DialogResult.OK Then
            ctlExplore.Data.NotifyCompleteReload(Me, True, True)
        End If
        placeform.Dispose()
    End Sub

    Private Sub PlaceFix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_setup_placement_fixture.Click
        Dim placeform As New DlgPlacement

        ' This follows the same flow again, with the fixture of the main workplan.
        placeform.InitializeWorkpiece(ctlExplore.Data, ctlExplore.Data.oFind.GetWorkpieceFixtureOfMain())
        If placeform.ShowDialog(Me.FindForm) = Windows.Forms.DialogResult.OK Then
            ctlExplore.Data.NotifyCompleteReload(Me, True, True)
        End If
        placeform.Dispose()
    End Sub

    Private Sub PlaceByFaces__Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_setup_placement_alignface.Click
        If ctlExplore.HasData = False Then
            Return
        End If
        Dim frm As New DlgAlignByFace
        ' The dialog is shown modeless only when Initialize returns True. It is not disposed here
        ' because it stays open after Show returns.
        If frm.Initialize(ctlExplore) Then
            frm.Show(Me)
        End If
    End Sub

    Private Sub PlaceByDatums__Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_setup_placement_aligndatum.Click
        If ctlExplore.HasData = False Then
            Return
        End If
        Dim frm As New DlgAlignByDatum
        ' This is the datum-based counterpart of the face alignment dialog and follows the same
        ' Initialize-then-Show rule.
        If frm.Initialize(ctlExplore) Then
            frm.Show(Me)
        End If
    End Sub

    Private Sub mnu_setup_params_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_setup_params.Click
        If ctlExplore.HasData = False Then
            Return
        End If
        Dim cp As New DlgMachineParams
        ' The modal parameter dialog gets Data. It is disposed after closing whatever result it
        ' returns.
        cp.Initialize(ctlExplore.Data, 0)
        If cp.ShowDialog(Me.FindForm) = Windows.Forms.DialogResult.OK Then
        End If
        cp.Dispose()
    End Sub

    Private Sub mnu_setup_toolcust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_setup_toolcust.Click
        If ctlExplore.HasData = False Then
            Return
        End If
        Dim tc As New DlgCustomTools
        ' The custom tools dialog runs modally on Data and is disposed once it closes.
        tc.Initialize(ctlExplore.Data)
        If tc.ShowDialog(Me.FindForm) = Windows.Forms.DialogResult.OK Then
        End If
        tc.Dispose()
    End Sub

    Private Sub ShowToolAdvice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_setup_tooladvice.Click
        ' ToolMonitoringIsOn is an integer flag, where 0 means off and any other value means on,
        ' so each click flips the state. With no Data loaded, the click does nothing.
        If ctlExplore.Data Is Nothing = False Then
            If ctlExplore.Data.oTol.ToolMonitoringIsOn = 0 Then
                ctlExplore.Data.oTol.ToolMonitoringOn()
            Else
                ctlExplore.Data.oTol.ToolMonitoringOff()
            End If
        End If
    End Sub

    Private Sub ShowToolAdvice_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles mnu_setup_tooladvice.Paint
        ' The checkmark starts False and reads the same flag only when Data exists, so the item
        ' shows unchecked whenever no data is loaded.
        Dim checked As Boolean = False
        If ctlExplore.Data Is Nothing = False Then
            checked = (ctlExplore.Data.oTol.ToolMonitoringIsOn <> 0)
        End If
        mnu_setup_tooladvice.Checked = checked
    End Sub

    Private Sub SimStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_sim_start.Click
        ' The current running state is inverted, so one menu item both starts and stops the move
        ' simulation.
        ctlExplore.DoMoveSim(Not ctlExplore.MoveSimRunning())
    End Sub

    Private Sub SimFwd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_sim_forward.Click
        ctlExplore.MoveSimFwd()
    End Sub

    Private Sub SimRev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_sim_backward.Click
        ctlExplore.MoveSimBkwd()
    End Sub

    Private Sub mnu_sim_toggle_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles mnu_sim_show_volume.Paint
        ' The sender is this menu item, and on each repaint its Checked follows
        ' DisplayInProcessShell on the view control.
        CType(sender, System.Windows.Forms.ToolStripMenuItem).Checked = ctlExplore.ViewCtl.DisplayInProcessShell
    End Sub

    Private Sub mnu_sim_toggle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_sim_show_volume.Click
        ' The simulation is stopped before the in-process display is flipped, and a wait cursor
        ' covers both steps.
        ctlExplore.DoWaitCursor()
        ctlExplore.DoMoveSim(False)
        ctlExplore.ViewCtl.DisplayInProcessShell = Not ctlExplore.ViewCtl.DisplayInProcessShell
        ctlExplore.DoDefaultCursor()
    End Sub

    Private Sub mnu_sim_transparent_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles mnu_sim_transparent.Paint
        ' The checkmark mirrors TransparentInProcessShell on every repaint.
        CType(sender, System.Windows.Forms.ToolStripMenuItem).Checked = ctlExplore.ViewCtl.TransparentInProcessShell
    End Sub

    Private Sub mnu_sim_transparent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_sim_transparent.Click
        ctlExplore.ViewCtl.TransparentInProcessShell = Not ctlExplore.ViewCtl.TransparentInProcessShell
    End Sub

    Private Sub ResetProcessVolumeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_sim_reset_volume.Click
        ' Display is switched on before InProcessInit, so the reset volume is shown even if it had
        ' been hidden.
        ctlExplore.ViewCtl.DisplayInProcessShell = True
        ctlExplore.ViewCtl.InProcessInit()
    End Sub

    Private Sub WriteIntersectionLogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WriteIntersectionLogToolStripMenuItem.Click
        ctlExplore.ViewCtl.InProcessDump()
    End Sub

    Private Sub mnu_sim_isectpos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_sim_isectpos.Click
        ' unit is passed as the tolerance to MoveToolFwdWithTolerance, which runs after
        ' InProcessNibble on the view control.
        Dim unit As Double = 0.1
        ctlExplore.DoWaitCursor()
        ctlExplore.ViewCtl.InProcessNibble()
        ctlExplore.ViewCtl.MoveToolFwdWithTolerance(unit)
        ctlExplore.DoDefaultCursor()
    End Sub

    Private Sub IntersectCurrentPathToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_sim_isectpath.Click
        ' The sweep runs with the wait cursor shown and the default cursor restored afterwards.
        ctlExplore.DoWaitCursor()
        ctlExplore.ViewCtl.InProcessSweep()
        ctlExplore.DoDefaultCursor()
    End Sub

    Private Sub SaveProcessVolumeAsAP242ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_sim_save_242.Click
        Dim ofbpath As String
        ' The suggested name is the loaded file's base name plus "-ip.stp", and the dialog opens
        ' in that file's folder. For example, parts\block.stpnc suggests block-ip.stp in parts.
        ofbpath = Path.GetFileNameWithoutExtension(ctlExplore.Data.strFileName) & "-ip.stp"
        ConfigSave(Me.dlgSave, "step", "Save As")
        dlgSave.FileName = Path.GetFileName(ofbpath)
        dlgSave.InitialDirectory = Path.GetDirectoryName(ctlExplore.Data.strFileName)
        If dlgSave.ShowDialog = DialogResult.OK Then
            Refresh()
            ' Refresh repaints the area under the closed dialog before the save blocks the UI.
            ctlExplore.ViewCtl.InProcessSave(dlgSave.FileName)
        End If
    End Sub

    Private Sub SaveProcessVolumeAsSTLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_sim_save_stl.Click
        Dim ofbpath As String
        ' The naming rule is the same as the STEP save, with an "-ip.stl" suffix, so
        ' parts\block.stpnc suggests block-ip.stl.
        ofbpath = Path.GetFileNameWithoutExtension(ctlExplore.Data.strFileName) & "-ip.stl"
        ConfigSave(Me.dlgSave, "stl", "Save As")
        dlgSave.FileName = Path.GetFileName(ofbpath)
        dlgSave.InitialDirectory = Path.GetDirectoryName(ctlExplore.Data.strFileName)
        If dlgSave.ShowDialog = DialogResult.OK Then
            Refresh()
            ctlExplore.ViewCtl.InProcessSaveSTL(dlgSave.FileName, False)
        End If
    End Sub

    Private Sub WriteStateFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WriteStateFileToolStripMenuItem.Click
        Dim ofbpath As String
        ' The "_state" suffix carries no extension, and ConfigSave receives an empty extension
        ' string to match.
        ofbpath = Path.GetFileNameWithoutExtension(ctlExplore.Data.strFileName) & "_state"
        ConfigSave(Me.dlgSave, "", "Save As")
        dlgSave.FileName = Path.GetFileName(ofbpath)
        dlgSave.InitialDirectory = Path.GetDirectoryName(ctlExplore.Data.strFileName)
        If dlgSave.ShowDialog = DialogResult.OK Then
            Refresh()
            ctlExplore.ViewCtl.SaveJSONState(dlgSave.FileName)    'JSON textual form
        End If
    End Sub

    Private Sub mnu_export_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_export.DropDownOpening
        ' Every entry of the Export submenu follows HasData, including the separators and the
        ' items BuildExportMenu adds.
        Dim hasdata As Boolean = ctlExplore.HasData
        For Each m As ToolStripItem In mnu_export.DropDownItems
            m.Enabled = hasdata
        Next
    End Sub

    Private Sub ExportOther_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_export_other.DropDownOpening
        Dim hasdata As Boolean = ctlExplore.HasData
        ' The piece exports depend on whether that piece exists, not only on loaded data. The
        ' remaining three items follow HasData.
        mnu_export_workpiece.Enabled = ctlExplore.HasWorkpiece()
        mnu_export_rawpiece.Enabled = ctlExplore.HasRawpiece()
        mnu_export_fixture.Enabled = ctlExplore.HasFixture()
        mnu_export_iso13399.Enabled = hasdata
        mnu_export_using_script.Enabled = hasdata
        mnu_export_ap238cc1.Enabled = hasdata
    End Sub

    ''' <summary>
    ''' Fills the Export code submenu at start: the quick export, one item a known style (Text the
    ''' display name, Tag the style key), the full options dialog for another style, and the settings.
    ''' </summary>
    Private Sub BuildExportMenu()
        ' Each call appends the full set of items to whatever the submenu already holds.
        mnu_export.DropDownItems.Add(New ToolStripMenuItem("Quick Export", Nothing, AddressOf ExportCNCQuick_Click))
        mnu_export.DropDownItems.Add(New ToolStripSeparator())
        For Each kvp In CNCExport.KnownStyles
            ' The style key travels in Tag, and ExportCNC_Click reads it back with Tag.ToString(),
            ' so every key must be non-null.
            mnu_export.DropDownItems.Add(New ToolStripMenuItem(kvp.Value, Nothing, AddressOf ExportCNC_Click) With {.Tag = kvp.Key})
        Next
        ' This is an inline lambda rather than a named handler, and it ignores the sender and
        ' event arguments.
        mnu_export.DropDownItems.Add(New ToolStripMenuItem("Other Style ...", Nothing, Sub(s, a) ctlExplore.ExportCode(Nothing)))
        mnu_export.DropDownItems.Add(New ToolStripSeparator())
        ' Separators split the submenu into the quick export and styles, then the settings.
        mnu_export.DropDownItems.Add(New ToolStripMenuItem("Settings ...", Nothing, AddressOf ExportCNCSettings_Click))
    End Sub

    Private Sub ExportCNCSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim cform As New DlgExportPlugin()
        ' The export settings dialog runs modally on Data. The form is repainted after the dialog
        ' is disposed.
        cform.Initialize(ctlExplore.Data)
        cform.ShowDialog(Me.FindForm)
        cform.Dispose()
        Refresh()
    End Sub

    Private Sub ExportCNCQuick_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The warning is shown only while DlgWarnCode.ShowAtStartup returns True. The quick export
        ' then passes Nothing as the style, where ExportCNC_Click passes a key.
        If (DlgWarnCode.ShowAtStartup()) Then DlgWarnCode.ShowDialog(Me)
        Dim stp As String = CNCExport.ExportCodeAsStyle(ctlExplore.Data, Nothing)
        ' A status line appears only when a non-empty path comes back. For example, a returned
        ' path ending in part.nc shows "Wrote part.nc".
        If (String.IsNullOrEmpty(stp) = False) Then DoStatus("Wrote " + Path.GetFileName(stp))
    End Sub

    Private Sub ExportCNC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (DlgWarnCode.ShowAtStartup()) Then DlgWarnCode.ShowDialog(Me)
        ' sender is the menu item built by BuildExportMenu, and its Tag holds the style key for
        ' this export.
        Dim stp As String = CNCExport.ExportCodeAsStyle(ctlExplore.Data, CType(sender, ToolStripMenuItem).Tag.ToString())
        If (String.IsNullOrEmpty(stp) = False) Then DoStatus("Wrote " + Path.GetFileName(stp))
    End Sub

    Private Sub ExportWorkpiece_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_export_workpiece.Click
        ' The main workplan is handed to the explorer's to-be workpiece export. The menu item is
        ' enabled only when HasWorkpiece is True.
        ctlExplore.ExportToBeForExec(ctlExplore.Data.oFind.GetMainWorkplan())
    End Sub

    Private Sub ExportRawpiece_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_export_rawpiece.Click
        ' The as-is piece export is enabled only when HasRawpiece is True.
        ctlExplore.ExportAsIsForExec(ctlExplore.Data.oFind.GetMainWorkplan())
    End Sub

    Private Sub ExportFixture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_export_fixture.Click
        ' The fixture export is enabled only when HasFixture is True.
        ctlExplore.ExportFixtureForExec(ctlExplore.Data.oFind.GetMainWorkplan())
    End Sub

    Private Sub ExportToolStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_export_toolstatus.Click
        ' The shared dlgSave gets its title and filter set here directly, so settings left from
        ' other save commands are overwritten for these two properties.
        dlgSave.Title = "Export Tool Status As"
        dlgSave.Filter = "XML Files (*.xml)|*.xml|All Files (*.*)|*.*"
        If dlgSave.ShowDialog = DialogResult.OK Then
            Refresh()
            ctlExplore.Data.oTol.ExportToolStatus(dlgSave.FileName)
        End If
    End Sub

    Private Sub Export13399_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_export_iso13399.Click
        ' The chosen folder is stored under the same settings section and key as the import, so
        ' both commands start in the last folder either one picked. Only the export allows
        ' creating a new folder.
        Dim toolfolder As New FolderBrowserDialog
        toolfolder.Description = "Select Tool Database Directory"
        toolfolder.ShowNewFolderButton = True
        toolfolder.SelectedPath = UserSettings.QueryString("ISO 13399 Tool Data", "Database Path", "")
        If toolfolder.ShowDialog = DialogResult.OK Then
            Refresh()
            UserSettings.SaveString("ISO 13399 Tool Data", "Database Path", toolfolder.SelectedPath)
            ' The data is written to the folder before strISO13399Dir records it on Data.
            ctlExplore.Data.oProcess.SaveISO13399Data(toolfolder.SelectedPath)
            ctlExplore.Data.strISO13399Dir = toolfolder.SelectedPath
        End If
    End Sub

    Private Sub ExportScript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_export_using_script.Click
        ' There are two prompts in order: the script file, then the folder for the exported
        ' components. Cancelling either one ends the command without exporting.
        dlgSave.Title = "Export Creation Script As"
        dlgSave.Filter = "Script Files (*.xml)|*.xml|All Files (*.*)|*.*"
        If dlgSave.ShowDialog = DialogResult.OK Then
            Dim exportfolder As New FolderBrowserDialog
            exportfolder.Description = "Export Components to Directory"
            exportfolder.ShowNewFolderButton = True
            exportfolder.SelectedPath = UserSettings.QueryString("Creation Script", "Export Directory", "")
            If exportfolder.ShowDialog = DialogResult.OK Then
                Refresh()
                UserSettings.SaveString("Creation Script", "Export Directory", exportfolder.SelectedPath)
                ' The script path, the loaded file's name and the chosen folder all go to
                ' ExportConfiguration together.
                ctlExplore.Data.oTol.ExportConfiguration(dlgSave.FileName, ctlExplore.Data.strFileName, exportfolder.SelectedPath)
            End If
        End If
    End Sub

    Private Sub mnu_export_ap238cc1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_export_ap238cc1.Click
        ' Only toolpath data is exported. ConfigSave sets up dlgSave with the stepnc extension
        ' first.
        ConfigSave(Me.dlgSave, "stepnc", "Export STEP-NC CC1 (toolpaths only)")
        If dlgSave.ShowDialog = DialogResult.OK Then
            Refresh()
            ctlExplore.Data.oApt.ExportAP238CC1(dlgSave.FileName)
        End If
    End Sub

    Private Sub mnu_import_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_import.DropDownOpening
        ' Each import item is named one by one, so an item added to the submenu stays enabled
        ' unless it is also listed here.
        Dim hasdata As Boolean = ctlExplore.HasData
        mnu_import_workpiece.Enabled = hasdata
        mnu_import_rawpiece.Enabled = hasdata
        mnu_import_fixture.Enabled = hasdata
        mnu_import_iso13399.Enabled = hasdata
        mnu_import_using_script.Enabled = hasdata
        mnu_import_catia.Enabled = hasdata
        mnu_import_catia_plate.Enabled = hasdata
        mnu_import_proe.Enabled = hasdata
        mnu_import_ugs.Enabled = hasdata
        mnu_import_max5.Enabled = hasdata
        mnu_import_fanuc.Enabled = hasdata
        mnu_import_haas.Enabled = hasdata
        mnu_import_siemens.Enabled = hasdata
    End Sub

    Private Sub ImportWorkpiece_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_import_workpiece.Click
        ' The main workplan is passed to the explorer's to-be workpiece import.
        ctlExplore.ImportToBeForExec(ctlExplore.Data.oFind.GetMainWorkplan())
    End Sub

    Private Sub ImportRawpiece_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_import_rawpiece.Click
        ' The main workplan is passed to the as-is piece import.
        ctlExplore.ImportAsIsForExec(ctlExplore.Data.oFind.GetMainWorkplan())
    End Sub

    Private Sub ImportFixture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_import_fixture.Click
        ' The main workplan is passed to the fixture import.
        ctlExplore.ImportFixtureForExec(ctlExplore.Data.oFind.GetMainWorkplan())
    End Sub

    Private Sub ImportCatia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_import_catia.Click
        dlgOpen.Title = "Open CATIA APT-CL File"
        dlgOpen.Filter = "Catia APT-CL Files (*.clfile)|*.clfile|All Files (*.*)|*.*"
        ' A cancel returns with no change. On OK, Refresh repaints the area the dialog covered
        ' before the read blocks the UI thread.
        If dlgOpen.ShowDialog = DialogResult.OK Then
            Refresh()
            ' NotifyGeometryChanging must come before the read and NotifyCompleteReload after it.
            ' The same order is kept by every APT-CL, NC and script import in this file.
            ctlExplore.Data.NotifyGeometryChanging(Me)
            ctlExplore.Data.oApt.ReadCatiaAPTclfile(dlgOpen.FileName)
            ctlExplore.Data.NotifyCompleteReload(Me, False, True)
        End If
    End Sub

    Private Sub ImportCatiaPlate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_import_catia_plate.Click
        dlgOpen.Title = "Open CATIA APT Plate File"
        ' The plate reader accepts .txt files through its filter. Otherwise it follows the same
        ' notify, read, reload sequence.
        dlgOpen.Filter = "Catia APT-CL Plate Files (*.txt)|*.txt|All Files (*.*)|*.*"
        If dlgOpen.ShowDialog = DialogResult.OK Then
            Refresh()
            ctlExplore.Data.NotifyGeometryChanging(Me)
            ctlExplore.Data.oApt.ReadCatiaAptPlateClfile(dlgOpen.FileName)
            ctlExplore.Data.NotifyCompleteReload(Me, False, True)
        End If
    End Sub

    Private Sub ImportProe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_import_proe.Click
        dlgOpen.Title = "Open ProEngineer APT-CL File"
        ' The reader changes, but the notify, read, reload order is the same as the CATIA import.
        dlgOpen.Filter = "ProEngineer APT-CL Files (*.ncl)|*.ncl|All Files (*.*)|*.*"
        If dlgOpen.ShowDialog = DialogResult.OK Then
            Refresh()
            ctlExplore.Data.NotifyGeometryChanging(Me)
            ctlExplore.Data.oApt.ReadProeAPTclfile(dlgOpen.FileName)
            ctlExplore.Data.NotifyCompleteReload(Me, False, True)
        End If
    End Sub

    Private Sub ImportUGS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_import_ugs.Click
        dlgOpen.Title = "Open UGS APT-CL File"
        ' This is the UGS reader inside the same notification bracket.
        dlgOpen.Filter = "UGS Files (*.cls)|*.cls|All Files (*.*)|*.*"
        If dlgOpen.ShowDialog = DialogResult.OK Then
            Refresh()
            ctlExplore.Data.NotifyGeometryChanging(Me)
            ctlExplore.Data.oApt.ReadUgsAPTclfile(dlgOpen.FileName)
            ctlExplore.Data.NotifyCompleteReload(Me, False, True)
        End If
    End Sub

    Private Sub ImportFanuc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_import_fanuc.Click
        dlgOpen.Title = "Open Fanuc NC File"
        ' The pattern part of the filter lists two extensions separated by a semicolon, so both
        ' .fanuc and .nc files appear together.
        dlgOpen.Filter = "Fanuc Files (*.fanuc;*.nc)|*.fanuc;*.nc|All Files (*.*)|*.*"
        If dlgOpen.ShowDialog = DialogResult.OK Then
            Refresh()
            ctlExplore.Data.NotifyGeometryChanging(Me)
            ctlExplore.Data.oApt.ImportFanuc(dlgOpen.FileName)
            ctlExplore.Data.NotifyCompleteReload(Me, False, True)
        End If
    End Sub

    Private Sub ImportHaas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_import_haas.Click
        dlgOpen.Title = "Open Haas NC File"
        ' .nc files are also accepted by the Fanuc and Siemens filters, so the reader is chosen by
        ' the menu item, not by the extension.
        dlgOpen.Filter = "Haas Files (*.nc)|*.nc|All Files (*.*)|*.*"
        If dlgOpen.ShowDialog = DialogResult.OK Then
            Refresh()
            ctlExplore.Data.NotifyGeometryChanging(Me)
            ctlExplore.Data.oApt.ImportHaas(dlgOpen.FileName)
            ctlExplore.Data.NotifyCompleteReload(Me, False, True)
        End If
    End Sub

    Private Sub ImportSiemens_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_import_siemens.Click
        dlgOpen.Title = "Open Siemens NC File"
        ' Both .mpf and .nc files are listed, and the rest follows the same notify, read, reload
        ' order.
        dlgOpen.Filter = "Siemens Files (*.mpf;*.nc)|*.mpf;*.nc|All Files (*.*)|*.*"
        If dlgOpen.ShowDialog = DialogResult.OK Then
            Refresh()
            ctlExplore.Data.NotifyGeometryChanging(Me)
            ctlExplore.Data.oApt.ImportSiemens(dlgOpen.FileName)
            ctlExplore.Data.NotifyCompleteReload(Me, False, True)
        End If
    End Sub

    Private Sub Import13399_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_import_iso13399.Click
        Dim toolfolder As New FolderBrowserDialog
        toolfolder.Description = "Select Tool Database Directory"
        ' The folder must already exist here, while the export browser allows creating one.
        toolfolder.ShowNewFolderButton = False
        toolfolder.SelectedPath = UserSettings.QueryString("ISO 13399 Tool Data", "Database Path", "")
        If toolfolder.ShowDialog = DialogResult.OK Then
            Refresh()
            DoStatus("Loading ISO 13399 data from " + toolfolder.SelectedPath)
            ' The path is stored in settings and on Data before the schema load. Tool values are
            ' then reset and the tool views reloaded so they pick up the new data.
            UserSettings.SaveString("ISO 13399 Tool Data", "Database Path", toolfolder.SelectedPath)
            ctlExplore.Data.strISO13399Dir = toolfolder.SelectedPath
            ctlExplore.Data.oProcess.LoadISO13399Schema(toolfolder.SelectedPath)
            ctlExplore.Data.oTol.ResetTool()
            ctlExplore.Data.NotifyToolsReload(Me, False)
            ' The status line shows during the load and is cleared once the reload notice has been
            ' sent.
            DoStatus("")
        End If
    End Sub

    Private Sub ImportScript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_import_using_script.Click
        dlgOpen.Title = "Select Creation Script"
        dlgOpen.Filter = "Script Files (*.xml)|*.xml|All Files (*.*)|*.*"
        If dlgOpen.ShowDialog = DialogResult.OK Then
            Refresh()
            ' The configuration import sits inside the same geometry-changing and complete-reload
            ' bracket as the file imports.
            ctlExplore.Data.NotifyGeometryChanging(Me)
            ctlExplore.Data.oTol.ImportUsingConfiguration(dlgOpen.FileName)
            ctlExplore.Data.NotifyCompleteReload(Me, False, True)
        End If
    End Sub

    Private Sub MakeTol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_tol_mktol.Click
        If ctlExplore.HasData = False Then
            Return
        End If
        Dim frm As New DlgMakeTol
        ' The dialog receives the whole explorer control rather than Data. It is modeless and is
        ' not disposed here.
        frm.Initialize(ctlExplore)
        frm.Show(Me)
    End Sub

    Private Sub MakeDatum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_tol_mkdatum.Click
        If ctlExplore.HasData = False Then
            Return
        End If
        Dim frm As New DlgMakeDatum
        ' The datum dialog uses the same modeless pattern as the tolerance dialog.
        frm.Initialize(ctlExplore)
        frm.Show(Me)
    End Sub

    Private Sub MakeTexture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_tol_mktex.Click
        If ctlExplore.HasData = False Then
            Return
        End If
        Dim frm As New DlgMakeSurfTex
        ' The surface texture dialog also opens modeless and is initialized from the explorer
        ' control.
        frm.Initialize(ctlExplore)
        frm.Show(Me)
    End Sub

    Private Sub ResetTolerance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_reset_tols.Click
        If ctlExplore.HasData = False Then
            Return
        End If
        DoStatus("Clearing tolerance current values")
        ' Current tolerance values are cleared, and then only a refresh-values notice is sent
        ' rather than a complete reload.
        ctlExplore.Data.oTol.ResetTolerance()
        ctlExplore.Data.NotifyToleranceRefreshValues(Me, False)
        DoStatus("")
    End Sub

    Private Sub ResetToolProp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_reset_toolprop.Click
        If ctlExplore.HasData = False Then
            Return
        End If
        DoStatus("Clearing tool property current values")
        ' Current tool property values are cleared, followed by a tools refresh-values notice. The
        ' status text is cleared afterwards.
        ctlExplore.Data.oTol.ResetTool()
        ctlExplore.Data.NotifyToolsRefreshValues(Me, False)
        DoStatus("")
    End Sub


End Class
