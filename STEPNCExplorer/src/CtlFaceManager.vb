' Shows the faces attached to one callout (a tolerance, a datum or a workingstep) or a plain list
' of faces, and keeps the list, the data model and the 3D view in step. Initialize must run first,
' since it binds the explorer control and its data that most members use. The Load methods then
' fill the list and record the callout's kind and id. AddFace and DeleteItem change the model
' first, touch the list only if that succeeds, then mark the data changed and refresh the view.
' Rows are keyed "#" plus the face id, and while picking is enabled a "PICKNEW" reminder row stays
' last. Drag handlers reorder rows, and a timer scrolls the list while the cursor is near its top
' or bottom edge.
Imports System.Runtime.InteropServices

Public Class CtlFaceManager

    ''' <summary>
    ''' The kind of owner the listed faces belong to; it decides which model calls and view refresh
    ''' AddFace, DeleteItem, HiliteFace and DeleteAll_Click perform.
    ''' </summary>
    Public Enum Callout
        Tolerance
        Datum
        Workingstep
        PlainList
    End Enum

    ''' <summary>
    ''' Indices into imgs in the order Initialize adds the images (NONE 0 through DELETE 4);
    ''' changing that order shifts which icon each constant shows.
    ''' </summary>
    Private Const IDX_NONE As Short = 0
    Private Const IDX_PICK_EDGE As Short = 1
    Private Const IDX_PICK_FACE As Short = 2
    Private Const IDX_PICK_BODY As Short = 3
    Private Const IDX_DELETE As Short = 4

    ''' <summary>
    ''' Colour passed to ViewCtl.ColorInstance for the face whose row is selected.
    ''' </summary>
    Private Const COLOR_HILITE_FACE = &HFFFF80

    ''' <summary>
    ''' Both are set only in Initialize; most members use them without a Nothing check, so
    ''' Initialize must come first.
    ''' </summary>
    Private oCtl As CtlSTEPNCExplore
    Private oStp As StpData

    ''' <summary>
    ''' Set together with sCalloutType by each Load method; 0 means no callout, and HiliteFace does
    ''' nothing then.
    ''' </summary>
    Private nCalloutID As Long
    Private sCalloutType As Callout
    Private imgs As ImageList

    Private bEnablePick As Boolean
    ''' <summary>
    ''' Starts True so that the first EnablePick = True in Initialize also enables the Add Nearby
    ''' button.
    ''' </summary>
    Private bEnableAddNearby As Boolean = True

    Public Event EnablePickClick(ByVal sender As Object)

    Public ReadOnly Property CalloutType() As Callout
        Get
            Return sCalloutType
        End Get
    End Property

    Public ReadOnly Property CalloutID() As Long
        Get
            Return nCalloutID
        End Get
    End Property

    ''' <summary>
    ''' Row total minus the reminder row, e.g. three faces plus PICKNEW gives 4 rows and a Count of
    ''' 3.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Dim nCnt As Integer

            nCnt = lstFaces.Items.Count
            If lstFaces.Items.ContainsKey("PICKNEW") Then
                nCnt -= 1 'remove pick face
            End If

            Count = nCnt
        End Get
    End Property

    ''' <summary>
    ''' idx is a raw row index, counting the reminder row where it sits; any exception, such as an
    ''' index out of range, yields 0.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal idx As Integer) As Long
        Get
            Try
                Item = Utilities.EntityStringToNumber(lstFaces.Items(idx).Name)
            Catch
                Item = 0
            End Try
        End Get
    End Property

    Public Property Label() As String
        Get
            Label = txtPick.Text
        End Get
        Set(ByVal strNewLabel As String)
            txtPick.Text = strNewLabel
        End Set
    End Property

    Public Property EnablePick() As Boolean
        Get
            EnablePick = bEnablePick
        End Get
        Set(ByVal bNewPick As Boolean)
            ' The field starts False, so assigning False before any True changes nothing, and the
            ' buttons keep their designer state.
            If bEnablePick = bNewPick Then Exit Property 'handle redundant calls
            lstFaces.Enabled = bNewPick
            cmdAdd.Enabled = bNewPick
            ' Add Nearby needs both picking and its own flag; the EnableAddNearby setter applies
            ' the same rule from the other side.
            cmdAddNearby.Enabled = bNewPick And EnableAddNearby
            cmdDelete.Enabled = bNewPick
            cmdDeleteAll.Enabled = bNewPick

            ' The reminder row is shown exactly while picking is enabled.
            If bNewPick = True Then
                AddPickReminder()
            Else
                RemovePickReminder()
            End If
            bEnablePick = bNewPick
        End Set
    End Property

    Public Property EnableAddNearby() As Boolean
        Get
            EnableAddNearby = bEnableAddNearby
        End Get
        Set(ByVal bNewValue As Boolean)
            If bEnableAddNearby = bNewValue Then Exit Property
            ' The enabled state depends on the current EnablePick value.
            cmdAddNearby.Enabled = bNewValue And EnablePick
            bEnableAddNearby = bNewValue
        End Set
    End Property

    '------------------------------------------------------------------------------------------------------------
    Public Sub Initialize(ByRef ctl As CtlSTEPNCExplore)
        oCtl = ctl
        oStp = ctl.Data

        nCalloutID = 0
        ' A fresh control starts as a plain list with no callout, so deletes only remove rows.
        sCalloutType = Callout.PlainList

        'create imagelist, add images, and assign to list
        imgs = New ImageList
        imgs.ColorDepth = ColorDepth.Depth8Bit
        imgs.ImageSize = New Size(16, 16)
        ' Green pixels in the added bitmaps are drawn as transparent.
        imgs.TransparentColor = Color.Green

        ' A blank image at index 0 lets face rows show no icon while their text stays aligned with
        ' the reminder row.
        imgs.Images.Add("NONE", New Bitmap(16, 16))

        '   Pick edge
        imgs.Images.Add("PICK_EDGE", My.Resources.PickEdge)

        '   Pick face
        imgs.Images.Add("PICK_FACE", My.Resources.PickFace)

        '   Pick body
        imgs.Images.Add("PICK_BODY", My.Resources.PickBody)

        '   Remove face
        imgs.Images.Add("DELETE", My.Resources.DeleteItem)

        lstFaces.SmallImageList = imgs
        lstFaces.FullRowSelect = True

        ' Because bEnablePick starts False, this runs the whole setter: it enables the buttons and
        ' adds the reminder row.
        EnablePick = True
    End Sub

    '------------------------------------------------------------------------------------------------------------
    Public Sub LoadTolerance(ByVal nId As Long)
        Dim nFaceID As Long
        Dim nIdx As Long
        Dim strGeomType As String

        ' An id of 0 is ignored, and the previous callout and rows stay as they were.
        If nId = 0 Then Exit Sub

        nCalloutID = nId
        sCalloutType = Callout.Tolerance

        lstFaces.Items.Clear()
        ' The loop runs from 0 to the face count minus 1; with no faces it runs zero times,
        ' leaving only the reminder row.
        For nIdx = 0 To oStp.oTol.GetToleranceFaceCount(nId) - 1
            nFaceID = oStp.oTol.GetToleranceFaceNext(nId, nIdx)
            strGeomType = oStp.oTol.GetFaceMeasureGeometryType(nFaceID)
            ' Entries whose measure geometry is an axis placement are left out, so only real faces
            ' are listed.
            If strGeomType <> "axis2_placement_3d" Then
                lstFaces.Items.Add("#" & nFaceID, FaceDescription(nFaceID), IDX_NONE)
            End If
        Next

        ' The reminder is added after the faces so it ends up last; AddFaceItemToList inserts new
        ' faces just above it.
        If EnablePick Then
            AddPickReminder()
        End If

        lstFaces.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)

        ' Add is hidden in every loader; Add Nearby is shown only by LoadWorkingstep.
        cmdAdd.Visible = False
        cmdAddNearby.Visible = False
    End Sub

    '------------------------------------------------------------------------------------------------------------
    Public Sub LoadDatum(ByVal nId As Long)
        Dim nFaceID As Long
        Dim nIdx As Long
        Dim strGeomType As String

        If nId = 0 Then Exit Sub

        nCalloutID = nId
        sCalloutType = Callout.Datum

        lstFaces.Items.Clear()
        For nIdx = 0 To oStp.oTol.GetDatumFaceCount(nId) - 1
            nFaceID = oStp.oTol.GetDatumFaceNext(nId, nIdx)
            strGeomType = oStp.oTol.GetFaceMeasureGeometryType(nFaceID)
            If strGeomType <> "axis2_placement_3d" Then
                lstFaces.Items.Add("#" & nFaceID, FaceDescription(nFaceID), IDX_NONE)
            End If
        Next

        If EnablePick Then
            AddPickReminder()
        End If

        lstFaces.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)

        cmdAdd.Visible = False
        cmdAddNearby.Visible = False
    End Sub

    '------------------------------------------------------------------------------------------------------------
    Public Sub LoadWorkingstep(ByVal nId As Long)
        Dim nFaceID As Long
        Dim nIdx As Long
        Dim strGeomType As String

        ' Ids that the model does not report as workingsteps are ignored, like 0.
        If (nId = 0) Or (Not oStp.oFind.IsWorkingstep(nId)) Then Exit Sub

        nCalloutID = nId
        sCalloutType = Callout.Workingstep

        lstFaces.Items.Clear()
        ' The faces come from the feature lookup, while the geometry type used for filtering still
        ' comes from the tolerance model.
        For nIdx = 0 To oStp.oFind.GetFeatureFaceCount(nId) - 1
            nFaceID = oStp.oFind.GetFeatureFaceNext(nId, nIdx)
            strGeomType = oStp.oTol.GetFaceMeasureGeometryType(nFaceID)
            If strGeomType <> "axis2_placement_3d" Then
                lstFaces.Items.Add("#" & nFaceID, FaceDescription(nFaceID), IDX_NONE)
            End If
        Next

        If EnablePick Then
            AddPickReminder()
        End If

        lstFaces.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)

        cmdAdd.Visible = False
        cmdAddNearby.Visible = True
    End Sub

    '------------------------------------------------------------------------------------------------------------
    Public Sub LoadNone()
        ' With the id back to 0, HiliteFace ignores selections until another callout is loaded.
        nCalloutID = 0
        sCalloutType = Callout.PlainList

        lstFaces.Items.Clear()

        If EnablePick Then
            AddPickReminder()
        End If

        lstFaces.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)

        cmdAdd.Visible = False
        cmdAddNearby.Visible = False
    End Sub

    '------------------------------------------------------------------------------------------------------------
    Public Function ContainsFace(ByVal nId As Long) As Boolean
        ' An id of 0 is never listed.
        If nId = 0 Then
            ContainsFace = False
            Exit Function
        End If

        ' Uses the same "#" plus id key format as every method that adds rows.
        Return lstFaces.Items.ContainsKey("#" & nId)
    End Function

    '------------------------------------------------------------------------------------------------------------
    Public Sub ShowFace(ByVal nId As Long)
        ' Touches only the list, never the model; selecting a row raises ItemSelectionChanged,
        ' which highlights the face.
        If nId = 0 Then Exit Sub

        If lstFaces.Items.ContainsKey("#" & nId) Then
            ' Unlike AddFace, earlier selections are not cleared first, so the row is added to the
            ' current selection.
            lstFaces.Items.Item("#" & nId).Selected = True
        Else
            AddFaceItemToList(nId)  'not in list so add it
        End If
    End Sub

    '------------------------------------------------------------------------------------------------------------
    Private Sub AddFaceItemToList(ByVal nId As Long)
        Dim nNewPick As Integer

        ' -1 means no reminder row, because picking is off; then the face is appended.
        nNewPick = lstFaces.Items.IndexOfKey("PICKNEW")

        If nNewPick = -1 Then
            lstFaces.Items.Add("#" & nId, FaceDescription(nId), IDX_NONE)
        Else
            ' Inserting at the reminder's index pushes it down: with rows #5, #7 and PICKNEW,
            ' nNewPick is 2, the new face goes to 2 and the reminder moves to 3.
            lstFaces.Items.Insert(nNewPick, "#" & nId, FaceDescription(nId), IDX_NONE)
        End If

        lstFaces.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
    End Sub

    '------------------------------------------------------------------------------------------------------------
    Public Function AddFace(ByVal nId As Long) As Boolean
        ' An id of 0 counts as success and changes nothing.
        If nId = 0 Then
            AddFace = True
            Exit Function
        End If

        ' A face already listed is only reselected on its own; the model is not called again.
        If lstFaces.Items.ContainsKey("#" & nId) Then
            lstFaces.SelectedItems.Clear()
            lstFaces.Items.Item("#" & nId).Selected = True

            Return True
        End If

        ' Turns a failing model call into an Err.Number check. On failure the cursor is restored
        ' and False returned with the list unchanged; a plain list makes no model call and just
        ' gets the row.
        On Error Resume Next

        'first add face to containing callout
        Select Case sCalloutType
            Case Callout.Tolerance
                ' The wait cursor covers both the model update and the view refresh; each exit
                ' path restores the default cursor.
                oCtl.DoWaitCursor()
                oStp.oTol.AddFaceToCalloutAdd(nCalloutID, nId)
                If Err.Number <> 0 Then
                    oCtl.DoDefaultCursor()
                    AddFace = False
                    Exit Function
                End If

                oStp.Changed()
                oCtl.ViewCtl.ClearSelection()
                ' Redraws the tolerance's faces in the view after the selection is cleared.
                oCtl.RefreshFaceForTolerance(nCalloutID)
                oCtl.DoDefaultCursor()
            Case Callout.Datum
                oCtl.DoWaitCursor()
                oStp.oTol.AddFaceToCalloutAdd(nCalloutID, nId)
                If Err.Number <> 0 Then
                    oCtl.DoDefaultCursor()
                    AddFace = False
                    Exit Function
                End If

                oStp.Changed()

                oCtl.ViewCtl.ClearSelection()
                ' Datum changes reset the whole workpiece's faces instead of refreshing one
                ' callout.
                oCtl.ResetWorkpieceFaces()

                oCtl.DoDefaultCursor()
            Case Callout.Workingstep
                oCtl.DoWaitCursor()

                'add a feature (or unknown) feature geometry to exising workingstep
                'on loading of a setup this geometry should be used to populate the workingsteps
                oStp.oTol.AddFaceToCalloutAdd(nCalloutID, nId)
                If Err.Number <> 0 Then
                    oCtl.DoDefaultCursor()
                    AddFace = False
                    Exit Function
                End If

                oStp.Changed()

                oCtl.ViewCtl.ClearSelection()
                ' Listeners are told that the workingstep's faces changed before the view is
                ' refreshed.
                oStp.NotifyExecChangeFaces(Me, nCalloutID)
                oCtl.RefreshFaceForExec(nCalloutID)

                oCtl.DoDefaultCursor()
        End Select

        'now add face to list and perform steps to make it default selected
        '(in other words, make it act like a newly picked face)
        AddFaceItemToList(nId)

        ' Reached for every callout kind once the model accepts the face, and for a plain list
        ' without any model call.
        Return True
    End Function

    '------------------------------------------------------------------------------------------------------------
    Public Sub DeleteFace(ByVal nId As Long)
        Dim nIdx As Integer

        If nId = 0 Then Exit Sub

        nIdx = lstFaces.Items.IndexOfKey("#" & nId)
        ' Ids that are not in the list are ignored.
        If nIdx = -1 Then Exit Sub

        DeleteItem(lstFaces.Items(nIdx))
    End Sub

    '------------------------------------------------------------------------------------------------------------
    Private Sub DeleteItem(ByVal item As ListViewItem)
        'use this to remove a face  
        Dim nId As Long

        If item Is Nothing Then Exit Sub

        ' The id is read back from the row's Name; a row whose name yields 0 is left in place.
        nId = Utilities.EntityStringToNumber(item.Name)
        If nId = 0 Then Exit Sub

        ' A failed model removal is reported on the status line and the row is kept, so list and
        ' model stay matched.
        On Error Resume Next
        Select Case sCalloutType
            Case Callout.Tolerance, Callout.Datum, Callout.Workingstep
                'remove face from containing callout
                oStp.oTol.AddFaceToCalloutRemove(nCalloutID, nId)
                If Err.Number <> 0 Then
                    Main.DoStatus("Problems removing Face #" & nId)
                    Exit Sub
                End If

                ' The row goes only after the model accepts the removal; HiliteFace(0) then
                ' refreshes the view with no extra highlight.
                lstFaces.Items.Remove(item)
                oStp.Changed()
                HiliteFace(0)

            Case Callout.PlainList
                ' A plain list has no model behind it, so only the row is removed.
                lstFaces.Items.Remove(item)
                HiliteFace(0)

            Case Else
                Exit Sub
        End Select
    End Sub

    '------------------------------------------------------------------------------------------------------------
    Private Sub HiliteFace(ByVal nId As Long)
        ' Without a callout the view is left alone entirely.
        If nCalloutID = 0 Then Exit Sub

        Select Case sCalloutType
            Case Is = Callout.Tolerance
                oCtl.ViewCtl.ClearSelection()
                oCtl.RefreshFaceForTolerance(nCalloutID)
            Case Is = Callout.Workingstep
                oCtl.ViewCtl.ClearSelection()
                oCtl.RefreshFaceForExec(nCalloutID)
            ' Datums and plain lists only clear the selection, with no redraw of callout faces.
            Case Else
                oCtl.ViewCtl.ClearSelection()
        End Select

        ' The highlight is painted after the refresh so the refresh does not paint over it; 0
        ' means refresh only.
        If nId <> 0 Then
            oCtl.ViewCtl.ColorInstance(nId, COLOR_HILITE_FACE)
        End If
    End Sub

    '------------------------------------------------------------------------------------------------------------
    Private Function FaceDescription(ByVal nId As Long) As String
        Dim strType As String

        ' For example id 42 with geometry type T gives "Face #42 (T)", while an axis placement
        ' gives "Axis Placement #42".
        strType = oStp.oTol.GetFaceMeasureGeometryType(nId)
        If strType = "axis2_placement_3d" Then
            FaceDescription = "Axis Placement #" & nId
        Else
            FaceDescription = "Face #" & nId & " (" & strType & ")"
        End If
    End Function

    '------------------------------------------------------------------------------------------------------------
    Private Sub AddPickReminder()
        ' Removing first keeps at most one reminder row and always puts it last.
        lstFaces.Items.RemoveByKey("PICKNEW")

        lstFaces.Items.Add("PICKNEW", "(PICK FROM MAIN WINDOW)", IDX_PICK_FACE)
        lstFaces.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
    End Sub

    Private Sub RemovePickReminder()
        lstFaces.Items.RemoveByKey("PICKNEW")
    End Sub

    Private Sub List_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lstFaces.ItemSelectionChanged
        ' Only newly selected rows are highlighted; deselection is ignored.
        If e.IsSelected Then
            HiliteFace(Utilities.EntityStringToNumber(e.Item.Name))
        End If
    End Sub

    Private Sub List_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstFaces.KeyDown
        Dim item As ListViewItem

        If oStp Is Nothing Then Exit Sub

        ' KeyData matches only a plain Delete press with no modifier keys; it follows the same
        ' path as the Delete button.
        If e.KeyData = Keys.Delete Then
            For Each item In lstFaces.SelectedItems
                DeleteItem(item)
            Next

            e.Handled = True
        End If
    End Sub

    '------------------------------------------------------------------------------------------------------------
    Private Sub lstFaces_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles lstFaces.ItemDrag
        ' The selected-items collection itself is the drag payload; DragEnter checks for its type
        ' name.
        lstFaces.DoDragDrop(lstFaces.SelectedItems, DragDropEffects.Move)
    End Sub

    '------------------------------------------------------------------------------------------------------------
    Private Sub lstFaces_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstFaces.DragEnter
        Dim i As Integer

        For i = 0 To e.Data.GetFormats.Length - 1
            ' The Move effect is offered only when the data carries that collection type, so drags
            ' from elsewhere are refused on entry.
            If e.Data.GetFormats.GetValue(i).Equals("System.Windows.Forms.ListView+SelectedListViewItemCollection") Then
                e.Effect = DragDropEffects.Move
            End If
        Next

    End Sub

    '------------------------------------------------------------------------------------------------------------
    Private Sub lstFaces_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFaces.DragLeave
        ' Stops auto-scroll once the cursor leaves the list.
        scrollTimer.Enabled = False
    End Sub

    '------------------------------------------------------------------------------------------------------------
    Private Sub lstFaces_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstFaces.DragDrop
        Dim lvw As ListView
        Dim pt As Point
        Dim target As ListViewItem
        Dim idx As Integer
        Dim objItems() As ListViewItem

        Dim i As Integer

        Dim nTargetIndex As Integer
        Dim tItem As ListViewItem
        Dim tNewItem As ListViewItem

        ' Auto-scroll stops as soon as the drop happens.
        scrollTimer.Enabled = False
        If lstFaces.SelectedItems.Count = 0 Then Exit Sub
        lvw = lstFaces

        'where are we adding it to???
        pt = lvw.PointToClient(New Point(e.X, e.Y))
        ' The drop point comes in screen coordinates and must be converted before hit-testing
        ' rows.
        target = lvw.GetItemAt(pt.X, pt.Y)

        ' A drop on empty space below the rows does nothing.
        If target Is Nothing Then Exit Sub
        idx = target.Index

        ' The selected items are copied first, because inserting and removing rows changes what
        ' the selection collection holds.
        ReDim objItems(lstFaces.SelectedItems.Count)
        For i = 0 To lstFaces.SelectedItems.Count - 1
            objItems(i) = lstFaces.SelectedItems(i)
        Next

        For i = 0 To lstFaces.SelectedItems.Count - 1
            tItem = objItems(i)
            nTargetIndex = idx
            ' Dropping onto one of the dragged rows ends the move at that point.
            If nTargetIndex = tItem.Index Then Exit Sub
            ' Moving down, row 1 dropped on row 3 is inserted at 4, and once the original is
            ' removed it lands at 3, after the target. Moving up, row 4 dropped on row 1 lands at
            ' 1, and later items go to idx + i so they keep their order.
            If tItem.Index < nTargetIndex Then
                nTargetIndex += 1
            Else
                nTargetIndex = idx + i
            End If

            ' A clone is inserted before the original is removed so the row keeps its name, text
            ' and image.
            tNewItem = tItem.Clone
            lstFaces.Items.Insert(nTargetIndex, tNewItem)
            lstFaces.Items.Remove(tItem)
        Next
    End Sub

    '------------------------------------------------------------------------------------------------------------
    Private Sub lstfaces_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstFaces.DragOver
        ' Purpose : Scroll up/down and highlight the item under
        '           the current cursor position

        Dim Pt As Point

        Pt = New Point(0, 0)

        ' To determine whether scrolling is nedded, get the y coordinate
        ' of the cursor position
        Pt.X = e.X
        Pt.Y = e.Y

        ' Convert to client coordinates
        Pt = lstFaces.PointToClient(Pt)

        ' Keep a reference to the item under cursor. This reference is used
        ' to highlight the item when scrolling is not needed.
        mobjHoverItem = lstFaces.GetItemAt(Pt.X, Pt.Y)

        ' Enable or disable auto-scrolling simply by testing
        ' the Y coordinate of the current cursor position 
        If Pt.Y <= lstFaces.Font.Height \ 2 Then
            ' Scroll up
            mintScrollDirection = 0
            ' Within half a font height of the top edge the timer scrolls up; with a 13-pixel
            ' font, 13 \ 2 = 6, so any Y of 6 or less starts it.
            scrollTimer.Enabled = True
        ElseIf Pt.Y >= lstFaces.ClientSize.Height - lstFaces.Font.Height \ 2 Then
            ' Scroll down
            mintScrollDirection = 1
            ' The bottom band is the same size, measured up from ClientSize.Height.
            scrollTimer.Enabled = True
        Else
            scrollTimer.Enabled = False
        End If

        ' Every DragOver sets Move again, so the cursor keeps showing a move while over the list.
        e.Effect = DragDropEffects.Move

        Pt.X = e.X
        Pt.Y = e.Y

        Pt = lstFaces.PointToClient(Pt)

        ' Get underlying item and store the reference
        mobjHoverItem = lstFaces.GetItemAt(Pt.X, Pt.Y)

        ' Check if mobjHoverItem is null. No need for highlighting when
        ' cursor is hovering on unused area of the Listview.
        If IsNothing(mobjHoverItem) Then Exit Sub

        ' Highlight the item where the cursor is hovering
        If mintSavedHoverIndex = mobjHoverItem.Index Then
            ' No need for highlighting if cursor still hovers on the same item
            Exit Sub
        End If

        ' Remove previous highlight
        lstFaces.BeginUpdate()
        ' All rows are reset before the hovered row is painted, so only one row looks highlighted;
        ' BeginUpdate and EndUpdate keep it from flickering.
        ClearLVHighlight(lstFaces)

        mobjHoverItem.BackColor = Color.DarkBlue
        mobjHoverItem.ForeColor = Color.White
        lstFaces.EndUpdate()

        ' Save the hover index to avoid continous highlighting because
        ' ListViewItemDragOver event fires continously as long as the
        ' mouse button is held down, even if the mouse is not moving
        mintSavedHoverIndex = mobjHoverItem.Index
    End Sub


    '------------------------------------------------------------------------------------------------------------
    Private Sub AddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddNearby.Click
        Select Case sCalloutType
            Case Callout.Tolerance
            Case Callout.Workingstep
                ' The model adds the nearby faces itself; the list is then reloaded from the
                ' model, listeners are notified and the view is redrawn.
                oStp.oTol.AddFacesWithinThresholdToWorkingstep(nCalloutID, -1)

                LoadWorkingstep(nCalloutID)

                oStp.NotifyExecChangeFaces(Me, nCalloutID)
                oCtl.RefreshFaceForExec(nCalloutID)
        End Select
    End Sub

    '------------------------------------------------------------------------------------------------------------
    Private Sub Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim item As ListViewItem

        ' Before Initialize there is no data, so the click is ignored.
        If oStp Is Nothing Then Exit Sub

        For Each item In lstFaces.SelectedItems
            DeleteItem(item)
        Next
    End Sub

    '------------------------------------------------------------------------------------------------------------
    Private Sub DeleteAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteAll.Click
        Select Case sCalloutType
            Case Callout.Tolerance
                ' After removing all faces in the model, the list is rebuilt from the model and
                ' the reminder row comes back if picking is on.
                oStp.oTol.AddFaceToCalloutRemoveAll(nCalloutID)

                oStp.Changed()

                LoadTolerance(nCalloutID)
                oCtl.RefreshFaceForTolerance(nCalloutID)
            Case Callout.Datum
                oStp.oTol.AddFaceToCalloutRemoveAll(nCalloutID)

                oStp.Changed()

                LoadDatum(nCalloutID)
            Case Callout.Workingstep
                oStp.oTol.AddFaceToCalloutRemoveAll(nCalloutID)

                oStp.Changed()

                LoadWorkingstep(nCalloutID)
                oStp.NotifyExecChangeFaces(Me, nCalloutID)
                oCtl.RefreshFaceForExec(nCalloutID)

            Case Callout.PlainList
                ' A plain list has no model to update, so it is just reset to empty.
                LoadNone()
        End Select
    End Sub

    '------------------------------------------------------------------------------------------------------------
    Private Sub txtPick_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPick.Click
        ' The click is only reported; the handler decides whether to change EnablePick.
        RaiseEvent EnablePickClick(Me)
    End Sub

    '------------------------------------------------------------------------------------------------------------
    Private Sub ScrollControl(ByVal objControl As Control, ByRef intDirection As Integer)
        ' Purpose: Scroll the listview.
        ' Parameters: objControl    The control to be scrolled
        '             intDirection  0 scrolls upwards, 1 scrolls downwards

        Const WM_VSCROLL As Integer = &H115

        ' intDirection specifies that we want to move 
        ' the scroll bar one line
        SendMessage(objControl.Handle.ToInt32, WM_VSCROLL, _
                    intDirection, vbNull)
    End Sub

    '------------------------------------------------------------------------------------------------------------
    Private Sub ClearLVHighlight(ByVal objLV As ListView)
        ' Purpose: Clear highlight of lisview items
        Dim intCtr As Integer

        ' Remove background color
        For intCtr = 0 To objLV.Items.Count - 1
            ' Resets every row to black on white, undoing the hover colours from DragOver.
            objLV.Items(intCtr).ForeColor = Color.Black
            objLV.Items(intCtr).BackColor = Color.White
        Next

    End Sub

#Region " SCROLLTIMER CONTROL "
    ' Members to store current scroll position
    Private mintScrollDirection As Integer
    ' Object to store a reference of the listview item currently hovered
    Private mobjHoverItem As ListViewItem
    ' Variable to hold the listview index to avoid continous highlight
    Private mintSavedHoverIndex As Integer

    ' Declare missing SendMessage function native API
    Private Declare Function SendMessage Lib "user32" _
        Alias "SendMessageA" (ByVal hwnd As Integer, _
        ByVal wMsg As Integer, _
        ByVal wParam As Integer, _
        ByRef lParam As Object) As Integer

    ''' <summary>
    ''' While DragOver keeps the timer enabled, each tick scrolls one line in mintScrollDirection (0
    ''' up, 1 down); DragLeave and DragDrop turn the timer off.
    ''' </summary>
    Private Sub tmrLVScroll_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles scrollTimer.Tick

        ' Perform scrolling while the mouse hovers above or below the listview
        ScrollControl(lstFaces, mintScrollDirection)

    End Sub
#End Region


End Class
