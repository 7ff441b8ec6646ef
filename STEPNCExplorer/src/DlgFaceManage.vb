''' <summary>
''' Dialog for editing which faces belong to a tolerance, datum or workingstep, using picks in the
''' shared geometry view. Initialize saves the current mouse mode, switches to face picking and
''' hooks the view's pick and mode-change events; each picked face goes to the lstFace control. One
''' of the Manage methods then sets the callout icon and label and loads the list. Closing restores
''' the saved mode and unhooks both events. The toolbar buttons only set the mode, and the
''' mode-change event keeps their checked state in step.
''' </summary>
Friend Class DlgFaceManage
	Inherits System.Windows.Forms.Form

    Private oCtl As CtlSTEPNCExplore
    ''' <summary>
    ''' Mode in effect when the dialog opened, put back on closing.
    ''' </summary>
    Private saved_viewmode As STEPNCLib.GeomView.MouseModeValue

    Public Sub Initialize(ByRef ctl As CtlSTEPNCExplore)
        oCtl = ctl

        ' change viewmode
        saved_viewmode = oCtl.ViewMode
        oCtl.ViewMode = STEPNCLIB.GeomView.MouseModeValue.Pick_Face
        ' Called directly because the mode-change handler is attached only below, so without this
        ' the toolbar would miss this first switch.
        ViewModeChanged(Me)

        AddHandler oCtl.ViewCtl.PickFace, New STEPNCLib.GeomView.PickHandler(AddressOf ViewPickFace)
        AddHandler oCtl.ViewModeChanged, New CtlSTEPNCExplore.ViewModeChangedEventHandler(AddressOf ViewModeChanged)
        lstFace.Initialize(ctl)
    End Sub

    Private Sub DlgFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        On Error Resume Next
        ' restore viewmode
        oCtl.ViewMode = saved_viewmode

        RemoveHandler oCtl.ViewCtl.PickFace, New STEPNCLib.GeomView.PickHandler(AddressOf ViewPickFace)
        RemoveHandler oCtl.ViewModeChanged, New CtlSTEPNCExplore.ViewModeChangedEventHandler(AddressOf ViewModeChanged)
    End Sub

    Private Sub ViewPickFace(ByVal sender As Object, ByVal e As STEPNCLib.GeomView.PickGeomEventArgs)
        ' A failed add is only reported on the status line.
        If Not lstFace.AddFace(e.eid) Then
            Main.DoStatus("Problems adding Face #" & e.eid)
        End If
        ' Always restore focus back to parent, so mouse wheel still works
        Me.Focus()
    End Sub

    Public Sub ManageTolerance(ByVal nId As Long)
        If nId = 0 Then Exit Sub
        ' The callout icon is chosen from the tolerance's type, and the label shows the tolerance
        ' as text.
        pixCallout.Image = GetList.Images(GetIdxForTolType(oCtl.Data.oTol.GetToleranceType(nId)))
        lblCallout.Text = ToleranceAsString(oCtl.Data, nId)
        lstFace.LoadTolerance(nId)
    End Sub
    Public Sub ManageDatum(ByVal nId As Long)
        If nId = 0 Then Exit Sub
        pixCallout.Image = GetList.Images(IDX_DATUM)
        lblCallout.Text = "Datum " & oCtl.Data.oTol.GetDatumLabel(nId)
        lstFace.LoadDatum(nId)
    End Sub
    Public Sub ManageWorkingstep(ByVal nId As Long)
        ' Ids that are zero or not workingsteps are ignored, leaving the dialog as it was.
        If nId = 0 Or Not oCtl.Data.oFind.IsWorkingstep(nId) Then Exit Sub
        pixCallout.Image = GetList.Images(IDX_WS_MILL)
        lblCallout.Text = oCtl.Data.oFind.GetExecutableName(nId)
        lstFace.LoadWorkingstep(nId)
    End Sub

    Private Sub Done_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub lstFace_EnablePickClick(ByVal sender As Object) Handles lstFace.EnablePickClick
        ' Lets the face list switch the view back to picking when it raises its request.
        oCtl.ViewMode = STEPNCLIB.GeomView.MouseModeValue.Pick_Face
    End Sub

    Private Sub ViewModeChanged(ByVal sender As Object)
        ' Each toolbar button is checked only when its mode is current; any other mode leaves all
        ' three unchecked.
        Dim mode As STEPNCLib.GeomView.MouseModeValue = oCtl.ViewMode
        tb_rotate.Checked = (mode = STEPNCLib.GeomView.MouseModeValue.Rotatate)
        tb_pan.Checked = (mode = STEPNCLib.GeomView.MouseModeValue.Pan)
        tb_pickface.Checked = (mode = STEPNCLib.GeomView.MouseModeValue.Pick_Face)
    End Sub

    Private Sub Orbit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_rotate.Click
        oCtl.ViewMode = STEPNCLIB.GeomView.MouseModeValue.Rotatate
    End Sub

    Private Sub Pan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_pan.Click
        oCtl.ViewMode = STEPNCLIB.GeomView.MouseModeValue.Pan
    End Sub

    Private Sub PickFace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_pickface.Click
        oCtl.ViewMode = STEPNCLIB.GeomView.MouseModeValue.Pick_Face
    End Sub

End Class
