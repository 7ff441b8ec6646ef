' Drives the main explorer control's 3D view and side panels from user actions: context-menu
' commands switch the view's interaction mode, and picks in the view record the last face, edge or
' shape for recoloring and report positions. Selections in the workplan, part, tool and feature
' trees choose which toolpaths, workpieces, faces and tabs are shown. Import and export commands
' wrap each change to the design in `NotifyGeometryChanging` and `NotifyCompleteReload` on the
' shared `oStp` data. Text comparison is case-insensitive here, so `StandardView("iso")` and the
' probing-type check in `IsProbing` match regardless of case.
Option Compare Text

Imports System.Windows.Forms
Imports System.Drawing
Imports STEPNCExplorer.Utilities
Imports STEPNCLib.GeomView
Imports System.ComponentModel
Partial Public Class CtlSTEPNCExplore
    Inherits System.Windows.Forms.UserControl

    Public Delegate Sub PositionChangedEventHandler(sender As Object)
    Public Delegate Sub PositionUnknownEventHandler(sender As Object)
    Public Delegate Sub ViewModeChangedEventHandler(sender As Object)


    ''' <summary>
    ''' Any datum checkbox change recolors all faces, so the face colors always follow the current
    ''' set of ticked datums.
    ''' </summary>
    Private Sub chkDatum_Changed(eventSender As System.Object, eventArgs As System.EventArgs) Handles chkDatumA.CheckStateChanged, chkDatumB.CheckStateChanged, chkDatumC.CheckStateChanged, chkDatumD.CheckStateChanged, chkDatumE.CheckStateChanged, chkDatumF.CheckStateChanged, chkDatumG.CheckStateChanged
        RefreshFaceColors()
    End Sub

    ''' <summary>
    ''' Each tick flips `blinkstate` and paints every face in `blinkfaces` white or gray, so the
    ''' faces alternate at the timer's interval.
    ''' </summary>
    Private Sub timeBlink_Tick(sender As Object, e As System.EventArgs) Handles timeBlink.Tick
        Dim face_id As Long
        Dim map As Integer
        blinkstate = Not (blinkstate)
        map = IIf(blinkstate, RGB(255, 255, 255), RGB(128, 128, 128))
        For Each face_id In blinkfaces
            ctlView.ColorInstance(face_id, map)
        Next

    End Sub

    ''' <summary>
    ''' Zoom is multiplicative: a `dScale` of 2 doubles the current zoom and 0.5 halves it.
    ''' </summary>
    Public Sub Zoom(dScale As Double)
        ctlView.Zoom = ctlView.Zoom * dScale
    End Sub

    Public Sub ZoomAll()
        ctlView.ZoomAll()
    End Sub

    Public Sub ZoomTool()
        ctlView.CenterToolPosition()
    End Sub

    ''' <summary>
    ''' Names that match no case leave the view unchanged. The current zoom is read first and passed
    ''' back to `SetView`, so changing the orientation keeps the zoom level.
    ''' </summary>
    Public Sub StandardView(name As String)
        Dim dZoom As Double
        dZoom = ctlView.Zoom
        Select Case name
            Case "ISO" ' Setup to match uncommon 1/2 Cube x-y-z tri-symetrical directions.
                Dim z = Math.Sqrt(2)
                Dim x = Math.Sqrt(3)
                Dim y = Math.Sqrt(6)
                ' With these values, the two direction triples are (-0.707, -0.408, 0.577) and
                ' (0.707, -0.408, 0.577). Each has length 1 (0.5 + 0.167 + 0.333), and their dot
                ' product is -0.5 + 0.167 + 0.333 = 0, so they are perpendicular.
                ViewCtl.SetView(0, 0%, 0, -x / y, -1 / y, z / y, x / y, -1 / y, z / y, dZoom)
            Case "FRONT"
                ViewCtl.SetView(0, 0%, 0, 0, 0, 1, 1, 0, 0, dZoom)

            Case "BACK"
                ViewCtl.SetView(0, 0%, 0, 0, 0, -1, -1, 0, 0, dZoom)
            Case "RIGHT"
                ViewCtl.SetView(0, 0%, 0, -1, 0, 0, 0, 0, 1, dZoom)
            Case "LEFT"
                ViewCtl.SetView(0, 0%, 0, 1, 0, 0, 0, 0, -1, dZoom)

            Case "TOP"
                ViewCtl.SetView(0, 0%, 0, 1, 0, 0, 0, 1, 0, dZoom)

            Case "BOTTOM"
                ViewCtl.SetView(0, 0%, 0, 1, 0, 0, 0, -1, 0, dZoom)

        End Select

    End Sub

    Private Sub ctlView_NotifyMessage(sender As Object, e As STEPNCLib.GeomView.NotifyMessageEventArgs) Handles ctlView.NotifyMessage
        Me.DoViewNotice(e.message)
    End Sub

    ''' <summary>
    ''' Only one of `nLastFace`, `nLastEdge` and `nLastBody` is kept non-zero, and that value
    ''' decides which id `ColorFace_Click` recolors.
    ''' </summary>
    Private Sub ctlView_PickFace(sender As Object, e As STEPNCLib.GeomView.PickGeomEventArgs) Handles ctlView.PickFace
        nLastFace = e.eid
        nLastEdge = 0
        nLastBody = 0
        ' The position palette is left alone during a run. A pick on empty space (`eid` 0) shows
        ' the tool position instead of a face position.
        If Not bRun Then
            If e.eid <> 0 Then
                Main.PositionPalette.InitializeIfNeeded(Me)
                Main.PositionPalette.ShowFacePos(e.eid, e.x, e.y, e.z)
            Else
                Main.PositionPalette.ShowToolPos()
            End If
        End If
        ' The data object is told of every pick, whether a run is active or not.
        oStp.NotifyFacePick(sender, e)
    End Sub

    Private Sub HideCoords_Click(sender As Object, e As System.EventArgs) Handles lblView.Click
        HideViewNotice()
    End Sub

    ''' <summary>
    ''' The "0.0###" format prints one to four decimals: 2 gives "2.0", and 1.234567 gives "1.2346".
    ''' An `eid` of 0 clears the status line.
    ''' </summary>
    Private Sub ctlView_PickShape(sender As Object, e As STEPNCLib.GeomView.PickGeomEventArgs) Handles ctlView.PickShape
        nLastFace = 0
        nLastEdge = 0
        nLastBody = e.eid
        If e.eid <> 0 Then
            DoStatus(String.Format("Selected Shape #{0} at ({1:0.0###}, {2:0.0###}, {3:0.0###})",
                                    nLastBody, e.x, e.y, e.z))
        Else
            DoStatus(String.Empty)
        End If


    End Sub

    Private Sub ctlView_PickEdge(sender As Object, e As STEPNCLib.GeomView.PickGeomEventArgs) Handles ctlView.PickEdge
        nLastFace = 0
        nLastEdge = e.eid
        nLastBody = 0
        If e.eid <> 0 Then
            DoStatus(String.Format("Selected Shape #{0} at ({1:0.0###}, {2:0.0###}, {3:0.0###})",
                                    nLastEdge, e.x, e.y, e.z))
        Else
            DoStatus(String.Empty)
        End If

    End Sub

    ''' <summary>
    ''' The tool moving in the view is passed on to this control's `PositionChanged` listeners.
    ''' </summary>
    Private Sub ctlView_ToolMoved(sender As Object, e As System.EventArgs) Handles ctlView.ToolMoved
        RaiseEvent PositionChanged(Me)
    End Sub

    ''' <summary>
    ''' The check marks are refreshed every time the menu item paints, so the menu shows the current
    ''' `ViewMode` even when it was changed elsewhere.
    ''' </summary>
    Private Sub pop_picktool_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles pop_picktool.Paint
        UpdatePopViewMode()
    End Sub

    Private Sub Orbit_Click(sender As Object, e As EventArgs) Handles pop_orbit.Click
        ViewMode = RotateMode
        UpdatePopViewMode()
        HideViewNotice()
    End Sub

    Private Sub Pan_Click(sender As Object, e As EventArgs) Handles pop_pan.Click
        ViewMode = PanMode
        UpdatePopViewMode()
        HideViewNotice()
    End Sub

    Private Sub PickShape_Click(sender As Object, e As EventArgs) Handles pop_pickbody.Click
        ViewMode = SelectShapeMode
        UpdatePopViewMode()
        HideViewNotice()
    End Sub

    Private Sub PickFace_Click(sender As Object, e As EventArgs) Handles pop_pickface.Click
        ViewMode = SelectFaceMode
        UpdatePopViewMode()
        HideViewNotice()
    End Sub

    Private Sub PickEdge_Click(sender As Object, e As EventArgs) Handles pop_pickedge.Click
        ViewMode = SelectEdgeMode
        UpdatePopViewMode()
        HideViewNotice()
    End Sub

    Private Sub MoveTool_Click(sender As Object, e As EventArgs) Handles pop_picktool.Click
        ViewMode = MovingToolMode
        UpdatePopViewMode()
        HideViewNotice()
    End Sub

    ''' <summary>
    ''' At most one mode item is checked, the one whose constant equals `ViewMode`. Color is enabled
    ''' only while a pick is recorded.
    ''' </summary>
    Private Sub UpdatePopViewMode()
        Dim current_mode = ViewMode
        pop_hide.Enabled = True
        pop_transparent.Enabled = True
        pop_color.Enabled = (nLastBody <> 0) Or (nLastFace <> 0) Or (nLastEdge <> 0)
        pop_orbit.Checked = (current_mode = RotateMode)
        pop_pan.Checked = (current_mode = PanMode)
        pop_pickbody.Checked = (current_mode = SelectShapeMode)
        pop_pickface.Checked = (current_mode = SelectFaceMode)
        pop_pickedge.Checked = (current_mode = SelectEdgeMode)
        pop_picktool.Checked = (current_mode = MovingToolMode)

    End Sub

    Private Sub ShowAll_Click(sender As Object, e As EventArgs) Handles pop_show.Click
        ShowAllWorkpieces()
    End Sub

    Private Sub HideFace_Click(sender As Object, e As EventArgs) Handles pop_hide.Click
        ctlView.HideSelected()
    End Sub

    Private Sub TransparentFace_Click(sender As Object, e As EventArgs) Handles pop_transparent.Click
        ctlView.TransparentSelected()
    End Sub

    ''' <summary>
    ''' The chosen color, alpha included, goes to whichever id is recorded. All three ids are then
    ''' zeroed, so Color stays disabled until the next pick.
    ''' </summary>
    Private Sub ColorFace_Click(sender As Object, e As EventArgs) Handles pop_color.Click
        Dim dlg As New ColorDialog()
        If dlg.ShowDialog() = DialogResult.OK Then
            If nLastBody <> 0 Then ctlView.ColorInstance(nLastBody, dlg.Color.ToArgb())
            If nLastFace <> 0 Then ctlView.ColorInstance(nLastFace, dlg.Color.ToArgb())
            If nLastEdge <> 0 Then ctlView.ColorInstance(nLastEdge, dlg.Color.ToArgb())
            ctlView.ClearSelection()
            nLastBody = 0
            nLastEdge = 0
            nLastFace = 0
        End If
    End Sub

    ''' <summary>
    ''' Only records the wanted visibility in `Tag`; the tab strip itself changes only when
    ''' `AddTabIfAbsent` runs.
    ''' </summary>
    Private Sub SetTabVisible(ByRef pg As TabPage, Optional ByVal vis As Boolean = True)
        pg.Tag = vis
    End Sub

    ''' <summary>
    ''' `idx` is the insertion point and advances only past visible pages, so the next visible page
    ''' goes right after this one. For example, starting at 1 with `tabTools` hidden, `tabTools` is
    ''' removed and `tabFeature` goes to index 1, leaving `idx` at 2. A `Tag` never set reads as
    ''' False, and that page is removed.
    ''' </summary>
    Private Sub AddTabIfAbsent(ByRef pg As TabPage, ByRef idx As Integer)
        If CBool(pg.Tag) Then
            ' The `Contains` check keeps a page from being added twice; a page that is already
            ' present keeps its place.
            If Not (tabsMain.TabPages.Contains(pg)) Then
                tabsMain.TabPages.Insert(idx, pg)
            End If
            idx = idx + 1
        Else
            If (tabsMain.TabPages.Contains(pg)) Then
                tabsMain.TabPages.Remove(pg)
            End If
        End If

    End Sub

    Private Sub tabsProg_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles tabsProg.SelectedIndexChanged
        ' Entering the part-properties tab hides the five executable workpieces, and leaving it
        ' hides the part shown there. Each id is zeroed after it is hidden, since
        ' `DisplayInstance` needs the id first.
        If tabsProg.SelectedTab Is tabPartProp Then
            ctlView.DisplayInstance(nWP_asis, False)
            ctlView.DisplayInstance(nWP_tobe, False)
            ctlView.DisplayInstance(nWP_delta, False)
            ctlView.DisplayInstance(nWP_fixture, False)
            ctlView.DisplayInstance(nWP_compenate, False)
            nWP_asis = 0
            nWP_tobe = 0
            nWP_delta = 0
            nWP_fixture = 0
            nWP_compenate = 0
        Else
            ctlView.DisplayInstance(nWP_other, False)
            nWP_other = 0
        End If
    End Sub

    Private Sub lstFeats_DblClickItem(Sender As Object, e As CtlFeatureList.DblClickItemEventArgs) Handles lstFeats.DblClickItem
        ' An id of 0 opens no dialog. Otherwise the dialog is modeless and owned by this control.
        If e.nId = 0 Then Return
        Dim dlg As New DlgFeatureInfo

        dlg.Initialize(Main.ctlExplore)
        dlg.ManageFeature(e.nId)
        dlg.Show(Me)
    End Sub

    Public Sub ExportCode(strStyle As String)
        ' The optional warning comes first; on the export dialog, `Initialize`, `CodeStyle` and
        ' `DoInitialSetup` are called in that order before it is shown.
        If (DlgWarnCode.ShowAtStartup()) Then DlgWarnCode.ShowDialog(Me)
        Dim dlg As New DlgExportCode
        dlg.Initialize(oStp)
        dlg.CodeStyle(strStyle)
        dlg.DoInitialSetup()
        dlg.ShowDialog(FindForm())
        ' A full reload follows only when the dialog reports that it synchronized changes.
        ' `Dispose` is needed because `ShowDialog` does not dispose the form.
        If (dlg.bSyncChanges) Then
            oStp.NotifyCompleteReload(Me, True, True)
        End If
        dlg.Dispose()
        MyBase.Refresh()
    End Sub

    ''' <summary>
    ''' The working step comes from the view's current position, then its tool, then that tool's
    ''' product id. Only "#&lt;id&gt;" is copied, for example "#1234".
    ''' </summary>
    Public Sub CopyToolXformToClipboard()
        Dim wrkstp_id As Long, tool_id As Long, tool_itm_id As Long
        Dim xlate_x As Double, xlate_y As Double, xlate_z As Double
        Dim rot_x As Double, rot_y As Double, rot_z As Double, rot_a As Double
        Dim xform_string As String
        ViewCtl.GetCurrentPos(wrkstp_id, 0, 0, xlate_x, xlate_y, xlate_z, rot_x, rot_y, rot_z, rot_a, 0)
        tool_id = oStp.oFind.GetWorkingstepTool(wrkstp_id)
        tool_itm_id = oStp.oFind.GetToolProductID(tool_id)
        xform_string = String.Format("#{0}", tool_itm_id)
        Clipboard.SetText(xform_string)

    End Sub

    ''' <summary>
    ''' `Matrix(15)` holds 16 values, each appended as ":value" after a "#&lt;to-be id&gt;  :M"
    ''' prefix. With `nWP_tobe` 57 the text starts "#57  :M:" and then has 16 colon-separated
    ''' numbers.
    ''' </summary>
    Public Sub CopyWorkpieceXformToClipboard()
        Dim xform As String, m As Double, Matrix(15) As Double
        xform = String.Format("#{0}  :M", nWP_tobe)
        ViewCtl.GetToBeTransform(Matrix)
        For Each m In Matrix
            xform &= String.Format(":{0}", m)
        Next
        Clipboard.SetText(xform)
    End Sub

    Public Sub ForceRenderRawpiece()
        Dim ws_id As Long, rawpiece As Long
        ws_id = Me.FindFirstSignificantWorkingstep()
        rawpiece = oStp.oFind.GetExecutableWorkpieceAsIs(ws_id)
        ' A zero id means the working step has no as-is workpiece, so nothing is rendered.
        If rawpiece <> 0 Then ctlView.RenderInstance(rawpiece)
    End Sub


    ''' <summary>
    ''' Runs on the worker thread. Only a String argument produces a result; any other argument
    ''' leaves `Result` as Nothing.
    ''' </summary>
    Private Sub VerifySignature_DoWork(sender As Object, e As DoWorkEventArgs)
        Console.WriteLine(sender.GetType)
        If TypeOf e.Argument Is String Then
            e.Result = Data.oSys.VerifyDigitalSignature(CStr(e.Argument))
        End If
    End Sub

    Private Sub VerifySignature_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
        ' `CBool` of an empty result is False, so `chkSim` is enabled only by a successful
        ' verification that was not cancelled. The worker is removed from `WorkerThreads` either
        ' way.
        If (Not e.Cancelled) AndAlso CBool(e.Result) Then
            chkSim.Enabled = True
        End If
        WorkerThreads.Remove(CType(sender, BackgroundWorker))
    End Sub

    Private Sub chkToolpath_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkToolpath.CheckedChanged
        ctlView.DisplayToolpaths(chkToolpath.Checked)
    End Sub

#Region " Import and Export "
    ''' <summary>
    ''' Reads a shape file into the design as the given role of an executable or a tool: "asis",
    ''' "tobe", "delta", "fixture", "measure", "measure_raw" or "tool". A cancelled dialog, or a
    ''' file that could not be read, leaves the design as it was and unchanged.
    ''' </summary>
    Private Sub ImportShape(ByVal nId As Long, ByVal strRole As String, ByVal strTitle As String)
        ' Returns quietly when there is no data or no target id.
        If oStp Is Nothing OrElse Not oStp.HasData() OrElse nId = 0 Then Return
        Dim filename As String = String.Empty
        If Not Utilities.GetOpenFile(filename, "step", strTitle) Then Return
        ' Repaints the main form after the file dialog closes, before the import starts.
        Main.Refresh()
        oStp.NotifyGeometryChanging(Me)
        ' The import call returns nonzero on success. The reload runs even on failure, with
        ' `bDone` telling listeners whether anything changed.
        Dim bDone As Boolean = oStp.oApt.ImportWorkpiece(nId, filename, strRole) <> 0
        If Not bDone Then
            MessageBox.Show("Problems importing " & filename, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        oStp.NotifyCompleteReload(Me, True, bDone)
    End Sub

    Private Sub ExportShape(ByVal nWP As Long, ByVal strTitle As String)
        ' Lookups that find no workpiece give 0, and then no dialog appears.
        If oStp Is Nothing OrElse Not oStp.HasData() OrElse nWP = 0 Then Return
        Dim dlg As New SaveFileDialog
        Utilities.ConfigSave(dlg, "step", strTitle)
        ' The file name is prefilled from the workpiece's name.
        dlg.FileName = oStp.oFind.GetWorkpieceName(nWP)
        If dlg.ShowDialog() = DialogResult.OK Then
            oStp.oApt.ExportWorkpiece(nWP, dlg.FileName)
        End If
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Brings the named part of the design that the executable's STRL link points to.
    ''' </summary>
    Private Sub ImportFromSTRL(ByVal nId As Long, ByVal strRole As String)
        If oStp Is Nothing OrElse Not oStp.HasData() Then Return
        ' The link is checked before any geometry-change notice, so a missing link sends no
        ' notifications.
        If Not oStp.oApt.SetNameHasSTRL(nId) Then
            MessageBox.Show("No STRL link to import from", "Import from STRL", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        oStp.NotifyGeometryChanging(Me)
        Dim bDone As Boolean = oStp.oApt.ImportUsingSTRL(nId, strRole) <> 0
        If Not bDone Then
            MessageBox.Show("Problems following STRL Link", "Import from STRL", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        oStp.NotifyCompleteReload(Me, True, bDone)
    End Sub

    Public Sub ImportAsIsForExec(ByVal nId As Long)
        ImportShape(nId, "asis", "Import As-Is Workpiece")
    End Sub

    Public Sub ImportToBeForExec(ByVal nId As Long)
        ImportShape(nId, "tobe", "Import To-Be Workpiece")
    End Sub

    Public Sub ImportDeltaForExec(ByVal nId As Long)
        ImportShape(nId, "delta", "Import Delta Workpiece")
    End Sub

    Public Sub ImportFixtureForExec(ByVal nId As Long)
        ImportShape(nId, "fixture", "Import Fixture")
    End Sub

    Public Sub ImportMeasureForExec(ByVal nId As Long)
        ImportShape(nId, "measure", "Import Measured Geometry")
    End Sub

    Public Sub ImportMeasureRawForExec(ByVal nId As Long)
        ImportShape(nId, "measure_raw", "Import Raw Measured Geometry")
    End Sub

    Public Sub ImportShapeForTool(ByVal nId As Long)
        ImportShape(nId, "tool", "Import Tool Shape")
    End Sub

    Public Sub GenerateShapeForTool(ByVal nId As Long)
        If oStp Is Nothing OrElse Not oStp.HasData() OrElse nId = 0 Then Return
        oStp.NotifyGeometryChanging(Me)
        ' `GenerateToolShape`'s nonzero result tells the reload whether the shape changed.
        oStp.NotifyCompleteReload(Me, True, oStp.oApt.GenerateToolShape(nId) <> 0)
    End Sub

    Public Sub ExportAsIsForExec(ByVal nId As Long)
        ExportShape(oStp.oFind.GetExecutableWorkpieceAsIs(nId), "Save As-Is Workpiece as STEP File")
    End Sub

    Public Sub ExportToBeForExec(ByVal nId As Long)
        ExportShape(oStp.oFind.GetExecutableWorkpieceToBe(nId), "Save To-Be Workpiece as STEP File")
    End Sub

    Public Sub ExportDeltaForExec(ByVal nId As Long)
        ExportShape(oStp.oFind.GetExecutableWorkpieceRemoval(nId), "Save Delta Workpiece as STEP File")
    End Sub

    Public Sub ExportFixtureForExec(ByVal nId As Long)
        ExportShape(oStp.oApt.GetExecutableWorkpieceFixture(nId), "Save Fixture as STEP File")
    End Sub

    Public Sub ExportShapeForTool(ByVal nId As Long)
        ExportShape(oStp.oFind.GetToolProductID(nId), "Save Tool Shape as STEP File")
    End Sub

    Public Sub ImportWorkpieceFromSTRL(ByVal nId As Long)
        ImportFromSTRL(nId, "workpiece")
    End Sub

    Public Sub ImportWorkstepFromSTRL(ByVal nId As Long)
        ImportFromSTRL(nId, "workingstep")
    End Sub

    Public Sub ImportToolParamsFromSTRL(ByVal nId As Long)
        ImportFromSTRL(nId, "tool")
    End Sub
#End Region

#Region " Tree Events "
    ''' <summary>
    ''' Shows the "for WS" tabs after the Model tab, and the Probing tab, as the tree asks.
    ''' </summary>
    Private Sub ShowTabs(ByVal bForWS As Boolean, ByVal bProbe As Boolean)
        ' All four pages get their `Tag` set before any is placed, and the placement order fixes
        ' the strip order: Tools, Feature, Tols, then Probe.
        Dim idx As Integer = 1
        SetTabVisible(tabTools, bForWS)
        SetTabVisible(tabFeature, bForWS)
        SetTabVisible(tabTols, bForWS)
        SetTabVisible(tabProbe, bProbe)
        AddTabIfAbsent(tabTools, idx)
        AddTabIfAbsent(tabFeature, idx)
        AddTabIfAbsent(tabTols, idx)
        AddTabIfAbsent(tabProbe, idx)
    End Sub

    Private Function IsProbing(ByVal nId As Long) As Boolean
        Return oStp IsNot Nothing AndAlso oStp.oFind.GetExecutableType(nId) = "WORKPIECE_PROBING"
    End Function

    ''' <summary>
    ''' Toolpaths, workpieces and face colors are refreshed together; the selection-cleared handlers
    ''' pass 0 here.
    ''' </summary>
    Private Sub ShowExec(ByVal nId As Long)
        ShowToolpathsForExec(nId)
        RefreshWorkpiecesForExec(nId)
        RefreshFaceForExec(nId)
    End Sub

    Private Sub treeWorkplans_SelectExec(ByVal sender As Object, ByVal id As Long) Handles treeWorkplans.SelectExec
        ShowExec(id)
        ShowTabs(True, IsProbing(id))
    End Sub

    Private Sub treeWorkplans_SelectNone(ByVal sender As Object) Handles treeWorkplans.SelectNone, treeWorkplans.SelectProject
        ShowExec(0)
    End Sub

    Private Sub treeWorkplans_DeleteRefresh(ByVal sender As Object) Handles treeWorkplans.DeleteRefresh
        ' The view's toolpaths are dropped first and then shown again for whichever executable is
        ' still selected.
        ctlView.InvalidateToolpaths()
        ShowToolpathsForExec(treeWorkplans.SelectedExec())
        RefreshRunControls()
    End Sub

    Private Sub treeWorkplans_ShowingTree(ByVal sender As Object) Handles treeWorkplans.ShowingTree
        ShowTabs(True, IsProbing(treeWorkplans.SelectedExec()))
    End Sub

    Private Sub treePartProp_SelectTolerance(ByVal sender As Object, ByVal id As Long) Handles treePartProp.SelectTolerance
        RefreshWorkpiecesForTolerance(id)
        RefreshFaceForTolerance(id)
        ' Passing 0 means no executable's toolpaths are shown for a tolerance picked here.
        ShowToolpathsForExec(0)
    End Sub

    Private Sub treePartProp_SelectCallout(ByVal sender As Object, ByVal id As Long) Handles treePartProp.SelectCallout
        RefreshFaceForCallout(id)
    End Sub

    Private Sub treePartProp_SelectDatum(ByVal sender As Object, ByVal id As Long) Handles treePartProp.SelectDatum
        ' The "Part Datums" category raises 0: all datums are shown on the parts already shown.
        If id <> 0 Then RefreshWorkpiecesForDatum(id)
        ' This runs for id 0 too, so the face colors update even when the workpiece set is left as
        ' it is.
        RefreshFaceForDatum(id)
    End Sub

    Private Sub treePartProp_SelectDatumTarget(ByVal sender As Object, ByVal id As Long) Handles treePartProp.SelectDatumTarget
        ' The datum target becomes the only selection and is made visible.
        ctlView.ClearSelection()
        ctlView.AddToSelection(id)
        ctlView.DisplayInstance(id, True)
    End Sub

    Private Sub treePartProp_SelectTool(ByVal sender As Object, ByVal id As Long) Handles treePartProp.SelectTool
        ShowToolpathsForToolAndTolerance(id, treePartProp.SelectedTolerance())
        RefreshFaceForToleranceAndTool(treePartProp.SelectedTolerance(), id)
    End Sub

    Private Sub treePartProp_SelectPart(ByVal sender As Object, ByVal id As Long) Handles treePartProp.SelectPart
        ' All workpieces are hidden first. The part's id is kept in `nWP_other` so that
        ' `tabsProg_SelectedIndexChanged` can hide it later.
        HideAllWorkpieces()
        nWP_other = id
        DisplayWorkpiece(id, True, False)
        ResetWorkpieceFaces()
    End Sub

    Private Sub treePartProp_SelectNone(ByVal sender As Object) Handles treePartProp.SelectNone, treePartProp.SelectCategory
        RefreshFaceForTolerance(0)
    End Sub

    Private Sub treePartProp_ShowingTree(ByVal sender As Object) Handles treePartProp.ShowingTree
        ShowTabs(False, False)
        ctlView.HideToolpaths()
    End Sub

    Private Sub treeToolProp_SelectCategory(ByVal sender As Object) Handles treeToolProp.SelectCategory, treeToolProp.SelectOther
        Dim nTool As Long = treeToolProp.SelectedTool()
        ShowToolpathsForTool(nTool)
        RefreshFaceForTool(nTool)
    End Sub

    Private Sub treeToolProp_SelectTolerance(ByVal sender As Object, ByVal id As Long) Handles treeToolProp.SelectTolerance
        ShowToolpathsForToolAndTolerance(treeToolProp.SelectedTool(), id)
        RefreshFaceForToleranceAndTool(id, treeToolProp.SelectedTool())
    End Sub

    Private Sub treeToolProp_SelectExec(ByVal sender As Object, ByVal id As Long) Handles treeToolProp.SelectExec, treeFeatureProp.SelectExec
        ShowExec(id)
    End Sub

    Private Sub treeToolProp_SelectNone(ByVal sender As Object) Handles treeToolProp.SelectNone
        ShowToolpathsForExec(0)
        ResetWorkpieceFaces()
    End Sub

    Private Sub treeToolProp_ShowingTree(ByVal sender As Object) Handles treeToolProp.ShowingTree, treeFeatureProp.ShowingTree
        ShowTabs(True, False)
    End Sub

    Private Sub treeFeatureProp_SelectFeature(ByVal sender As Object, ByVal id As Long) Handles treeFeatureProp.SelectFeature
        RefreshWorkpiecesForFeature(id)
        RefreshFaceForFeature(id)
    End Sub

    Private Sub treeFeatureProp_SelectCategory(ByVal sender As Object) Handles treeFeatureProp.SelectCategory
        ' A category click reuses the feature handler with the feature the tree still has
        ' selected.
        treeFeatureProp_SelectFeature(sender, treeFeatureProp.SelectedFeature())
    End Sub

    Private Sub treeFeatureProp_SelectTolerance(ByVal sender As Object, ByVal id As Long) Handles treeFeatureProp.SelectTolerance
        RefreshWorkpiecesForTolerance(id)
        RefreshFaceForTolerance(id)
    End Sub

    Private Sub treeFeatureProp_SelectTool(ByVal sender As Object, ByVal id As Long) Handles treeFeatureProp.SelectTool
        ShowToolpathsForTool(id)
        RefreshFaceForTool(id)
    End Sub

    Private Sub treeFeatureProp_SelectNone(ByVal sender As Object) Handles treeFeatureProp.SelectNone
        RefreshWorkpiecesForFeature(0)
        ResetWorkpieceFaces()
    End Sub

    Private Sub chkSim_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSim.CheckStateChanged
        ' The in-between state is ignored. Checked forces the simulation shell, unchecked turns
        ' off the in-process shell, and either way the simulation timer is reset from the slider.
        If chkSim.CheckState = CheckState.Indeterminate Then Return
        If chkSim.Checked Then
            ForceSimShell()
        Else
            ctlView.DisplayInProcessShell = False
        End If
        SetSimTimerFromSlider()
    End Sub
#End Region
End Class
