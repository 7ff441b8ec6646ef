''' <summary>
''' Dialog that lists the six extreme depths of a workpiece and highlights the face behind a chosen
''' row in the shared geometry view. Initialize must run first: it keeps the explorer control and
''' its data, hooks the view's face-pick event and builds the row icons. EstimateDepth fills the
''' list and records the workpiece id, which HiliteFace needs before it recolors anything. Selecting
''' a row feeds that row's key back into HiliteFace, and closing resets the colors and unhooks the
''' pick event.
''' </summary>
Friend Class DlgFaceDepth
    Inherits System.Windows.Forms.Form

    Private oCtl As CtlSTEPNCExplore
    Private oStp As StpData

    ''' <summary>
    ''' Image indices into the list built in Initialize; they follow the order the images are added
    ''' there, so NONE is 0 and DELETE is 4.
    ''' </summary>
    Public Const IDX_NONE As Short = 0
    Public Const IDX_PICK_EDGE As Short = 1
    Public Const IDX_PICK_FACE As Short = 2
    Public Const IDX_PICK_BODY As Short = 3
    Public Const IDX_DELETE As Short = 4


    ''' <summary>
    ''' Workpiece last passed to EstimateDepth; it stays zero until then, which makes HiliteFace do
    ''' nothing.
    ''' </summary>
    Private nWPID As Long
    Private imgs As ImageList 
    ''' <summary>
    ''' Packed as three bytes: 128 in the low byte and 255 in each of the two higher ones, giving
    ''' 16777088 in all.
    ''' </summary>
    Private Const COLOR_HILITE_FACE As Integer = 128 + (255 * 256&) + (255 * 256& * 256&)

    Public Sub Initialize(ByRef ctl As CtlSTEPNCExplore)
        oCtl = ctl
        oStp = ctl.Data
        AddHandler oCtl.ViewCtl.PickFace, New STEPNCLIB.GeomView.PickHandler(AddressOf ViewPickFace)
        imgs = New ImageList
        imgs.ColorDepth = ColorDepth.Depth8Bit
        imgs.ImageSize = New Size(16, 16)
        imgs.TransparentColor = Color.Green
        With imgs.Images
            ' An empty bitmap fills index 0 so the named icons land on the indices given by the
            ' IDX_ constants.
            .Add("NONE", New Bitmap(16, 16))
            .Add("PICK_EDGE", My.Resources.PickEdge)
            .Add("PICK_FACE", My.Resources.PickFace)
            .Add("PICK_BODY", My.Resources.PickBody)
            .Add("DELETE", My.Resources.DeleteItem)
        End With
        lstFaces.SmallImageList = imgs
        lstFaces.FullRowSelect = True
    End Sub

    Private Sub DlgFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Errors are ignored so the form still closes, for instance when Initialize was never
        ' called and oCtl is Nothing.
        On Error Resume Next
        ' Zero resets the workpiece to default colors without highlighting any face.
        HiliteFace(0)
        RemoveHandler oCtl.ViewCtl.PickFace, New STEPNCLIB.GeomView.PickHandler(AddressOf ViewPickFace)
    End Sub

    Private Sub ViewPickFace(ByVal sender As Object, ByVal e As STEPNCLib.GeomView.PickGeomEventArgs)
    End Sub

    ''' <summary>
    ''' Builds a row label from the side name, the face id and its depth; for example id 0, depth 0
    ''' and "Top" skip the lookup and give "Top &lt;no face&gt;, Depth = 0".
    ''' </summary>
    Private Function FaceDescription(ByVal nId As Long, ByVal dVal As Double, ByVal nDesc As String) As String
        Dim sType As String = "unknown"
        Dim s As String = nDesc & " "

        If nId <> 0 Then
            sType = oStp.oTol.GetFaceMeasureGeometryType(nId)
        End If
        If sType = "unknown" Then
            s = s & "<no face>"
        ElseIf sType = "axis2_placement_3d" Then
            s = s & "Axis Placement #" & nId
        Else
            s = s & "Face #" & nId
        End If

        s = s & ", Depth = " & dVal
        Return s
    End Function

    Public Sub EstimateDepth(ByVal id As Long)
        If id = 0 Then Exit Sub
        ' Kept so that later highlighting knows which workpiece to reset to default colors.
        nWPID = id
        oCtl.DoWaitCursor()
        Dim top_depth As Double              ' top-most depth
        Dim bottom_depth As Double           ' bottom-most depth
        Dim front_depth As Double            ' front-most depth
        Dim back_depth As Double             ' back-most depth
        Dim left_depth As Double             ' left-most depth
        Dim right_depth As Double            ' right-most depth
        Dim back_face As Long                ' back-most face
        Dim bottom_face As Long              ' bottom-most face
        Dim front_face As Long               ' front-most face
        Dim left_face As Long                ' left-most face
        Dim right_face As Long               ' right-most face
        Dim top_face As Long                 ' top-most face
        ' One call fills all six depths and the face found at each side.
        oStp.oApt.EstimateDepths(id, top_depth, bottom_depth, front_depth, back_depth, left_depth, right_depth, top_face, bottom_face, front_face, back_face, left_face, right_face)
        lstFaces.Items.Clear()
        ' Each row's key is "#" plus the face id, and the selection handler turns it back into the
        ' id to highlight; a side with no face gives "#0".
        lstFaces.Items.Add("#" & top_face, FaceDescription(top_face, top_depth, "Top"), IDX_PICK_FACE)
        lstFaces.Items.Add("#" & bottom_face, FaceDescription(bottom_face, bottom_depth, "Bottom"), IDX_PICK_FACE)
        lstFaces.Items.Add("#" & front_face, FaceDescription(front_face, front_depth, "Front"), IDX_PICK_FACE)
        lstFaces.Items.Add("#" & back_face, FaceDescription(back_face, back_depth, "Back"), IDX_PICK_FACE)
        lstFaces.Items.Add("#" & left_face, FaceDescription(left_face, left_depth, "Left"), IDX_PICK_FACE)
        lstFaces.Items.Add("#" & right_face, FaceDescription(right_face, right_depth, "Right"), IDX_PICK_FACE)
        oCtl.DoDefaultCursor()
    End Sub

    Private Sub lstFaces_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lstFaces.ItemSelectionChanged
        If e.IsSelected Then
            ' Only a newly selected row acts; deselection leaves the current highlight in place.
            HiliteFace(EntityStringToNumber(e.Item.Name))
        End If
    End Sub

    Private Sub HiliteFace(ByVal nId As Long)
        If nWPID = 0 Then Exit Sub

        ' The whole workpiece goes back to default colors first, so only one face is highlighted
        ' at a time.
        oCtl.ViewCtl.ClearSelection()

        ' set default colors
        oCtl.ViewCtl.DefaultColor(nWPID, True)

        If nId = 0 Then Exit Sub

        oCtl.ViewCtl.ColorInstance(nId, COLOR_HILITE_FACE)
    End Sub

    Private Sub Done_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
