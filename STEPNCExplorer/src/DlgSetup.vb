' A dialog that adds, modifies or deletes the setup placement of a workplan, either from typed
' origin, axis and reference values or from faces picked in the 3D view. Initialize must run
' first: it binds the control and its data, switches the view to face picking, subscribes to pick
' and view-mode events, and fills the text boxes with the stored setup or a default placement. OK
' and Delete write through the data object and then ask the control to refresh the tree. Closing
' restores the earlier view mode and unsubscribes.
Option Strict Off
Option Explicit On
Friend Class DlgSetup
    Inherits System.Windows.Forms.Form
    Private oStp As StpData
    Private oCtl As CtlSTEPNCExplore
    ''' <summary>
    ''' Workplan id. It stays 0 when Initialize exits early, so OK and Delete then write nothing and
    ''' closing does not touch the view mode.
    ''' </summary>
    Private nId As Long
    ''' <summary>
    ''' Chooses between updating and creating a setup, and sets whether Delete is shown.
    ''' </summary>
    Private bHasSetup As Boolean
    ''' <summary>
    ''' View mode in effect before the dialog forced face picking; it is put back when the form
    ''' closes.
    ''' </summary>
    Private saved_viewmode As STEPNCLib.GeomView.MouseModeValue

    Public Sub Initialize(ByRef ctl As CtlSTEPNCExplore, ByVal wp As Long)
        oStp = ctl.Data
        oCtl = ctl
        If wp = 0 Then Exit Sub
        If Not oStp.oFind.IsWorkplan(wp) Then Exit Sub
        ' The mode is saved only after the workplan check passes, which matches the nId test in
        ' DlgFormClosing.
        saved_viewmode = oCtl.ViewMode
        oCtl.ViewMode = STEPNCLib.GeomView.MouseModeValue.eVMPickFace
        ' This is called once directly so the toolbar already shows pick-face as checked before
        ' any ViewModeChanged event arrives.
        ViewModeChanged(Me)
        AddHandler oCtl.ViewCtl.PickFace, AddressOf ViewPickFace
        AddHandler oCtl.ViewModeChanged, AddressOf ViewModeChanged
        lstFace.Initialize(ctl)
        lstFace.Label = "Pick Z, Y, then X face"
        lstFace.EnableAddNearby = False
        optFaces.Checked = True
        nId = wp
        bHasSetup = oStp.oFind.IsWorkplanWithSetup(nId)
        ' The defaults are origin 0,0,0 (oy and oz start at zero), axis 0,0,1 and reference 1,0,0.
        ' They are replaced by the stored values when a setup exists.
        Dim ox As Double = 0.0#, oy As Double, oz As Double
        Dim zx As Double = 0.0#, zy As Double = 0.0#, zz As Double = 1.0#
        Dim rx As Double = 1.0#, ry As Double = 0.0#, rz As Double = 0.0#
        If bHasSetup Then
            oStp.oApt.WorkplanSetupGet(nId, ox, oy, oz, zx, zy, zz, rx, ry, rz)
            cmdOK.Text = "Modify"
        Else
            cmdOK.Text = "Add"
        End If
        cmdDelete.Visible = bHasSetup
        txtStockLocationX.Text = CStr(ox)
        txtStockLocationY.Text = CStr(oy)
        txtStockLocationZ.Text = CStr(oz)
        txtAxisX.Text = CStr(zx)
        txtAxisY.Text = CStr(zy)
        txtAxisZ.Text = CStr(zz)
        txtRefX.Text = CStr(rx)
        txtRefY.Text = CStr(ry)
        txtRefZ.Text = CStr(rz)
    End Sub

    Private Sub DlgFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Each cleanup step still runs if an earlier one fails, for example when Initialize
        ' returned before the handlers were added.
        On Error Resume Next
        If nId <> 0 Then oCtl.ViewMode = saved_viewmode
        RemoveHandler oCtl.ViewCtl.PickFace, AddressOf ViewPickFace
        RemoveHandler oCtl.ViewModeChanged, AddressOf ViewModeChanged
    End Sub

    Private Sub ViewPickFace(ByVal sender As Object, ByVal e As STEPNCLib.GeomView.PickGeomEventArgs)
        ' A face that cannot be added is only reported on the status line. Focus then goes back to
        ' the dialog after the click in the view.
        If Not lstFace.AddFace(e.eid) Then
            Main.DoStatus("Problems adding Face #" & e.eid)
        End If
        Me.Focus()
    End Sub

    Private Sub lstFace_EnablePickClick(ByVal sender As System.Object) Handles lstFace.EnablePickClick
        oCtl.ViewMode = STEPNCLib.GeomView.MouseModeValue.eVMPickFace
    End Sub
    Private Sub ViewModeChanged(ByVal sender As Object)
        Dim mode As STEPNCLib.GeomView.MouseModeValue = oCtl.ViewMode
        tb_rotate.Checked = (mode = STEPNCLib.GeomView.MouseModeValue.eVTRotate)
        tb_pan.Checked = (mode = STEPNCLib.GeomView.MouseModeValue.eVTPan)
        tb_pickface.Checked = (mode = STEPNCLib.GeomView.MouseModeValue.eVMPickFace)
    End Sub
    Private Sub Orbit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_rotate.Click
        oCtl.ViewMode = STEPNCLib.GeomView.MouseModeValue.eVTRotate
    End Sub
    Private Sub Pan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_pan.Click
        oCtl.ViewMode = STEPNCLib.GeomView.MouseModeValue.eVTPan
    End Sub
    Private Sub PickFace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_pickface.Click
        oCtl.ViewMode = STEPNCLib.GeomView.MouseModeValue.eVMPickFace
    End Sub

    Private Sub optCoords_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCoords.CheckedChanged, optFaces.CheckedChanged
        SetOptionEnable()
    End Sub
    Private Sub SetOptionEnable()
        ' Only one input mode is enabled at a time: the coordinate table in coordinate mode, or
        ' the face list and view toolbar in face mode. The comparisons skip assignments that would
        ' change nothing.
        Dim bVal As Boolean = optCoords.Checked
        If tblCoords.Enabled <> bVal Then tblCoords.Enabled = bVal
        If lstFace.Enabled <> Not bVal Then lstFace.Enabled = Not bVal
        If strip_viewmode.Enabled <> Not bVal Then strip_viewmode.Enabled = Not bVal
    End Sub

    ''' <summary>
    ''' The text is parsed with TryParse. On failure the box's tooltip names the field in the
    ''' warning, the box gets focus, and the exception stops SavePlacement at the first bad field.
    ''' </summary>
    Private Function GetValue(ByVal tb As TextBox) As Double
        Dim value As Double
        If Not Double.TryParse(tb.Text, value) Then
            Dim name As String = "numeric value"
            name = tips.GetToolTip(tb)
            MessageBox.Show("Please specify a numeric value for " & name, "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            tb.Focus()
            Throw New System.Exception("bad value")
        End If
        Return value
    End Function

    Private Function SavePlacement() As Boolean
        If optFaces.Checked Then
            ' Two faces are accepted, for the case of a cylinder, so only fewer than two are
            ' rejected.
            If lstFace.Count < 2 Then
                MessageBox.Show("Please pick three intersecting faces (or two with a cylinder)", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            oStp.oTol.WorkplanSetupPlacementUsingFaces(nId, lstFace(0), lstFace(1), lstFace(2))
        Else
            Dim ox As Double, oy As Double, oz As Double
            Dim xx As Double, xy As Double, xz As Double
            Dim zx As Double, zy As Double, zz As Double
            ' Fields are read as origin, then axis, then reference, and any failure returns False
            ' with nothing written.
            Try
                ox = GetValue(txtStockLocationX)
                oy = GetValue(txtStockLocationY)
                oz = GetValue(txtStockLocationZ)
                zx = GetValue(txtAxisX)
                zy = GetValue(txtAxisY)
                zz = GetValue(txtAxisZ)
                xx = GetValue(txtRefX)
                xy = GetValue(txtRefY)
                xz = GetValue(txtRefZ)
            Catch ex As Exception
                Return False
            End Try
            ' An existing setup is updated in place, otherwise a new one is created. The face path
            ' above does not make this choice.
            If bHasSetup Then
                oStp.oApt.WorkplanSetupPut(nId, ox, oy, oz, zx, zy, zz, xx, xy, xz)
            Else
                oStp.oApt.WorkplanSetup(nId, ox, oy, oz, zx, zy, zz, xx, xy, xz)
            End If
        End If
        oCtl.TreeExecPlacementChanged(nId)
        Return True
    End Function

    Private Function DeletePlacement() As Boolean
        If bHasSetup Then
            oStp.oApt.WorkplanSetupDelete(nId)
            oCtl.TreeExecPlacementChanged(nId)
        End If
        Return True
    End Function

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' OK is set first and reset to None when saving fails, so the dialog stays open for
        ' correction.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        If nId = 0 Then Exit Sub
        If SavePlacement() Then Me.Close() Else Me.DialogResult = System.Windows.Forms.DialogResult.None
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Delete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        ' Delete still reports OK when no setup existed, since DeletePlacement always returns
        ' True.
        If nId = 0 Then Exit Sub
        If DeletePlacement() Then Me.Close()
    End Sub

End Class
