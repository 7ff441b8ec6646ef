' Event handlers for the main window's tool, probe, help, view, machine-tool, movie-capture,
' navigation and machine-tracking menus and toolbars, most of which forward to the explorer
' control ctlExplore (its Data and ViewCtl), to ScreenCap, or to a TrackMTRemote instance. Click
' handlers change state, and for the probe unit and some view choices they also save it through
' UserSettings. The matching Paint and DropDownOpening handlers read that state back, so check
' marks and enabled flags follow changes made from anywhere. The motion, kinematic-sequence and
' design drop-downs are rebuilt from the view or data when opened, and their click handlers
' recover the chosen entry from the item's Name or its position. Capture runs as a standby step
' that initializes ScreenCap and swaps the capture menu for go, stop and status items, until
' CaptureDone swaps them back.
Imports MTComm

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    '****************************************************************************************
    ' Dialog for mounting the machine
    '****************************************************************************************

    '********************************************************************************
    ' Tool change methods
    '********************************************************************************

    Private Sub ApplyToolAdvice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_tol_apply_advice.Click
        ' Nothing to advise on without loaded data, so the status line is never set in that case.
        If Not ctlExplore.HasData Then Exit Sub
        DoStatus("Applying tool advice")
        ctlExplore.Data.oTol.TakeToolAdvice() ' this only modifies the workplans
        ' Tool views are told to re-read their values after the advice is taken; without this they
        ' would keep showing the old assignments.
        ctlExplore.Data.NotifyToolsRefreshValues(Me, False)
        ' Clearing the status text marks the end of the operation started above.
        DoStatus("")
    End Sub

    '********************************************************************************
    ' Probe methods
    '********************************************************************************

    Private Sub MakeProbe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_probe_create.Click
        ' Same guard as tool advice: the dialog is initialized against the explorer and its data,
        ' so it is not opened when there is none.
        If Not ctlExplore.HasData Then Exit Sub

        ' A new dialog is created on every click and shown modeless and owned by this form, so
        ' several can be open at once.
        Dim probedlg As New DlgMakeProbe()
        probedlg.Initialize(ctlExplore)
        probedlg.Show(Me)
    End Sub

    Private Sub ProbeUnit_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles mnu_probe_unit.DropDownOpening
        Dim probeunit As Integer
        ' The probe unit is stored as a DWORD under "CNC Export"/"Probe Units": 0 as-is, 1
        ' millimeter, 2 inch, and 0 when nothing has been saved yet. The marks are set here on
        ' opening because the three click handlers below only save the value.
        probeunit = UserSettings.QueryDword("CNC Export", "Probe Units", 0)
        mnu_probe_unit_asis.Checked = (probeunit = 0)
        mnu_probe_unit_mm.Checked = (probeunit = 1)
        mnu_probe_unit_inch.Checked = (probeunit = 2)
    End Sub

    Private Sub ProbeUnitAsIs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnu_probe_unit_asis.Click
        ' Only the setting is written; the check mark catches up the next time the drop-down
        ' opens.
        UserSettings.SaveDword("CNC Export", "Probe Units", 0)
    End Sub

    Private Sub ProbeUnitMM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnu_probe_unit_mm.Click
        UserSettings.SaveDword("CNC Export", "Probe Units", 1)
    End Sub

    Private Sub ProbeUnitInch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnu_probe_unit_inch.Click
        UserSettings.SaveDword("CNC Export", "Probe Units", 2)
    End Sub

    ''' <summary>
    ''' Turns the saved probe unit into the string passed to the probe import and export calls. For
    ''' example, a stored 2 gives "inch", and any value other than 1 or 2 (say 5) falls through to
    ''' "asis".
    ''' </summary>
    Private Function ProbeUnitString() As String
        Dim probeunit As Integer
        probeunit = UserSettings.QueryDword("CNC Export", "Probe Units", 0)
        If probeunit = 1 Then
            Return "millimeter"
        ElseIf probeunit = 2 Then
            Return "inch"
        Else
            Return "asis"
        End If
    End Function

    Private Sub ProbeExportInitial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnu_probe_export_initial.Click

        dlgSave.Title = "Export Probing Initial Data As"
        dlgSave.Filter = _
            "Points File (*.csv)|*.csv|Text File (*.txt)|*.txt|All Files (*.*)|*.*||"
        ' Refresh forces the form to repaint where the closed dialog was before the export runs,
        ' so the window does not look stale during it.
        If dlgSave.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Refresh()
            ' The unit is read from settings at the moment of export, so changing it in the menu
            ' affects the next export without reloading.
            ctlExplore.Data.oTol.ExportProbeInitialData(dlgSave.FileName, ProbeUnitString())
        End If
    End Sub

    Private Sub ProbeImportResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnu_probe_import_result.Click

        dlgOpen.Title = "Import Probing Results Data From"
        dlgOpen.Filter = "Points File (*.csv)|*.csv|Text File (*.txt)|*.txt|All Files (*.*)|*.*||"
        If dlgOpen.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Refresh()
            ctlExplore.Data.oTol.ImportProbeResultData(dlgOpen.FileName, ProbeUnitString())
            ' Unlike the two exports, an import alters the data, so Changed is called after it to
            ' mark the data as modified.
            ctlExplore.Data.Changed()
        End If
    End Sub

    Private Sub ProbeExportResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnu_probe_export_result.Click

        dlgSave.Title = "Export Probing Results Data As"
        dlgSave.Filter = "Results File (*.dat)|*.dat|Text File (*.txt)|*.txt|All Files (*.*)|*.*||"
        If dlgSave.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Refresh()
            ctlExplore.Data.oTol.ExportProbeResultData(dlgSave.FileName, ProbeUnitString())
        End If
    End Sub

    '********************************************************************************
    ' Help menu methods
    '********************************************************************************

    Private Sub About_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles mnu_help_about.Click, tb_help.Click
        ' Shared by the help menu item and the toolbar help button; shown modally with this form
        ' as owner.
        DlgAbout.ShowDialog(Me)
    End Sub

    Private Sub mnu_help_free_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnu_help_free.Click
        DlgFreeNotice.ShowDialog(Me)
    End Sub

    Private Sub ChangeHistShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnu_help_history.Click
        ' These four handlers each pass a fixed web address to Help.ShowHelp; nothing here checks
        ' whether the page opens.
        Help.ShowHelp(Me, "http://www.vendor.example/products/ncmachine/latest_news.html")
    End Sub

    Private Sub STIProducts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnu_help_latest.Click
        Help.ShowHelp(Me, "http://www.vendor.example/products/ncmachine/")
    End Sub

    Private Sub mnu_help_manuals_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnu_help_manuals.Click
        Help.ShowHelp(Me, "http://www.vendor.example/support/nc_docs/")
    End Sub

    Private Sub STIHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnu_help_sti.Click
        Help.ShowHelp(Me, "http://www.vendor.example/")
    End Sub

    '********************************************************************************
    ' View menu methods
    '********************************************************************************

    Private Sub StandardView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tb_view_front.Click, tb_view_left.Click, tb_view_right.Click, tb_view_back.Click, _
                tb_view_top.Click, tb_view_bottom.Click, tb_view_iso.Click
        ' The view name comes from the item's Tag, so each of the seven items must carry a Tag
        ' string that StandardView accepts. The cast assumes the sender is a ToolStripMenuItem.
        Dim mnu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        ctlExplore.StandardView(CStr(mnu.Tag))
    End Sub

    Private Sub OrthoView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tb_view_ortho.Click
        ' Projection changes are also saved under "Settings"/"Perspective", so the choice is kept
        ' in the user settings.
        ctlExplore.ViewCtl.Perspective = False
        UserSettings.SaveBoolean("Settings", "Perspective", False)
    End Sub

    Private Sub PerspectiveView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tb_view_perspect.Click
        ctlExplore.ViewCtl.Perspective = True
        UserSettings.SaveBoolean("Settings", "Perspective", True)
    End Sub

    Private Sub OrthoView_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) _
        Handles tb_view_ortho.Paint
        ' Paint recomputes the check from the view itself rather than from the last click, so the
        ' ortho and perspective items stay mutually exclusive even when the mode changes
        ' elsewhere. The same handler works whether the item is a toolbar button or a menu item;
        ' other types are left alone.
        Dim checkit As Boolean = Not ctlExplore.ViewCtl.Perspective
        If TypeOf sender Is ToolStripButton Then
            CType(sender, ToolStripButton).Checked = checkit
        ElseIf TypeOf sender Is ToolStripMenuItem Then
            CType(sender, ToolStripMenuItem).Checked = checkit
        End If
    End Sub

    Private Sub PerspectiveView_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) _
        Handles tb_view_perspect.Paint
        Dim checkit As Boolean = ctlExplore.ViewCtl.Perspective
        If TypeOf sender Is ToolStripButton Then
            CType(sender, ToolStripButton).Checked = checkit
        ElseIf TypeOf sender Is ToolStripMenuItem Then
            CType(sender, ToolStripMenuItem).Checked = checkit
        End If
    End Sub

    Private Sub WireView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tb_view_wire.Click
        ' Wireframe is saved under "Settings"/"Wireframe". The view is refreshed explicitly so the
        ' drawing style changes at once.
        ctlExplore.ViewCtl.Wireframe = True
        ctlExplore.ViewCtl.Refresh()
        UserSettings.SaveBoolean("Settings", "Wireframe", True)
    End Sub

    Private Sub ShadeView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tb_view_shade.Click
        ctlExplore.ViewCtl.Wireframe = False
        ctlExplore.ViewCtl.Refresh()
        UserSettings.SaveBoolean("Settings", "Wireframe", False)
    End Sub

    Private Sub WireView_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) _
        Handles tb_view_wire.Paint
        Dim checkit As Boolean = ctlExplore.ViewCtl.Wireframe
        If TypeOf sender Is ToolStripButton Then
            CType(sender, ToolStripButton).Checked = checkit
        ElseIf TypeOf sender Is ToolStripMenuItem Then
            CType(sender, ToolStripMenuItem).Checked = checkit
        End If
    End Sub

    Private Sub ShadeView_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles tb_view_shade.Paint
        Dim checkit As Boolean = Not ctlExplore.ViewCtl.Wireframe
        If TypeOf sender Is ToolStripButton Then
            CType(sender, ToolStripButton).Checked = checkit
        ElseIf TypeOf sender Is ToolStripMenuItem Then
            CType(sender, ToolStripMenuItem).Checked = checkit
        End If
    End Sub

    Private Sub DrawBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_view_drawback.Click
        ' Back-face display toggles and redraws, but unlike wireframe and perspective it is not
        ' saved in the settings.
        ctlExplore.ViewCtl.DisplayBack = Not ctlExplore.ViewCtl.DisplayBack
        ctlExplore.ViewCtl.Refresh()
    End Sub

    Private Sub DrawBack_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles tb_view_drawback.Paint
        Dim checkit As Boolean = ctlExplore.ViewCtl.DisplayBack
        If TypeOf sender Is ToolStripButton Then
            CType(sender, ToolStripButton).Checked = checkit
        ElseIf TypeOf sender Is ToolStripMenuItem Then
            CType(sender, ToolStripMenuItem).Checked = checkit
        End If
    End Sub

    '********************************************************************************
    ' Machine tool menu methods
    '********************************************************************************

    Private Sub MotionDropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_motionmenu.DropDownOpening
        ' In the designer the explorer's view is not live, so the menu is left as designed.
        If DesignMode Then
            Exit Sub
        End If

        Dim sname As String
        Dim mnu As ToolStripMenuItem

        ' Add a list of the machine modes to select
        Dim mtend = tb_motionmenu.DropDownItems.IndexOfKey("MachineToolStart")
        Dim newend = tb_motionmenu.DropDownItems.Count
        Dim itcount = 0
        For n As Integer = mtend To newend - 1
            If Not TypeOf (tb_motionmenu.DropDownItems(n)) Is ToolStripSeparator Then
                itcount += 1
            End If
        Next

        ' The list is rebuilt only when the count differs from the number of modes the view
        ' reports. Modes whose classification is not 0 to 3 are never added, so with such modes
        ' the counts keep differing and the list is rebuilt on each opening.
        If itcount <> ctlExplore.ViewCtl.GetMachineModeCount() Then


            ' Remove all of the items we added by hand in the designer
            While newend - 1 > mtend
                newend -= 1
                tb_motionmenu.DropDownItems.RemoveAt(newend)
            End While

            ' Now add enough items to return the full list
            Dim joints As New List(Of ToolStripMenuItem)
            Dim fixtures As New List(Of ToolStripMenuItem)
            Dim tools As New List(Of ToolStripMenuItem)
            Dim kinematics As New List(Of ToolStripMenuItem)
            For m As Int64 = 0 To ctlExplore.ViewCtl.GetMachineModeCount() - 1
                Dim procstate As String = ctlExplore.ViewCtl.GetMachineModeItem(m)
                Dim description As String = ctlExplore.ViewCtl.GetMachineModeDescription(m)
                ' The display text is the mode description, and the item's Name is set to the
                ' mode's internal name. MotionItem_Click and the check-mark loop below both match
                ' on that Name.
                Dim tsrc As New ToolStripMenuItem(description, My.Resources.Motion, _
                                        AddressOf MotionItem_Click, procstate)
                Dim classification As Int64 = ctlExplore.ViewCtl.GetMachineClassification(procstate)
                ' Modes are bucketed by classification (0, 1, 2, 3 into joints, fixtures, tools,
                ' kinematics) so they can be appended in that fixed group order.
                Select Case classification
                    Case 0
                        joints.Add(tsrc)
                    Case 1
                        fixtures.Add(tsrc)
                    Case 2
                        tools.Add(tsrc)
                    Case 3
                        kinematics.Add(tsrc)
                    Case Else
                        ' Don't add unknown types
                End Select
            Next

            ' groupcount holds how many items have been added since the last separator, so a
            ' separator goes in only between a non-empty earlier group and a non-empty next one.
            ' Example: two joints, no fixtures, one tool gives joint, joint, separator, tool,
            ' because the count of 2 carries past the empty fixture group. No separator is ever
            ' added first or last.
            Dim groupcount As Integer = 0
            For Each mi As ToolStripMenuItem In joints
                tb_motionmenu.DropDownItems.Add(mi)
                groupcount += 1 ' at least one item in the joint group
            Next
            If (groupcount <> 0) And (fixtures.Count <> 0) Then
                tb_motionmenu.DropDownItems.Add(New ToolStripSeparator())
                groupcount = 0
            End If
            For Each mi As ToolStripMenuItem In fixtures
                tb_motionmenu.DropDownItems.Add(mi)
                groupcount += 1 ' at least one item in the fixture group
            Next
            If (groupcount <> 0) And (tools.Count <> 0) Then
                tb_motionmenu.DropDownItems.Add(New ToolStripSeparator())
                groupcount = 0
            End If
            For Each mi As ToolStripMenuItem In tools
                tb_motionmenu.DropDownItems.Add(mi)
                groupcount += 1 ' at least one item in the tool group
            Next
            If (groupcount <> 0) And (kinematics.Count <> 0) Then
                tb_motionmenu.DropDownItems.Add(New ToolStripSeparator())
                groupcount = 0
            End If
            For Each mi As ToolStripMenuItem In kinematics
                tb_motionmenu.DropDownItems.Add(mi)
            Next
        End If

        ' The active mode is checked by comparing each item's Name to the view's current mode
        ' name, and every other menu item in the drop-down, including the designer ones, is
        ' unchecked.
        sname = ctlExplore.ViewCtl.GetMachineMode()

        ' check which mode is active
        For Each it As ToolStripItem In tb_motionmenu.DropDownItems
            If TypeOf (it) Is ToolStripMenuItem Then
                DirectCast(it, ToolStripMenuItem).Checked = (it.Name = sname)
            End If
        Next

        ' Add a list of the kinematic operations that are available
        Dim seqcount As Int64
        seqcount = ctlExplore.ViewCtl.GetSequenceCount()
        ' The kinematic submenu is cleared and rebuilt on every opening and disabled when the view
        ' has no sequences.
        tb_mtool_extra_kin.DropDownItems.Clear()
        tb_mtool_extra_kin.Enabled = seqcount <> 0
        For n As Int64 = 0 To seqcount - 1
            Dim seqname As String = ctlExplore.ViewCtl.GetSequenceName(n)
            ' The sequence index is stored as the item's Name in text form; Kinematic_Click
            ' converts it back with CInt to run that sequence.
            mnu = New ToolStripMenuItem(seqname, Nothing, AddressOf Kinematic_Click, n.ToString())
            tb_mtool_extra_kin.DropDownItems.Add(mnu)
        Next
    End Sub

    Private Sub MotionItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim mnu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        ' The wait cursor brackets SetMachineMode, and the default cursor is restored only after
        ' the call returns normally.
        ctlExplore.DoWaitCursor()
        ctlExplore.ViewCtl.SetMachineMode(mnu.Name)
        ctlExplore.DoDefaultCursor()
        ' The chosen mode is saved under "Settings"/"Motion Mode" using the item's Name, the same
        ' internal name the view reports.
        UserSettings.SaveString("Settings", "Motion Mode", mnu.Name)

        ' now make sure that the open forms get updated
        If dlgMount IsNot Nothing AndAlso dlgMount.Visible Then dlgMount.RefreshControls()

        ' done!
        ctlExplore.ViewShapeFixture = True
    End Sub

    Private Sub Kinematic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim mnu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        ctlExplore.DoWaitCursor()
        ctlExplore.ViewCtl.execSequence(CInt(mnu.Name))
        ctlExplore.DoDefaultCursor()
    End Sub

    Private Sub AdjustMount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tb_mtool_adjmount.Click
        ' A closed form is disposed, so the mount dialog is recreated and initialized when it was
        ' never made or was closed. Otherwise the existing one is reused and only shown if hidden.
        If dlgMount Is Nothing OrElse dlgMount.IsDisposed Then
            dlgMount = New DlgMachineAxis()
            dlgMount.Initialize(ctlExplore)
        End If
        If Not dlgMount.Visible Then dlgMount.Show(Me)
    End Sub

    Private Sub ViewMachExtras_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_mtool_show_extra.Click
        Dim mnu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        ' Toggles the view flag; the check and enabled state are refreshed by the Paint handler
        ' below.
        ctlExplore.ViewCtl.MachineDrawExtra = Not ctlExplore.ViewCtl.MachineDrawExtra
    End Sub

    Private Sub ViewMachExtras_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles tb_mtool_show_extra.Paint
        If DesignMode Then Exit Sub
        ' The toggle is disabled when the view reports no axes, and its check follows the view's
        ' flag.
        tb_mtool_show_extra.Enabled = ctlExplore.ViewCtl.GetAxisCount() <> 0
        tb_mtool_show_extra.Checked = ctlExplore.ViewCtl.MachineDrawExtra
    End Sub

    Private Sub ViewCollide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_mtool_showcrash.Click
        ctlExplore.ViewCtl.InterferenceChecking = Not ctlExplore.ViewCtl.InterferenceChecking
    End Sub

    Private Sub ViewCollide_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles tb_mtool_showcrash.Paint
        If DesignMode Then Exit Sub
        ' The check mark is set through the shared utility so it is mirrored from the view's
        ' interference flag on each paint.
        Utilities.CheckToolStripObject(sender, ctlExplore.ViewCtl.InterferenceChecking)
    End Sub

    '********************************************************************************
    ' Capture Movie control methods
    '********************************************************************************

    ' handle the drop down
    Private Sub Capture_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles cap_menu.DropDownOpening
        ' The two target items are checked from ScreenCap's current target on each opening, since
        ' the click handlers only set the target and save it.
        cap_winmain.Checked = ScreenCap.Target() = ScreenCap.TargetType.MainWindow
        cap_winmodel.Checked = ScreenCap.Target() = ScreenCap.TargetType.Control
    End Sub

    Private Sub CapWinGeom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cap_winmodel.Click
        ScreenCap.TargetControl(ctlExplore.ViewCtl)
        ' The capture target is saved under "Movie Capture"/"View": 0 for the 3D view control, 1
        ' for the whole main window.
        UserSettings.SaveDword("Movie Capture", "View", 0)
    End Sub

    Private Sub CapWinMain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cap_winmain.Click
        ScreenCap.TargetControl(Me)
        UserSettings.SaveDword("Movie Capture", "View", 1)
    End Sub

    Private Sub CapDoLive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cap_dolive.Click
        CapStandbyLive()
    End Sub

    Private Sub CapDoMoves_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cap_domoves.Click
        CapStandbyMoves()
    End Sub

    ' handle the go button
    Private Sub CapGoPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cap_go.Click
        ' The button toggles recording, and its image shows the action the next press will take:
        ' start while stopped, pause while recording.
        If ScreenCap.Recording Then
            ScreenCap.StopRecord()
            cap_go.Image = My.Resources.RecordStart
        Else
            ScreenCap.StartRecord()
            cap_go.Image = My.Resources.RecordPause
        End If
    End Sub

    Private Sub CapDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cap_stop.Click
        CaptureDone()
    End Sub

    ' make the appropriate cleanups
    Public Sub CaptureDone()
        ' Closes the capture, then reverses the standby layout by hiding the status, go and stop
        ' items and showing the capture menu again. The run controls are refreshed as well.
        ScreenCap.CapClose()
        ctlExplore.RefreshRunControls()
        cap_status.Visible = False
        cap_go.Visible = False
        cap_stop.Visible = False
        cap_menu.Visible = True
    End Sub

    Public Sub CapStandbyLive()
        ' The save dialog is proposed with the loaded file's name and an .avi extension when the
        ' data has a file name; for example, part.stp becomes part.avi in the same folder.
        Utilities.ConfigSave(dlgSave, "avi", "Save Captured Movie As")
        If ctlExplore.Data.strFileName <> "" Then
            dlgSave.FileName = System.IO.Path.ChangeExtension(ctlExplore.Data.strFileName, ".avi")
        End If
        dlgSave.AddExtension = True

        ' On cancel the form is repainted and nothing else changes: the capture menu stays visible
        ' and ScreenCap is untouched.
        If dlgSave.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Refresh()
            Exit Sub
        End If
        Refresh()

        ' Initialize the capture
        ScreenCap.File = dlgSave.FileName
        ' Live mode: the file and mode are set first, then the capture is initialized. If
        ' initialization fails, the toolbar keeps its normal layout.
        ScreenCap.Live = True
        If Not ScreenCap.CapInitialize() Then
            Exit Sub
        End If

        ' Update the machine's screen state
        cap_status.Text = "(press to start)"
        cap_status.Visible = True
        ' In live standby recording has not started yet; the go button starts it, and the stop
        ' button ends the session through CaptureDone.
        cap_go.Image = My.Resources.RecordStart
        cap_go.Visible = True
        cap_stop.Visible = True
        cap_menu.Visible = False
    End Sub

    Public Sub CapStandbyMoves()
        Utilities.ConfigSave(dlgSave, "avi", "Save Captured Movie As")
        If ctlExplore.Data.strFileName <> "" Then
            dlgSave.FileName = System.IO.Path.ChangeExtension(ctlExplore.Data.strFileName, ".avi")
        End If
        dlgSave.AddExtension = True

        If dlgSave.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Refresh()
            Exit Sub
        End If
        Refresh()

        ' Initialize the capture
        ScreenCap.File = dlgSave.FileName
        ' Moves mode shares the live setup steps but starts recording immediately and hides the go
        ' button, so frames follow the workplan playback rather than a manual start.
        ScreenCap.Live = False
        If Not ScreenCap.CapInitialize() Then
            Exit Sub
        End If
        ScreenCap.StartRecord()

        ' Update the machine's screen state
        cap_status.Text = "(press workplan play to start)"
        cap_status.Visible = True
        cap_go.Visible = False
        cap_stop.Visible = True
        cap_menu.Visible = False

        ' turn animation down
        ctlExplore.MoveSimSpeedReset()
        ctlExplore.RefreshRunControls()
    End Sub

    ''' <summary>
    ''' Public so other code can report capture progress in the status item shown during standby.
    ''' </summary>
    Public Sub CapStatus(ByVal str As String)
        cap_status.Text = str
    End Sub

    '********************************************************************************
    ' Navigation toolbar methods
    '********************************************************************************

    Private Sub nav_back_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nav_back.Click
        ctlExplore.OpenBack()
        ' After moving back, the title is rebuilt from the now-current file name without folder or
        ' extension; for example, a path ending in part.stp gives part.
        DoTitle(System.IO.Path.GetFileNameWithoutExtension(ctlExplore.Data.strFileName))
    End Sub

    Private Sub nav_back_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles nav_back.Paint
        ' Enabled state is re-evaluated on every paint from the data's history, so the back button
        ' greys out when no earlier entry exists.
        nav_back.Enabled = ctlExplore.Data.HasBack()
    End Sub

    Private Sub nav_fwd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nav_fwd.Click
        ctlExplore.OpenForward()
        DoTitle(System.IO.Path.GetFileNameWithoutExtension(ctlExplore.Data.strFileName))
    End Sub

    Private Sub nav_fwd_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles nav_fwd.Paint
        nav_fwd.Enabled = ctlExplore.Data.HasForward()
    End Sub

    Private Sub NavDropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles nav_designs.DropDownOpening
        If Me.DesignMode Then
            Exit Sub
        End If

        Dim item As ToolStripItem
        Dim data As StpData = ctlExplore.Data

        'Add a list of designs
        Me.nav_designs.DropDownItems.Clear()
        For n As Long = 0 To data.oFind.CursorDesignCount() - 1
            Dim nm As String = data.oFind.CursorDesignNameAt(n)
            Me.nav_designs.DropDownItems.Add(New ToolStripMenuItem(nm, Nothing, AddressOf NavItem_Click))
        Next

        'Mark the selected ones
        ' The current design is found by the index from CursorDesignAt, the same index space as
        ' the list built above; before any design is open there is nothing to mark.
        If data.oFind.CursorDesignAt() >= Me.nav_designs.DropDownItems.Count Then Exit Sub
        item = Me.nav_designs.DropDownItems(CInt(data.oFind.CursorDesignAt()))
        If TypeOf (item) Is ToolStripMenuItem Then
            DirectCast(item, ToolStripMenuItem).Checked = True
        End If
    End Sub

    Private Sub NavItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        ' Because the list was built in index order, the clicked item's position in its owner
        ' equals the design index passed to OpenItemAt.
        Dim iat As Integer = item.Owner.Items.IndexOf(item)

        ' The checked item is the design already open, so clicking it does nothing.
        If Not item.Checked Then
            ctlExplore.OpenItemAt(iat)
            DoTitle(System.IO.Path.GetFileNameWithoutExtension(ctlExplore.Data.strFileName))
        End If
    End Sub

    Private Sub NavItem_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nav_text.Leave
        ' Blank text is replaced with the placeholder again, and the focus flag is reset so the
        ' next click selects all.
        If nav_text.Text.Trim().Length = 0 Then
            nav_text.Text = "Go to STRL"
        End If
        alreadyFocused = False
    End Sub

    Private Sub nav_text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nav_text.GotFocus
        ' Select all the text if focus was from the keyboard
        If System.Windows.Forms.Control.MouseButtons = Windows.Forms.MouseButtons.None Then
            nav_text.SelectAll()
            alreadyFocused = True
        End If
    End Sub
    Private Sub nav_text_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles nav_text.MouseUp
        ' Select all the text if the text box is already focused and the user isn't selecting specific text
        If Not alreadyFocused And nav_text.SelectionLength = 0 Then
            nav_text.SelectAll()
            alreadyFocused = True
        End If
    End Sub
    Private Sub NavText_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles nav_text.KeyPress

        ' Enter does the same as the Go button: open the typed text, update the title, and move
        ' focus back to the explorer.
        If e.KeyChar = ControlChars.Cr Then
            ctlExplore.OpenSTRLText(nav_text.Text)
            DoTitle(System.IO.Path.GetFileNameWithoutExtension(ctlExplore.Data.strFileName))
            ctlExplore.Focus()
        End If
    End Sub

    Private Sub nav_go_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles nav_go.Click
        ctlExplore.OpenSTRLText(nav_text.Text)
        DoTitle(System.IO.Path.GetFileNameWithoutExtension(ctlExplore.Data.strFileName))
        ctlExplore.Focus()
    End Sub

    '********************************************************************************
    ' Track machine connectivity
    '********************************************************************************

    Private WithEvents tbcnc_remote As TrackMTRemote

    Private Sub tbcnc_initialize()
        ' Simulation is enabled only when the system reports a key present. The tracker and info
        ' dialog are created here, and the other tracking handlers use them without checking, so
        ' this has to run first.
        tbcnc_sim.Enabled = ctlExplore.Data.oSys.GetKeyPresent()
        tbcnc_remote = New TrackMTRemote()
        tbcnc_dlginfo = New DlgMTInfo()
        ' The tracker is initialized before its TrackURL is read into the URL box.
        tbcnc_remote.Initialize(ctlExplore)
        tbcnc_url.Text = tbcnc_remote.TrackURL
        CNCTrackStatus(tbcnc_remote)
    End Sub

    Private Sub CNCURL_Set(ByVal newval As String)
        ' Input is trimmed; blank text or the placeholder clears the tracker's URL and puts the
        ' placeholder back. Otherwise the trimmed text goes to both the box and the tracker, so "
        ' abc  " is stored as "abc".
        Dim nv As String = newval.Trim()
        If nv.Length = 0 Or nv = "Machine URL" Then
            tbcnc_url.Text = "Machine URL"
            tbcnc_remote.TrackURL = ""
        Else
            tbcnc_url.Text = nv
            tbcnc_remote.TrackURL = nv
        End If
        ' Resetting the flag makes the next click into the box select all of it again.
        tbcnc_alreadyFocused = False
    End Sub

    Private Sub CNCURLItem_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbcnc_url.Leave
        CNCURL_Set(tbcnc_url.Text)
    End Sub

    Private Sub CNCURL_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbcnc_url.GotFocus
        ' Select all the text if focus was from the keyboard
        If System.Windows.Forms.Control.MouseButtons = Windows.Forms.MouseButtons.None Then
            tbcnc_url.SelectAll()
            tbcnc_alreadyFocused = True
        End If
    End Sub
    Private Sub CNCURL_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tbcnc_url.MouseUp
        ' Select all the text if the text box is already focused and the user isn't selecting specific text
        If Not tbcnc_alreadyFocused And tbcnc_url.SelectionLength = 0 Then
            tbcnc_url.SelectAll()
            tbcnc_alreadyFocused = True
        End If
    End Sub

    Private Sub CNCURL_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbcnc_url.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            CNCURL_Set(tbcnc_url.Text)
            ctlExplore.Focus()
        End If
    End Sub

    Private Sub tbcnc_track_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbcnc_track.Click

        ' Toggles tracking and refreshes the status. The button text then names the action the
        ' next press will perform.
        tbcnc_remote.Track = Not tbcnc_remote.Track
        CNCTrackStatus(tbcnc_remote)
        If tbcnc_remote.Track Then
            tbcnc_track.Text = "Stop Tracking"
        Else
            tbcnc_track.Text = "Start Tracking"
        End If

    End Sub

    Private Sub tbcnc_sim_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbcnc_sim.Click
        ' Toggles the tracker's simulation setting; the check mark is mirrored from it in the
        ' Paint handler.
        tbcnc_remote.SimRemove = Not tbcnc_remote.SimRemove
    End Sub

    Private Sub tbcnc_sim_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles tbcnc_sim.Paint
        tbcnc_sim.Checked = tbcnc_remote.SimRemove
    End Sub

    Private Sub CNCTrackStatus(ByVal sender As TrackMTRemote) Handles tbcnc_remote.SimMove
        ' Called directly after initialization and after toggling tracking, and also raised by the
        ' tracker's SimMove event. The info dialog is updated only while it is visible.
        tbcnc_status.Text = sender.Status

        If tbcnc_dlginfo.Visible Then
            tbcnc_dlginfo.UpdateInfo(sender)
        End If
    End Sub

    Private Sub tbcnc_info_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbcnc_info.Click
        ' The info dialog is recreated if it was closed and disposed. Each click then toggles its
        ' visibility, and its contents are refreshed from the tracker just before it is shown.
        If tbcnc_dlginfo Is Nothing OrElse tbcnc_dlginfo.IsDisposed Then
            tbcnc_dlginfo = New DlgMTInfo()
        End If
        If tbcnc_dlginfo.Visible Then
            tbcnc_dlginfo.Visible = False
        Else
            tbcnc_dlginfo.UpdateInfo(tbcnc_remote)
            tbcnc_dlginfo.Show(Me)
        End If
    End Sub

    Private Sub mnu_simulate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_simulate.Click

    End Sub
End Class
