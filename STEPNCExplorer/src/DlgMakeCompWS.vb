' Builds a frame definition or a compensation workingstep from three faces picked in the shared
' geometry view, and inserts it into workplan insert_wp at insert_idx. Initialize saves the view's
' mouse mode, switches it to face selection and subscribes to pick and mode-change events.
' FormClosing undoes all three steps. Face picks fill Face1, Face2 and Face3 in order.
' OKButton_Click checks the inputs and calls oTol. When that call returns a nonzero id, it marks
' the data changed and sends reload and focus notifications.
Option Strict Off
Option Explicit On
Imports System

Partial Friend Class DlgMakeCompWS
    Inherits System.Windows.Forms.Form
    Private oCtl As CtlSTEPNCExplore
    Private oStp As StpData
    ''' <summary>
    ''' Holds the mouse mode that was active before the dialog opened; Cancel and FormClosing put it
    ''' back.
    ''' </summary>
    Private saved_viewmode As STEPNCLib.GeomView.MouseModeValue
    Private is_frameref As Boolean
    ''' <summary>
    ''' insert_wp and insert_idx are passed unchanged to whichever oTol insert call runs on OK.
    ''' </summary>
    Private insert_wp As Int64
    Private insert_idx As Int64


    ''' <summary>
    ''' Combo box item that pairs an executable id with its name. ToString gives the visible text,
    ''' so id 42 with name "Setup A" shows as "#42 Setup A". OKButton_Click reads ID back from the
    ''' selected item.
    ''' </summary>
    Private Class ParamName
        Public ID As Int64
        Public Desc As String

        Public Sub New(ByVal nId As Int64, ByVal desc As String)
            Me.ID = nId
            Me.Desc = desc
        End Sub

        Public Overrides Function ToString() As String
            Return String.Format("#{0} {1}", ID, Desc)
        End Function
    End Class

    Private Sub Initialize(ByRef ctl As CtlSTEPNCExplore, ByVal fref As Boolean, ByVal nWPID As Int64, ByVal nWPIdx As Int64)
        oCtl = ctl
        oStp = ctl.Data
        oCtl.ViewCtl.ClearSelection()
        Face1.Initialize(ctl)
        Face2.Initialize(ctl)
        Face3.Initialize(ctl)
        ' Making Face1 the only pick-enabled slot sends the first face pick to Face1.
        Me.SetFaceActive(Me.Face1)

        Me.saved_viewmode = oCtl.ViewMode
        oCtl.ViewMode = STEPNCLib.GeomView.MouseModeValue.CTL_MOUSE_FACE_SELECT
        ' Called directly because the mode-change handler is only attached below, after the mode
        ' was already switched; this syncs the toolbar check states.
        ViewModeChanged(Me)
        AddHandler oCtl.ViewCtl.PickFace, AddressOf ViewPickFace
        AddHandler oCtl.ViewModeChanged, AddressOf ViewModeChanged

        Me.is_frameref = fref
        insert_wp = nWPID
        insert_idx = nWPIdx

        ' In frame-definition mode the setup and reference groups are hidden and their combos stay
        ' empty.
        grpRef.Visible = Not is_frameref
        grpSetup.Visible = Not is_frameref
        If is_frameref = True Then
            Text = "Insert Frame Definition"
        Else
            Text = "Insert Compensation Workingstep"
            Dim default_idx As Integer = 0
            Dim s As Int64
            ' The best-guess setup is preselected. If no listed setup matches, default_idx stays 0
            ' and the first setup is selected.
            Dim nSelection As Int64 = Me.oStp.oApt.GetSetupBestGuessForExecutable(nWPID)
            For s = 0 To oStp.oApt.GetSetupAllCount - 1
                Dim setup_id As Int64 = Me.oStp.oApt.GetSetupAllNext(s)
                cbSetup.Items.Add(New ParamName(setup_id, Me.oStp.oFind.GetExecutableName(setup_id)))
                If nSelection = setup_id Then
                    default_idx = cbSetup.Items.Count - 1
                End If

            Next
            ' Setting SelectedIndex on an empty combo would throw, hence the count check.
            If cbSetup.Items.Count > 0 Then cbSetup.SelectedIndex = default_idx


            nSelection = Me.oStp.oApt.GetFrameDefinitionBestGuessForExecutable(nWPID)
            default_idx = 0
            For emp As Int64 = 0 To oStp.oApt.GetFrameDefinitionCount - 1
                Dim empId As Int64 = Me.oStp.oApt.GetFrameDefinitionAllNext(emp)
                cbRef.Items.Add(New ParamName(empId, Me.oStp.oFind.GetExecutableName(empId)))
                If nSelection = empId Then
                    default_idx = cbRef.Items.Count - 1
                End If
            Next
            If cbRef.Items.Count > 0 Then cbRef.SelectedIndex = default_idx
        End If
    End Sub

    Public Sub InitializeFrameRef(ByRef ctl As CtlSTEPNCExplore, ByVal nWPID As Int64, ByVal nWPIdx As Int64)
        Initialize(ctl, True, nWPID, nWPIdx)
    End Sub

    Public Sub InitializeComp(ByRef ctl As CtlSTEPNCExplore, ByVal nWPID As Int64, ByVal nWPIdx As Int64)
        Initialize(ctl, False, nWPID, nWPIdx)
    End Sub

    ''' <summary>
    ''' On Error Resume Next lets each restore step run even if an earlier one raises.
    ''' </summary>
    Private Sub DlgMakeCompWS_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        oCtl.ViewMode = saved_viewmode
        RemoveHandler oCtl.ViewCtl.PickFace, AddressOf ViewPickFace
        RemoveHandler oCtl.ViewModeChanged, AddressOf ViewModeChanged
    End Sub

    ''' <summary>
    ''' Each pick goes to the pick-enabled slot. Filling Face1 or Face2 moves the active slot on to
    ''' the next one. Face3 stays active, so later picks replace it. If no slot is enabled, Face1
    ''' takes the pick.
    ''' </summary>
    Private Sub ViewPickFace(ByVal sender As Object, ByVal e As STEPNCLib.GeomView.PickGeomEventArgs)
        If Face3.EnablePick = True Then
            Face3.FaceID = e.eid
        ElseIf Face2.EnablePick = True Then
            Face2.FaceID = e.eid
            Me.SetFaceActive(Me.Face3)
        Else
            Face1.FaceID = e.eid
            Me.SetFaceActive(Me.Face2)
        End If
        ' Returns keyboard focus to the dialog after the click in the view.
        Me.Focus()
    End Sub

    Private Sub Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        oCtl.ViewMode = saved_viewmode
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        ' A FaceID of 0 means the slot is unset. Focus is set for slots 3, 2, 1 in that order, so
        ' focus ends on the lowest-numbered empty slot.
        If ((Face1.FaceID = 0) Or (Face2.FaceID = 0) Or (Face3.FaceID = 0)) = True Then
            MessageBox.Show("Please specify three faces", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            If Face3.FaceID = 0 Then
                Face3.Focus()
            End If
            If Face2.FaceID = 0 Then
                Face2.Focus()
            End If
            If Face1.FaceID = 0 Then
                Face1.Focus()
            End If
            Exit Sub
        End If
        Dim nNewWP As Int64 = 0
        If is_frameref Then
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Me.Refresh()
            oCtl.ViewCtl.ClearSelection()
            nNewWP = Me.oStp.oTol.CompensationWorkingstepFrameDefinition(insert_wp, insert_idx, txtName.Text, Face1.FaceID, Face2.FaceID, Face3.FaceID)
        Else
            Dim nFrameDefID As Int64 = 0
            If Me.cbRef.SelectedItem IsNot Nothing Then
                ' nFrameDefID stays 0 when nothing is selected, so an empty combo triggers the
                ' message below.
                nFrameDefID = CType(cbRef.SelectedItem, ParamName).ID
            End If
            If nFrameDefID = 0 Then
                MessageBox.Show("Please specify a reference frame", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            Dim nSetupID As Int64 = 0
            If Me.cbSetup.SelectedItem IsNot Nothing Then
                nSetupID = CType(cbSetup.SelectedItem, ParamName).ID
            End If
            If nSetupID = 0 Then
                MessageBox.Show("Please specify a setup ID", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Me.Refresh()
            oCtl.ViewCtl.ClearSelection()
            nNewWP = Me.oStp.oTol.CompensationWorkingstepSetup(insert_wp, insert_idx, txtName.Text, nSetupID, nFrameDefID, Face1.FaceID, Face2.FaceID, Face3.FaceID)
        End If
        ' A zero id skips change marking and notifications, but the dialog still closes with OK.
        If nNewWP <> 0 Then
            Me.oStp.Changed()
            Me.oStp.NotifyExecReload(Me, True)
            Me.oStp.NotifyGeometryReload(Me, True)
            Me.oStp.NotifyFocusOnExec(Me, nNewWP)
        End If
        ' The cursor is reset before closing, whichever branch ran.
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Mirrors the view's mouse mode onto the three toolbar toggles. Any other mode leaves all
    ''' three unchecked.
    ''' </summary>
    Private Sub ViewModeChanged(ByVal sender As Object)
        Dim m As STEPNCLib.GeomView.MouseModeValue = oCtl.ViewMode
        tb_rotate.Checked = (m = STEPNCLib.GeomView.MouseModeValue.CTL_MOUSE_VIEW_ROTATE)
        tb_pan.Checked = (m = STEPNCLib.GeomView.MouseModeValue.CTL_MOUSE_VIEW_PAN)
        tb_pickface.Checked = (m = STEPNCLib.GeomView.MouseModeValue.CTL_MOUSE_FACE_SELECT)
    End Sub

    Private Sub Orbit_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles tb_rotate.Click
        oCtl.ViewMode = STEPNCLib.GeomView.MouseModeValue.CTL_MOUSE_VIEW_ROTATE
    End Sub

    Private Sub Pan_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles tb_pan.Click
        oCtl.ViewMode = STEPNCLib.GeomView.MouseModeValue.CTL_MOUSE_VIEW_PAN
    End Sub

    Private Sub PickFace_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles tb_pickface.Click
        oCtl.ViewMode = STEPNCLib.GeomView.MouseModeValue.CTL_MOUSE_FACE_SELECT
    End Sub

    ''' <summary>
    ''' Keeps exactly one face slot pick-enabled. ViewPickFace uses this to decide where a pick
    ''' goes.
    ''' </summary>
    Private Sub SetFaceActive(ByVal obj As STEPNCExplorer.CtlFaceSingle)
        Face1.EnablePick = False
        Face2.EnablePick = False
        Face3.EnablePick = False
        obj.EnablePick = True
    End Sub

    ''' <summary>
    ''' Clicking a slot's enable control sends the next face pick to that slot, so a face can be
    ''' re-picked out of order.
    ''' </summary>
    Private Sub Face1_EnablePickClick1(ByVal sender As Object) Handles Face3.EnablePickClick, Face2.EnablePickClick, Face1.EnablePickClick
        SetFaceActive(CType(sender, CtlFaceSingle))
    End Sub
End Class
