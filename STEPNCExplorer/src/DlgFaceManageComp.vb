' Lets the user pick three faces in the 3D view as the nominal faces of a measurement corner for a
' compensation working step, and saves them on OK. Initialize stores the control's mouse mode,
' switches it to element picking and subscribes to face-pick and mode-change events. Closing the
' form restores that mode and unsubscribes. Picks fill Face1, Face2 and Face3 in turn by moving
' the active pick target forward, and the toolbar buttons mirror the current mouse mode.
Option Strict Off
Option Explicit On

Imports STEPNCLib

Friend Class DlgFaceManageComp
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' saved_viewmode holds the mouse mode in effect before the dialog opened, and DlgFormClosing
    ''' puts it back.
    ''' </summary>
    Private oCtl As CtlSTEPNCExplore, saved_viewmode As STEPNCLib.GeomView.MouseModeValue
    ''' <summary>
    ''' Stays zero unless Initialize read the corner faces, and Done_Click writes nothing while it
    ''' is zero.
    ''' </summary>
    Private nWSID As Int64 '//compens_working_step id

    Public Sub Initialize(ByRef ctl As CtlSTEPNCExplore, ByVal nId As Int64)
        oCtl = ctl

        saved_viewmode = oCtl.ViewMode

        oCtl.ViewMode = GeomView.MouseModeValue.sdaiZmPickElement

        ' Syncs the toolbar checks now, because the mode change above happened before the
        ' ViewModeChanged handler was attached.
        ViewModeChanged(Me)


        AddHandler oCtl.ViewCtl.PickFace, AddressOf ViewPickFace
        AddHandler oCtl.ViewModeChanged, AddressOf ViewModeChanged

        ' With nId zero, or a step that fails the checks below, the handlers stay attached but no
        ' faces are loaded and OK changes nothing.
        If nId <> 0 Then

            Dim nF1 As Int64, nF2 As Int64, nF3 As Int64

            If Not oCtl.Data.oFind.IsCompensationWorkingstep(nId) Then
                Exit Sub
            End If

            Me.pixCallout.Image = Icons.GetList.Images(Icons.IDX_WS_MILL)
            Me.lblCallout.Text = oCtl.Data.oFind.GetExecutableName(nId)

            ' A zero return means the faces could not be read, so the method leaves before nWSID
            ' is set.
            If oCtl.Data.oTol.CompensationWorkingstepGetMeasurementCornerNominalFaces(nId, nF1, nF2, nF3) = 0 Then Exit Sub

            nWSID = nId

            Face1.Initialize(ctl)
            Face1.FaceID = nF1

            Face2.Initialize(ctl)
            Face2.FaceID = nF2

            Face3.Initialize(ctl)
            Face3.FaceID = nF3

            SetFaceActive(Face1)
        End If

    End Sub

    Private Sub DlgFormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Errors are ignored so that each cleanup step still runs.
        On Error Resume Next

        oCtl.ViewMode = saved_viewmode
        RemoveHandler oCtl.ViewCtl.PickFace, AddressOf ViewPickFace
        RemoveHandler oCtl.ViewModeChanged, AddressOf ViewModeChanged

    End Sub

    ''' <summary>
    ''' Exactly one face control has EnablePick set, and it decides which slot the pick fills. With
    ''' Face1 active, a pick sets Face1 and activates Face2, and the next pick sets Face2 and
    ''' activates Face3. Later picks keep overwriting Face3.
    ''' </summary>
    Private Sub ViewPickFace(ByVal sender As Object, ByVal e As STEPNCLib.GeomView.PickGeomEventArgs)

        If Face3.EnablePick Then
            Face3.FaceID = e.eid
        ElseIf Face2.EnablePick Then
            Face2.FaceID = e.eid
            SetFaceActive(Face3)
        Else
            Face1.FaceID = e.eid
            SetFaceActive(Face2)
        End If

        Me.Focus()

    End Sub

    Private Sub ViewModeChanged(ByVal sender As Object)
        Dim temp As GeomView.MouseModeValue = oCtl.ViewMode
        tb_rotate.Checked = (temp = GeomView.MouseModeValue.sdaiZmRotate)
        tb_pan.Checked = (temp = GeomView.MouseModeValue.sdaiZmPan)
        tb_pickface.Checked = (temp = GeomView.MouseModeValue.sdaiZmPickElement)
    End Sub
    Private Sub Orbit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_rotate.Click
        oCtl.ViewMode = GeomView.MouseModeValue.sdaiZmRotate
    End Sub
    Private Sub Pan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_pan.Click
        oCtl.ViewMode = GeomView.MouseModeValue.sdaiZmPan
    End Sub
    Private Sub PickFace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_pickface.Click
        oCtl.ViewMode = GeomView.MouseModeValue.sdaiZmPickElement
    End Sub

    ''' <summary>
    ''' Clearing all three before setting one keeps a single pick target, which ViewPickFace depends
    ''' on.
    ''' </summary>
    Private Sub SetFaceActive(ByVal obj As CtlFaceSingle)
        Face1.EnablePick = False
        Face2.EnablePick = False
        Face3.EnablePick = False
        obj.EnablePick = True
    End Sub
    ''' <summary>
    ''' sender is the face control whose pick toggle was clicked, so the user can go back and
    ''' re-pick an earlier face.
    ''' </summary>
    Private Sub Face1_EnablePickClick1(ByVal sender As Object) Handles Face3.EnablePickClick, Face2.EnablePickClick, Face1.EnablePickClick
        SetFaceActive(sender)
    End Sub
    Private Sub CmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub Done_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        If nWSID <> 0 Then
            ' The step is checked again before its nominal faces are replaced with the three
            ' chosen IDs.
            If oCtl.Data.oFind.IsCompensationWorkingstep(nWSID) Then
                oCtl.Data.oTol.CompensationWorkingstepChangeNominalFaces(nWSID, Face1.FaceID, Face2.FaceID, Face3.FaceID)
            End If
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
