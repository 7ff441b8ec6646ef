' Lets the user pick three faces to move and three faces to align them to in the 3D view, then
' repositions a chosen workpiece using those faces. Initialize must run before the dialog is
' shown: it switches the view to face picking and subscribes to the view's pick and mode events,
' and FormClosing restores the saved mode and unsubscribes. Each picked face goes to whichever
' list has EnablePick set. OK validates both lists and the workpiece choice, then calls the
' placement routine between change and reload notifications.
Option Strict On
Option Explicit On

Friend Class DlgAlignByFace
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False before saving the view mode or adding handlers when there are fewer than two
    ''' workpieces, so nothing needs undoing in that case.
    ''' </summary>
    Public Function Initialize(ByRef ctl As CtlSTEPNCExplore) As Boolean
        oCtl = ctl
        oStp = ctl.Data
        If oStp.oFind.GetWorkpieceCount < 2 Then
            MessageBox.Show("The project must contain at least two workpieces to align to each other", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' Kept so FormClosing can put the view back into the mode it had before the dialog opened.
        saved_viewmode = oCtl.ViewMode
        oCtl.ViewMode = STEPNCLib.GeomView.MouseModeValue.MODE_PICK_FACE
        ' Called directly because the mode-change handler is attached only below, so the toolbar
        ' buttons would otherwise not reflect the mode just set.
        ViewModeChanged(Me)
        AddHandler oCtl.ViewCtl.PickFace, AddressOf ViewPickFace
        AddHandler oCtl.ViewModeChanged, AddressOf ViewModeChanged

        lstOrigin.Initialize(ctl)
        lstOrigin.LoadNone()
        lstOrigin.Label = "Faces to Move"
        ' Picking starts on the origin list; the target list is enabled later by ViewPickFace or
        ' its own pick button.
        lstOrigin.EnablePick = True

        lstTarget.Initialize(ctl)
        lstTarget.LoadNone()
        lstTarget.Label = "Faces to Align To"
        lstTarget.EnablePick = False

        lstWorkpieces.Initialize(oStp)
        lstWorkpieces.Text = " - Select Workpiece to Move - "
        lstWorkpieces.LoadWorkpieces()

        Return True
    End Function

    Private oCtl As CtlSTEPNCExplore
    Private oStp As StpData
    Private saved_viewmode As STEPNCLib.GeomView.MouseModeValue

    Private Sub Dialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        On Error Resume Next
        oCtl.ViewMode = saved_viewmode
        RemoveHandler oCtl.ViewCtl.PickFace, AddressOf ViewPickFace
        RemoveHandler oCtl.ViewModeChanged, AddressOf ViewModeChanged
    End Sub
    ''' <summary>
    ''' Each list holds at most three faces; once it has three, a new pick replaces the third, so
    ''' origin A,B,C plus pick D becomes A,B,D. The picked face is also removed from the other list,
    ''' so a face never sits in both.
    ''' </summary>
    Private Sub ViewPickFace(ByVal sender As Object, ByVal e As STEPNCLib.GeomView.PickGeomEventArgs)
        If lstOrigin.EnablePick Then
            ' Deletes the item at index 2 until fewer than three remain, making room for the new
            ' face.
            While (lstOrigin.Count >= 3)
                lstOrigin.DeleteFace(lstOrigin.Item(2))
            End While
            lstOrigin.AddFace(e.eid)
            lstTarget.DeleteFace(e.eid)

            ' Once the origin list first fills and no targets exist yet, picking moves to the
            ' target list automatically.
            If lstOrigin.Count = 3 AndAlso lstTarget.Count = 0 Then
                lstOrigin.EnablePick = False
                lstTarget.EnablePick = True
            End If

        ElseIf lstTarget.EnablePick Then
            While (lstTarget.Count >= 3)
                lstTarget.DeleteFace(lstTarget.Item(2))
            End While
            lstTarget.AddFace(e.eid)
            lstOrigin.DeleteFace(e.eid)
        End If
        ' Returns focus to the dialog after the click in the 3D view.
        Me.Focus()
    End Sub

    Private Sub Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        ' Checked in order origin, target, workpiece; only the first failure is reported, and
        ' picking is switched to the list that is short.
        If lstOrigin.Count < 3 Then
            MessageBox.Show("Please pick a three origin faces", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            lstOrigin.EnablePick = True
            lstTarget.EnablePick = False
            Exit Sub

        ElseIf lstTarget.Count < 3 Then
            MessageBox.Show("Please pick three target faces", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            lstOrigin.EnablePick = False
            lstTarget.EnablePick = True
            Exit Sub

        ElseIf lstWorkpieces.SelectedWorkpiece = 0 Then
            MessageBox.Show("Please select a workpiece to move", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            lstWorkpieces.Focus()
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Me.Refresh()

        oStp.NotifyGeometryChanging(Me)
        ' Target faces are passed before origin faces, each in list order.
        oStp.oTol.WorkpiecePlacementUsingFaces(lstWorkpieces.SelectedWorkpiece, lstTarget.Item(0), lstTarget.Item(1), lstTarget.Item(2), lstOrigin.Item(0), lstOrigin.Item(1), lstOrigin.Item(2))

        ' Tells listeners to reload geometry after the workpiece placement changed.
        oStp.NotifyGeometryReload(Me, True)
        Me.Cursor = Cursors.Default
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub lstOrigin_EnablePickClick(ByVal sender As Object) Handles lstOrigin.EnablePickClick
        lstOrigin.EnablePick = True
        lstTarget.EnablePick = False
        oCtl.ViewMode = STEPNCLib.GeomView.MouseModeValue.MODE_PICK_FACE
    End Sub

    Private Sub lstTarget_EnablePickClick(ByVal sender As Object) Handles lstTarget.EnablePickClick
        lstOrigin.EnablePick = False
        lstTarget.EnablePick = True
        oCtl.ViewMode = STEPNCLib.GeomView.MouseModeValue.MODE_PICK_FACE
    End Sub

    ''' <summary>
    ''' Keeps the three toolbar buttons checked to match the current view mode; for any other mode
    ''' none is checked.
    ''' </summary>
    Private Sub ViewModeChanged(ByVal sender As Object)
        Dim v As STEPNCLib.GeomView.MouseModeValue
        v = oCtl.ViewMode

        tb_rotate.Checked = (v = STEPNCLib.GeomView.MouseModeValue.MODE_ROTATE)
        tb_pan.Checked = (v = STEPNCLib.GeomView.MouseModeValue.MODE_PAN)
        tb_pickface.Checked = (v = STEPNCLib.GeomView.MouseModeValue.MODE_PICK_FACE)
    End Sub

    Private Sub Orbit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_rotate.Click
        oCtl.ViewMode = STEPNCLib.GeomView.MouseModeValue.MODE_ROTATE
    End Sub

    Private Sub Pan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_pan.Click
        oCtl.ViewMode = STEPNCLib.GeomView.MouseModeValue.MODE_PAN
    End Sub

    Private Sub PickFace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_pickface.Click
        oCtl.ViewMode = STEPNCLib.GeomView.MouseModeValue.MODE_PICK_FACE
    End Sub
End Class
