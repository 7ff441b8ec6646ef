' A user control that ties one StpData object (oStp) to a 3D GeomView (ctlView), the workplan,
' property and tool panes, and the view checkboxes. Initialize must run first: it creates oStp,
' hands it to every pane and restores saved user settings. The Open methods share one sequence:
' stop the simulation, record the current STRL position, raise PositionUnknown, reset the viewer,
' change the design in oStp, ask oStp for a complete reload, and then restore a saved position.
' DoCompleteReload and DoGeometryReload handle oStp events and rebuild the viewer, checkboxes and
' tabs from the data that is now loaded.
Imports STEPNCLib
Imports System.Windows.Forms.ToolStripStatusLabel
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.ComponentModel

Partial Public Class CtlSTEPNCExplore
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Declared WithEvents so that handlers can bind to it; Initialize gives it a back color
    ''' alongside chkDatumA through chkDatumF.
    ''' </summary>
    Protected WithEvents chkDatumG As System.Windows.Forms.CheckBox
    Protected WithEvents chkConstruct As System.Windows.Forms.CheckBox
    Protected WithEvents chkToolpath As System.Windows.Forms.CheckBox

#Region " Event Delegates "
#End Region

#Region " Public Properties "
    ''' <summary>
    ''' Returns Nothing until Initialize has created oStp.
    ''' </summary>
    Public ReadOnly Property Data() As StpData
        Get
            Return oStp
        End Get
    End Property

    ''' <summary>
    ''' Returns False before Initialize has run instead of failing on the missing oStp.
    ''' </summary>
    Public ReadOnly Property HasData() As Boolean
        Get
            Dim hasit As Boolean = False
            If Not oStp Is Nothing Then hasit = oStp.HasData
            Return hasit
        End Get
    End Property

    ''' <summary>
    ''' The mode lives only in ctlView. The setter raises ViewModeChanged only on a real change, so
    ''' assigning the current mode again raises no event.
    ''' </summary>
    Public Property ViewMode() As STEPNCLib.GeomView.MouseModeValue
        Get
            Return ctlView.MouseMode
        End Get
        Set(ByVal nMode As STEPNCLib.GeomView.MouseModeValue)
            If ctlView.MouseMode = nMode Then Exit Property
            ctlView.MouseMode = nMode
            RaiseEvent ViewModeChanged(Me)
        End Set
    End Property
    Public ReadOnly Property ViewCtl() As STEPNCLib.GeomView
        Get
            Return ctlView
        End Get
    End Property

    ''' <summary>
    ''' This and the next three ViewShape properties have no backing field; the checkbox is the
    ''' state. Setting one changes the checkbox, and the early exit skips an assignment that would
    ''' change nothing.
    ''' </summary>
    Public Property ViewShapeAsIs() As Boolean
        Get
            Return chkAsIs.Checked
        End Get
        Set(ByVal value As Boolean)
            If chkAsIs.Checked = value Then Exit Property
            chkAsIs.Checked = value
        End Set
    End Property

    Public Property ViewShapeToBe() As Boolean
        Get
            Return chkToBe.Checked
        End Get
        Set(ByVal value As Boolean)
            If chkToBe.Checked = value Then Exit Property
            chkToBe.Checked = value
        End Set
    End Property

    Public Property ViewShapeFixture() As Boolean
        Get
            Return chkFixture.Checked
        End Get
        Set(ByVal value As Boolean)
            If chkFixture.Checked = value Then Exit Property
            chkFixture.Checked = value
        End Set
    End Property

    Public Property ViewShapeDelta() As Boolean
        Get
            Return chkDelta.Checked
        End Get
        Set(ByVal value As Boolean)
            If chkDelta.Checked = value Then Exit Property
            chkDelta.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Persists under "Settings"/"Show NC Functions", the same key Initialize reads, and rebuilds
    ''' the tree only when a design is loaded.
    ''' </summary>
    Public Property ShowNCFuncs() As Boolean
        Get
            Dim c As Boolean
            c = treeWorkplans.ShowNCFuncs
            Return c
        End Get
        Set(ByVal show As Boolean)
            If treeWorkplans.ShowNCFuncs = show Then Exit Property
            ' From here on any error is skipped, so a failed settings save or tree reload (or oStp
            ' still Nothing) does not stop the setter.
            On Error Resume Next
            treeWorkplans.ShowNCFuncs = show
            UserSettings.SaveBoolean("Settings", "Show NC Functions", show)
            If oStp.HasData() Then treeWorkplans.Reload()
        End Set
    End Property
#End Region

#Region " Public Functions "
    Public Function LastBody() As Long
        Return nLastBody
    End Function

    Public Function LastFace() As Long
        Return nLastFace
    End Function

    Public Function LastEdge() As Long
        Return nLastEdge
    End Function

    ''' <summary>
    ''' HasWorkpiece, HasRawpiece and HasFixture return False with no data; otherwise a nonzero id
    ''' from oFind means the main workplan has that workpiece.
    ''' </summary>
    Public Function HasWorkpiece() As Boolean
        If oStp Is Nothing OrElse Not oStp.HasData Then Return False
        Return oStp.oFind.GetWorkpieceToBeOfMain <> 0
    End Function

    Public Function HasRawpiece() As Boolean
        If oStp Is Nothing OrElse Not oStp.HasData Then Return False
        Return oStp.oFind.GetWorkpieceAsIsOfMain <> 0
    End Function

    Public Function HasFixture() As Boolean
        If oStp Is Nothing OrElse Not oStp.HasData Then Return False
        Return oStp.oFind.GetWorkpieceFixtureOfMain <> 0
    End Function

    Public Function HasTool() As Boolean
        Return CurrentlyViewingTool() <> 0
    End Function

    ''' <summary>
    ''' The Tools tab on tabsMain takes precedence; otherwise the selected tab of tabsProg decides.
    ''' On Workplans, a selected workplan or other non-working-step exec yields 0, and a working
    ''' step yields its tool. Any other tab yields 0.
    ''' </summary>
    Public Function CurrentlyViewingTool() As Long
        If oStp Is Nothing OrElse Not oStp.HasData Then Return 0
        Dim id As Long
        If tabsMain.SelectedTab Is tabTools Then
            Return lstTools.SelectedTool
        ElseIf tabsProg.SelectedTab Is tabWorkplans Then
            id = treeWorkplans.SelectedExec
            If id = 0 Then Return 0
            If Not oStp.oFind.IsWorkingstep(id) Then Return 0
            Return oStp.oFind.GetWorkingstepTool(id)
        ElseIf tabsProg.SelectedTab Is tabToolProp Then
            Return treeToolProp.SelectedTool
        End If
        Return 0
    End Function

    Public Function GetWorkplanForExec(ByVal nId As Long) As Long
        Return treeWorkplans.FindExecWorkplanID(nId)
    End Function

    Public Function FindCheckedExecs() As List(Of Long)
        Return treeWorkplans.FindCheckedExecs()
    End Function
#End Region

#Region " Public Methods "
    ''' <summary>
    ''' Skipped in the designer so that no StpData is created on the design surface. oStp must exist
    ''' and be initialized before the panes receive it below.
    ''' </summary>
    Public Sub Initialize()
        If DesignMode Then Return
        Dim nSplitterSetting As Integer

        oStp = New StpData
        oStp.Initialize()

        ' Each datum checkbox A–G gets a fixed RGB back color.
        chkDatumA.BackColor = Color.FromArgb(255, 140, 0)
        chkDatumB.BackColor = Color.FromArgb(50, 205, 50)
        chkDatumC.BackColor = Color.FromArgb(192, 0, 192)
        chkDatumD.BackColor = Color.FromArgb(30, 144, 255)
        chkDatumE.BackColor = Color.FromArgb(240, 230, 140)
        chkDatumF.BackColor = Color.FromArgb(127, 255, 212)
        chkDatumG.BackColor = Color.FromArgb(255, 105, 180)

        HideViewNotice()
        RefreshRunControls()
        RefreshPartCheckboxes()
        RefreshDatumCheckboxes()

        lstTols.Initialize(oStp)
        lstTools.Initialize(oStp)
        lstFeats.Initialize(oStp)
        lstProbe.Initialize(oStp)
        treePartProp.Initialize(oStp)
        treeToolProp.Initialize(oStp)
        treeFeatureProp.Initialize(oStp)
        treeWorkplans.Initialize(oStp)
        ' Same key that the ShowNCFuncs setter saves; the default is False.
        treeWorkplans.ShowNCFuncs = UserSettings.QueryBoolean("Settings", "Show NC Functions", False)
        lblView.BackColor = Color.Transparent
        ctlView.SetMachineMode("default")
        ' Perspective defaults to True when no setting has been stored.
        ctlView.Perspective = UserSettings.QueryBoolean("Settings", "Perspective", True)
        ctlView.ContextMenuStrip = pop_viewer
        ' Raised once so listeners pick up the viewer's initial mouse mode without waiting for a
        ' change.
        RaiseEvent ViewModeChanged(Me)

        ' Run flag, face-blink queue and the nWP_ ids all start cleared before any file is loaded.
        bRun = False
        blinkfaces = New Queue(Of Integer)
        nWP_asis = 0
        nWP_tobe = 0
        nWP_delta = 0
        nWP_fixture = 0
        nWP_compenate = 0
        Dim split_def As Integer
        ' The stored tree width is accepted only if it is at least Panel1MinSize and under 75% of
        ' the control width; otherwise the designer distance is written back over it. Example:
        ' Width 1000 and stored 800 gives 800 >= 750, so it is rejected and overwritten.
        nSplitterSetting = SplitContainer1.SplitterDistance
        split_def = UserSettings.QueryDword("Settings", "Tree Width", nSplitterSetting)
        If split_def >= SplitContainer1.Panel1MinSize And split_def < Width * 0.75 Then
            SplitContainer1.SplitterDistance = split_def
        Else
            UserSettings.SaveDword("Settings", "Tree Width", nSplitterSetting)
        End If
        ' Defaults to the slider maximum. SimSpeed_Scroll is called directly so the restored value
        ' is applied as if the user had moved the slider.
        slideSpeed.Value = UserSettings.QueryDword("Settings", "Simulation Speed", slideSpeed.Maximum)
        SimSpeed_Scroll(slideSpeed, EventArgs.Empty)
        Call DlgStartPoint.SetDefaultStartPoint(oStp)
        ' Simulation can be turned on only when oSys reports a key present, and it always starts
        ' unchecked.
        chkSim.Enabled = Data.oSys.GetKeyPresent
        chkSim.Checked = False
        ' OpenStpFile adds verification workers to this list, so it must exist before any file is
        ' opened.
        WorkerThreads = New List(Of BackgroundWorker)
    End Sub
#End Region

#Region " Event Handlers "
    ''' <summary>
    ''' Runs on oStp.CompleteReload and does nothing unless a file name is set. It reloads that file
    ''' into the viewer, then rebuilds extra geometry, lists, checkboxes and tabs. With
    ''' preserve_view it keeps the zoom captured beforehand; otherwise it resets the view checkboxes
    ''' and mouse mode and zooms to fit.
    ''' </summary>
    Private Sub DoCompleteReload(ByVal sender As Object, ByVal preserve_view As Boolean) Handles oStp.CompleteReload
        Dim oldzoom As Double
        Dim strFile As String
        DoWaitCursor()
        If Not oStp Is Nothing And oStp.strFileName <> "" Then
            ' Captured before LoadSTEPFile so it can be put back when preserve_view is set.
            oldzoom = ctlView.Zoom
            DoStatus("Refreshing Geometry ...")
            strFile = oStp.strFileName
            ctlView.LoadSTEPFile(strFile)
            HideAllWorkpieces()
            LoadExtraGeometry()
            DoStatus(String.Empty)
            DoStatus("Refreshing Content Lists ...")

            oStp.NotifyFileLoaded(Me)

            HideViewNotice()
            RefreshRunControls()
            RefreshPartCheckboxes()
            RefreshDatumCheckboxes()
            If preserve_view Then
                ctlView.Zoom = oldzoom
            Else
                chkTool.CheckState = CheckState.Checked
                chkAsIs.CheckState = CheckState.Unchecked
                chkToBe.CheckState = CheckState.Checked
                chkDelta.CheckState = CheckState.Unchecked
                chkAnnotations.CheckState = CheckState.Checked
                ViewMode = STEPNCLib.GeomView.MouseModeValue.mmSelectAny
                ZoomAll()
            End If

            ' Designs made from a plain STEP file open on part properties; all others open on
            ' workplans.
            If oStp.oApt.MadeFromStepFile Then
                tabsProg.SelectedTab = tabPartProp
            Else
                tabsProg.SelectedTab = tabWorkplans
            End If
            ' Only when nothing is selected yet, so an exec already chosen (for example by an STRL
            ' restore) is kept.
            If treeWorkplans.SelectedExec = 0 Then
                treeWorkplans.OpenFirstSignificantWorkingstep()
            End If
            TabsNotifySelected()
        End If
        DoDefaultCursor()
    End Sub

    Public Sub OpenFirstSignificantWorkingstep()
        treeWorkplans.OpenFirstSignificantWorkingstep()
    End Sub

    Public Function FindFirstSignificantWorkingstep() As Long
        Return treeWorkplans.FindFirstSignificantWorkingstep()
    End Function

    ''' <summary>
    ''' A lighter refresh than DoCompleteReload: the viewer reloads its current geometry without
    ''' re-reading the file or opening a tab. A viewer failure only sets a status message, and the
    ''' notice, run controls and checkbox refresh still run.
    ''' </summary>
    Private Sub DoGeometryReload(ByVal sender As Object) Handles oStp.GeometryReload
        If oStp Is Nothing Then Return
        If Not oStp.HasData Then Return
        DoWaitCursor()
        DoStatus("Refreshing Geometry ...")
        Try
            ctlView.Reload()
            HideAllWorkpieces()
            LoadExtraGeometry()
            ctlView.Refresh()
            DoStatus(String.Empty)
        Catch ex As Exception
            DoStatus("Internal Problems Refreshing Geometry ...")
        End Try

        HideViewNotice()
        RefreshRunControls()
        RefreshPartCheckboxes()
        RefreshDatumCheckboxes()

        DoDefaultCursor()
    End Sub

    ''' <summary>
    ''' Halts the viewer's background work before oStp alters the geometry it reads.
    ''' </summary>
    Private Sub DoGeometryChanging(ByVal sender As Object) Handles oStp.GeometryChanging
        ctlView.StopBackgroundJobs()
    End Sub

    ''' <summary>
    ''' Drops the viewer's cached toolpaths and forwards PositionChanged with the original sender,
    ''' not Me.
    ''' </summary>
    Private Sub DoToolpathRefresh(ByVal sender As Object) Handles oStp.ToolpathRefresh
        ctlView.InvalidateToolpaths()
        RaiseEvent PositionChanged(sender)
    End Sub
#End Region

#Region " Public Tab Delegates "
    ''' <summary>
    ''' Forwards to the four property and workplan trees in a fixed order; TabsNotifySelected below
    ''' does the same for selection.
    ''' </summary>
    Public Sub TabsShowDefault()
        treeWorkplans.ShowDefault()
        treePartProp.ShowDefault()
        treeFeatureProp.ShowDefault()
        treeToolProp.ShowDefault()
    End Sub

    Public Sub TabsNotifySelected()
        treeWorkplans.NotifySelected()
        treePartProp.NotifySelected()
        treeFeatureProp.NotifySelected()
        treeToolProp.NotifySelected()
    End Sub
#End Region

#Region " Non-Public Methods "
    ''' <summary>
    ''' Silently does nothing when no StatusLabel is attached. Owner.Refresh repaints the strip at
    ''' once, because callers keep the UI thread busy with loading right after setting the text.
    ''' </summary>
    Private Sub DoStatus(ByVal strmsg As String)
        If StatusLabel Is Nothing Then Return
        StatusLabel.Text = strmsg
        StatusLabel.Owner.Refresh()
    End Sub

    Public Sub DoViewNotice(ByVal strmsg As String)
        lblView.Visible = True
        lblView.Text = strmsg
    End Sub

    Public Sub HideViewNotice()
        lblView.Visible = False
    End Sub

    Public Sub DoWaitCursor()
        Me.Cursor = Cursors.WaitCursor
    End Sub

    Public Sub DoDefaultCursor()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The oStp guard skips splitter moves that happen during layout before Initialize, so only
    ''' later user moves are saved.
    ''' </summary>
    Private Sub MainSplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        If oStp Is Nothing Then Return
        UserSettings.SaveDword("Settings", "Tree Width", SplitContainer1.SplitterDistance)
    End Sub
#End Region

#Region " Public Methods "
    ''' <summary>
    ''' Cancel in the save prompt returns before anything changes. Otherwise the simulation is
    ''' stopped and the old position recorded before OpenNew replaces the design.
    ''' </summary>
    Public Sub NewProject()
        Dim dlgres As DialogResult
        dlgres = Me.PromptToSaveChanges()
        If dlgres = DialogResult.Cancel Then Return
        Me.Cursor = Cursors.WaitCursor
        Me.Refresh()
        DoMoveSim(False)
        ' Must run before the design changes, because it reads the viewer position and workplan
        ' tree of the design still loaded.
        STRLCapture()
        RaiseEvent PositionUnknown(Me)
        ctlView.Reset()
        ctlView.DisplayInProcessShell = False
        ctlView.TransparentInProcessShell = False
        DoStatus("Creating New Project ...")
        oStp.OpenNew()
        oStp.NotifyCompleteReload(Me, False, False)
        DoStatus(String.Empty)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Any exception in the whole sequence ends in one generic message box; the cursor and status
    ''' are reset afterwards in every case.
    ''' </summary>
    Public Sub OpenStpFile(ByVal strFile As String)
        Dim viewt As Double
        Dim viewwp As Long, viewexec As Long, viewseq As Long
        Try
            DoMoveSim(False)
            Dim dlgres As DialogResult
            dlgres = Me.PromptToSaveChanges()
            If dlgres = DialogResult.Cancel Then Return
            Me.Cursor = Cursors.WaitCursor
            Me.Refresh()

            STRLCapture()
            RaiseEvent PositionUnknown(Me)
            ctlView.Reset()
            ctlView.DisplayInProcessShell = False
            ctlView.TransparentInProcessShell = False
            DoStatus("Reading " & strFile)
            ' The extension test ignores case, so "PART.224" and "part.224" both open as AP224;
            ' every other extension opens as STEP-NC.
            If Path.GetExtension(strFile).Equals(".224", StringComparison.InvariantCultureIgnoreCase) Then
                oStp.OpenAsAP224(strFile)
            Else
                oStp.OpenAsSTEPNC(strFile)
            End If
            ' Without a key, simulation is disabled. Earlier verification workers are asked to
            ' cancel (CancelAsync only requests it), and a new worker checks this file in the
            ' background and is kept in WorkerThreads.
            If Not oStp.oSys.GetKeyPresent Then
                chkSim.Enabled = False
                If WorkerThreads.Count > 0 Then
                    For Each w As BackgroundWorker In WorkerThreads
                        w.CancelAsync()
                    Next w
                End If
                Dim checkit As New BackgroundWorker With {.WorkerSupportsCancellation = True}
                AddHandler checkit.DoWork, AddressOf VerifySignature_DoWork
                AddHandler checkit.RunWorkerCompleted, AddressOf VerifySignature_RunWorkerCompleted
                checkit.RunWorkerAsync(strFile)
                WorkerThreads.Add(checkit)
            End If

            oStp.NotifyCompleteReload(Me, False, False)

            RaiseEvent ViewModeChanged(Me)

            ' A nonzero return means the file carried a saved position: its sequence node is shown
            ' and the viewer is moved to the saved parameter t.
            If oStp.oFind.Opened238Strl(viewwp, viewseq, viewexec, viewt) <> 0 Then
                DoStatus("Restoring Saved STRL")
                treeWorkplans.ShowNodeForID(viewseq)
                ctlView.SetT(viewt)
            End If
            ' The navigation text is replaced only when the URL is non-blank after trimming.
            If oStp.oApt.URLHas Then
                Dim url As String
                url = oStp.oApt.URLGet
                If url.Trim.Length <> 0 Then
                    Main.nav_text.Text = url
                End If
            End If
            ForceRenderRawpiece()

        Catch ex As Exception
            MessageBox.Show("Problems loading " & strFile, "Problems loading", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        Me.Cursor = Cursors.Default
        DoStatus(String.Empty)
    End Sub

    ''' <summary>
    ''' Counterpart to STRLCapture, run after the reload so the node lookup and SetT apply to the
    ''' design now loaded. Unlike OpenStpFile, it always overwrites the navigation text, even with
    ''' an empty URL.
    ''' </summary>
    Private Sub STRLRestore()
        Dim viewt As Double
        Dim viewwp As Long, viewexec As Long, viewseq As Long

        If oStp.oApt.STRLRestore(viewwp, viewseq, viewexec, viewt) <> 0 Then
            treeWorkplans.ShowNodeForID(viewseq)
            ctlView.SetT(viewt)
        End If
        Main.nav_text.Text = oStp.oApt.URLGet
    End Sub

    ''' <summary>
    ''' Records where the viewer is in the current design: the exec id and parameter t from
    ''' GetCurrentPos, the current toolpath, and the workplan owning that exec's tree node. A
    ''' failure is only shown in the status bar, so navigation goes on without a recorded position.
    ''' </summary>
    Private Sub STRLCapture()
        If Not oStp.HasData Then Return
        Dim view_x As Double, view_y As Double, view_z As Double
        Dim view_xt As Double, view_yt As Double, view_zt As Double
        Dim view_d As Double, view_mp As Double
        Dim view_ai As Double
        Dim view_ap As Double
        Dim view_ag As Long, view_as As Long
        Dim view_f As Long, view_t As Double

        Try
            Call ctlView.GetCurrentPos(view_f, view_t, view_x, view_y, view_z, _
                                                   view_xt, view_yt, view_zt, _
                                                   view_d, view_ai, view_mp)

            view_ag = ctlView.GetCurrentToolpath()
            view_ap = ctlView.GetCurrentToolpathParam()
            view_as = treeWorkplans.WorkplanForNode(treeWorkplans.FindNodeForID(view_f))
            oStp.oApt.STRLCapture(view_as, view_f, view_ag, view_t)
        Catch ex As Exception
            DoStatus("Problems capturing position")
        End Try
    End Sub

    ''' <summary>
    ''' Builds STRL text for the current position instead of storing it, and returns an empty string
    ''' with no data or on failure.
    ''' </summary>
    Public Function STRLCaptureAsText() As String
        If Not oStp.HasData Then Return String.Empty
        Dim view_x As Double, view_y As Double, view_z As Double
        Dim view_xt As Double, view_yt As Double, view_zt As Double
        Dim view_d As Double, view_mp As Double
        Dim view_ai As Double
        Dim view_ap As Double
        Dim view_ag As Long, view_as As Long
        Dim view_f As Long, view_t As Double
        Dim ret As String

        Try
            view_as = 0
            view_f = 0
            Call ctlView.GetCurrentPos(view_f, view_t, view_x, view_y, view_z, _
                                                   view_xt, view_yt, view_zt, _
                                                   view_d, view_ai, view_mp)

            view_ag = ctlView.GetCurrentToolpath()
            view_ap = ctlView.GetCurrentToolpathParam()
            ' When the viewer has no current exec, the tree selection is used. A program-structure
            ' id becomes the workplan with no exec; for example, a selected workplan 57 gives
            ' view_as = 57 and view_f = 0.
            If view_f = 0 Then
                view_f = treeWorkplans.SelectedExec()
                If oStp.oFind.IsProgramStructure(view_f) Then
                    view_as = view_f
                    view_f = 0
                End If
            End If
            ' For a real exec, its workplan is found through its node in the workplan tree.
            If view_f <> 0 Then
                view_as = treeWorkplans.WorkplanForNode(treeWorkplans.FindNodeForID(view_f))
            End If
            ret = oStp.oApt.SetNameCreateSTRL(view_as, view_f, view_ag, view_t)
        Catch ex As Exception
            DoStatus("Problems capturing position")
            ret = String.Empty
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' OpenBack, OpenForward and OpenItemAt share one shape and differ only in the oStp move call
    ''' and the error text.
    ''' </summary>
    Public Sub OpenBack()
        Try
            DoMoveSim(False)
            Me.Cursor = Cursors.WaitCursor
            Me.Refresh()
            STRLCapture()
            RaiseEvent PositionUnknown(Me)
            ctlView.Reset()
            oStp.MoveBack()
            oStp.NotifyCompleteReload(Me, False, False)
            RaiseEvent ViewModeChanged(Me)
            STRLRestore()
        Catch ex As Exception
            MessageBox.Show("Problems moving to previous design", "Change Design", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        Me.Cursor = Cursors.Default
        DoStatus(String.Empty)
    End Sub

    Public Sub OpenForward()
        Try
            DoMoveSim(False)
            Me.Cursor = Cursors.WaitCursor
            Me.Refresh()
            STRLCapture()
            RaiseEvent PositionUnknown(Me)
            ctlView.Reset()
            oStp.MoveForward()
            oStp.NotifyCompleteReload(Me, False, False)
            RaiseEvent ViewModeChanged(Me)
            STRLRestore()
        Catch ex As Exception
            MessageBox.Show("Problems moving to next design", "Change Design", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        Me.Cursor = Cursors.Default
        DoStatus(String.Empty)
    End Sub

    Public Sub OpenItemAt(ByVal idx As Integer)
        Try
            DoMoveSim(False)
            Me.Cursor = Cursors.WaitCursor
            Me.Refresh()
            STRLCapture()
            RaiseEvent PositionUnknown(Me)
            ctlView.Reset()
            oStp.MoveToItemAt(idx)
            oStp.NotifyCompleteReload(Me, False, False)
            RaiseEvent ViewModeChanged(Me)
            STRLRestore()
        Catch ex As Exception
            MessageBox.Show("Problems moving to different design", "Change Design", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        Me.Cursor = Cursors.Default
        DoStatus(String.Empty)
    End Sub

    ''' <summary>
    ''' Unlike the other Open methods, it neither records nor restores an STRL position, so the
    ''' viewer position is not carried across the refresh.
    ''' </summary>
    Public Sub OpenRefresh()
        Try
            DoMoveSim(False)
            Me.Cursor = Cursors.WaitCursor
            Me.Refresh()
            RaiseEvent PositionUnknown(Me)
            ctlView.Reset()
            oStp.OpenRefresh()
            oStp.NotifyCompleteReload(Me, False, False)
            RaiseEvent ViewModeChanged(Me)
        Catch ex As Exception
            MessageBox.Show("Problems refreshing design", "Refresh Design", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        Me.Cursor = Cursors.Default
        DoStatus(String.Empty)
    End Sub

    Public Sub OpenFollowLink(ByVal nId As Long)
        Try
            DoMoveSim(False)
            Me.Cursor = Cursors.WaitCursor
            Me.Refresh()
            STRLCapture()

            RaiseEvent PositionUnknown(Me)
            ctlView.Reset()
            ' A zero return means the link did not resolve; the throw sends it to the shared error
            ' message before the design is reloaded.
            If oStp.oApt.SetNameHitSTRL(nId) = 0 Then Throw New Exception()
            oStp.ChangedDesign()
            oStp.NotifyCompleteReload(Me, False, False)
            RaiseEvent ViewModeChanged(Me)
            STRLRestore()
        Catch ex As Exception
            MessageBox.Show("Problems following STRL Link", "Follow STRL", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        Me.Cursor = Cursors.Default
        DoStatus(String.Empty)
    End Sub

    ''' <summary>
    ''' Same flow as OpenFollowLink, but the design is chosen from STRL text; only an exception from
    ''' OpenUsingSTRL stops it.
    ''' </summary>
    Public Sub OpenSTRLText(ByVal strl As String)
        Try
            DoMoveSim(False)
            Me.Cursor = Cursors.WaitCursor
            Me.Refresh()
            STRLCapture()

            RaiseEvent PositionUnknown(Me)
            ctlView.Reset()
            oStp.oApt.OpenUsingSTRL(strl)
            oStp.ChangedDesign()
            oStp.NotifyCompleteReload(Me, False, False)
            RaiseEvent ViewModeChanged(Me)
            STRLRestore()
        Catch ex As Exception
            MessageBox.Show("Problems following STRL Link", "Follow STRL", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        Me.Cursor = Cursors.Default
        DoStatus(String.Empty)
    End Sub

    ''' <summary>
    ''' Without changes it returns No and shows no dialog. Yes saves before returning, No returns
    ''' without saving, and callers treat Cancel as abort.
    ''' </summary>
    Public Function PromptToSaveChanges() As DialogResult
        Dim dlgres As DialogResult
        If oStp.HasChanges() Then
            dlgres = MessageBox.Show("Do you want to save your current project?", "Save Changes?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If dlgres = DialogResult.Yes Then oStp.Save()

            Return dlgres
        Else
            Return System.Windows.Forms.DialogResult.No
        End If
    End Function
#End Region

End Class
