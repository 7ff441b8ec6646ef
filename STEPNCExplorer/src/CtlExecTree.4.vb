' Handles the context-menu, toolbar and keyboard actions of the executable tree in the CtlExecTree
' control. Most handlers take the right-clicked ContextNode and turn its Name into an entity id
' with Utilities.EntityStringToNumber. They check the id's kind through oStp.oFind, then change
' the model through oStp.oApt, oStp.oTol or oStp.oProcess, open a dialog, or pass the id to
' Main.ctlExplore. Model changes are bracketed by oStp notifications (geometry changing before;
' reload or Changed after), and then the affected node is shown again. Renaming is split between
' BeginNameEdit, which turns label editing on, and Tree_AfterLabelEdit, which stores the name and
' turns it off again.
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class CtlExecTree
    Inherits UserControl

    ''' <summary>
    ''' Chooses the face editing path by the kind of the selected executable. A workplan gets faces
    ''' added directly and notifies at once. A compensation workingstep gets the compensation
    ''' dialog, and anything else gets the general face manager. Both dialogs are modeless and owned
    ''' by this control, so this handler does not dispose them.
    ''' </summary>
    Private Sub EditFaces_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_edit_faces.Click
        If ContextNode Is Nothing Then Exit Sub
        If oStp Is Nothing Then Exit Sub

        Dim selectedWs As Long = SelectedExec()
        If oStp.oFind.IsWorkplan(selectedWs) Then
            ' The -1.0 threshold is passed through unchanged; after the model changes, listeners
            ' are told about the face change before the selection is re-announced.
            oStp.oTol.AddFacesWithinThresholdToWorkingstep(selectedWs, -1.0)
            oStp.NotifyExecChangeFaces(Me, selectedWs)
            NotifySelected()
        ElseIf oStp.oFind.IsCompensationWorkingstep(selectedWs) Then
            Dim dlgComp As New DlgFaceManageComp
            dlgComp.Initialize(Main.ctlExplore, selectedWs)
            dlgComp.Show(Me)
        Else
            Dim dlgManage As New DlgFaceManage
            dlgManage.Initialize(Main.ctlExplore)
            dlgManage.ManageWorkingstep(SelectedExec)
            dlgManage.Show(Me)
        End If

    End Sub

    Private Sub EditName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_edit_name.Click
        If ContextNode Is Nothing Then Exit Sub
        If oStp Is Nothing Then Exit Sub

        BeginNameEdit(ContextNode)
    End Sub

    ''' <summary>
    ''' Enter on the selected node starts a rename, the keyboard counterpart of the Edit Name menu
    ''' item; Handled stops the key from being processed further.
    ''' </summary>
    Private Sub Tree_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles treeVals.KeyPress

        If oStp Is Nothing Then Exit Sub

        If e.KeyChar = Chr(13) Then
            BeginNameEdit(treeVals.SelectedNode)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Label editing is switched on only for the length of one edit, so clicks on nodes never start
    ''' a rename on their own. Tree_AfterLabelEdit switches it off again.
    ''' </summary>
    Private Sub BeginNameEdit(ByVal node As TreeNode)
        If node Is Nothing Then Exit Sub

        treeVals.SelectedNode = node
        treeVals.LabelEdit = True
        ' The edit box starts from the name stored in the model rather than the displayed text.
        ' The project node reads the project name; any other node with a nonzero id reads its
        ' executable name. A node whose name parses to 0 keeps its current text.
        Dim sName As String = node.Text
        Dim nId As Long = Utilities.EntityStringToNumber(node.Name)
        Select Case CStr(node.Tag)

            Case "PROJECT"
                sName = oStp.oFind.GetProjectName
            Case Else
                If nId Then
                    sName = oStp.oFind.GetExecutableName(nId)
                End If
        End Select

        ' If an edit is already open, the node text is left alone so the user's typing is not
        ' overwritten.
        If node.IsEditing = False Then
            node.Text = sName
            node.BeginEdit()
        End If
    End Sub

    ''' <summary>
    ''' An empty or cancelled label leaves the model untouched; otherwise the new name is stored and
    ''' listeners are notified for that id.
    ''' </summary>
    Private Sub Tree_AfterLabelEdit(sender As Object, e As System.Windows.Forms.NodeLabelEditEventArgs) Handles treeVals.AfterLabelEdit

        Dim nId As Long = Utilities.EntityStringToNumber(e.Node.Name)
        Dim bCancel As Boolean = e.CancelEdit OrElse String.IsNullOrEmpty(e.Label)

        If bCancel = False Then
            oStp.oApt.SetName(nId, e.Label)
            oStp.NotifyExecChange(Me, nId)
        End If

        ' The display text is rebuilt from the model, and CancelEdit is then forced True so the
        ' TreeView does not replace that rebuilt text with the raw typed label. This happens on
        ' every path, including the cancel path.
        RefreshNodeText(e.Node)
        e.CancelEdit = True
        treeVals.LabelEdit = False

    End Sub

    ''' <summary>
    ''' The project node opens the workpiece properties dialog with id 0. A workingstep opens the
    ''' feature dialog for its process feature. Everything else only gets a message.
    ''' </summary>
    Private Sub Properties_Click(sender As Object, e As System.EventArgs) Handles pop_properties.Click
        If ContextNode Is Nothing Then Exit Sub

        Dim id As Long = Utilities.EntityStringToNumber((ContextNode.Name))

        If CStr(ContextNode.Tag) = "PROJECT" Then
            Dim dlg As New DlgPropsExecWorkpiece
            dlg.Initialize(oStp, 0)
            dlg.ShowDialog(Me.FindForm)
            dlg.Dispose()
        ElseIf id <> 0 AndAlso oStp.oFind.IsWorkingstep(id) Then
            Dim dlg As New DlgFeatureInfo
            dlg.Initialize(Main.ctlExplore)
            dlg.ManageFeature(oStp.oFind.GetWorkingstepProcessFeature(id))
            dlg.Show(Me.FindForm)
        Else
            MessageBox.Show("Properties only for workpieces at the moment")
        End If
    End Sub

    Private Sub ShowWorkpieceProperties_Click(sender As System.Object, e As System.EventArgs) Handles pop_workpieceprops.Click
        If ContextNode Is Nothing Then Exit Sub

        Dim id As Long = Utilities.EntityStringToNumber((ContextNode.Name))

        ' The project node always maps to id 0, whatever its Name parses to. The dialog therefore
        ' gets 0 for the project and the entity id for any other node. The same mapping is used
        ' for machine parameters below.
        If CStr(ContextNode.Tag) = "PROJECT" Then
            id = 0
        End If
        Dim dlg As New DlgPropsExecWorkpiece
        dlg.Initialize(oStp, id)
        dlg.ShowDialog(Me.FindForm)
        dlg.Dispose()
    End Sub

    Private Sub ShowMachineParams_Click(sender As System.Object, e As System.EventArgs) Handles pop_machparams.Click
        If ContextNode Is Nothing Then Exit Sub

        Dim id As Long = Utilities.EntityStringToNumber((ContextNode.Name))

        If CStr(ContextNode.Tag) = "PROJECT" Then
            id = 0
        End If
        Dim dlg As New DlgMachineParams
        dlg.Initialize(oStp, id)
        dlg.ShowDialog(Me.FindForm)
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Toggles whether the workingstep's speed profile is active for CNC export. Nodes that are not
    ''' workingsteps, and ids of 0, are ignored.
    ''' </summary>
    Private Sub Basefeed_Click(sender As Object, e As System.EventArgs) Handles pop_base_feed.Click
        If ContextNode Is Nothing Then Exit Sub
        If oStp Is Nothing Then Exit Sub
        Dim nId As Long = Utilities.EntityStringToNumber(ContextNode.Name)
        If nId Then
            If oStp.oFind.IsWorkingstep(nId) Then
                ' is single workingstep
                Dim bActive As Boolean = oStp.oApt.GetCNCexportExecSpeedprofileActive(nId)
                oStp.oApt.SetCNCexportExecSpeedprofileActive(nId, Not bActive)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Repaints keep the menu item in step with the model. It is enabled only for a workingstep and
    ''' shows checked when the speed profile is inactive. For example, an active profile gives an
    ''' unchecked item, and clicking it makes the profile inactive.
    ''' </summary>
    Private Sub Basefeed_Paint(sender As Object, e As PaintEventArgs) Handles pop_base_feed.Paint
        If ContextNode Is Nothing Or oStp Is Nothing Then
            pop_base_feed.Enabled = False
            pop_base_feed.Checked = False
            Exit Sub
        End If

        Dim nId As Long = Utilities.EntityStringToNumber(ContextNode.Name)
        If nId Then
            If oStp.oFind.IsWorkingstep(nId) Then
                pop_base_feed.Enabled = True
                pop_base_feed.Checked = Not oStp.oApt.GetCNCexportExecSpeedprofileActive(nId)
            Else
                pop_base_feed.Enabled = False
                pop_base_feed.Checked = False
            End If
        Else
            pop_base_feed.Enabled = False
            pop_base_feed.Checked = False
        End If
    End Sub

    Private Sub ImportCsect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_import_csect.Click
        If ContextNode Is Nothing Then Exit Sub
        If oStp Is Nothing Then Exit Sub

        Dim nId As Long = Utilities.EntityStringToNumber(ContextNode.Name)

        ' A nonzero Long counts as True here, so a node whose name parses to 0 skips the import.
        If nId Then

            Dim odlg As New OpenFileDialog
            odlg.Title = "Select Cross Section File"
            odlg.Filter = "All Files (*.*)|*.*"

            ' The order matters. The window repaints once the file dialog has closed, listeners
            ' hear that geometry is about to change, the cross sections are read for this id, and
            ' a complete reload follows. Only then is the node brought back into view by id.
            If odlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Main.Refresh()
                oStp.NotifyGeometryChanging(Me)
                oStp.oProcess.ReadCrossSectionData(odlg.FileName, nId)
                oStp.NotifyCompleteReload(Me, True, True)
                ShowNodeForID(nId)
            End If
        End If
    End Sub
    ''' <summary>
    ''' These import and export handlers forward the node's parsed id to the explorer without
    ''' checking it here, so an id of 0 is passed on unchanged. The As-Is import is bound to two
    ''' menu items.
    ''' </summary>
    Private Sub ImportMeasure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_import_measure.Click
        If ContextNode Is Nothing Then Exit Sub
        Main.ctlExplore.ImportMeasureForExec(Utilities.EntityStringToNumber(ContextNode.Name))
    End Sub

    Private Sub ImportMeasureRaw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_import_measureraw.Click
        If ContextNode Is Nothing Then Exit Sub
        Main.ctlExplore.ImportMeasureRawForExec(Utilities.EntityStringToNumber(ContextNode.Name))
    End Sub

    Private Sub ImportAsIs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_import_asis.Click, pop_raw_import.Click
        If ContextNode Is Nothing Then Exit Sub
        Main.ctlExplore.ImportAsIsForExec(Utilities.EntityStringToNumber(ContextNode.Name))
    End Sub

    Private Sub ExportAsIs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_export_asis.Click
        If ContextNode Is Nothing Then Exit Sub
        Main.ctlExplore.ExportAsIsForExec(Utilities.EntityStringToNumber(ContextNode.Name))
    End Sub

    Private Sub ImportToBe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_import_tobe.Click
        If ContextNode Is Nothing Then Exit Sub
        Main.ctlExplore.ImportToBeForExec(Utilities.EntityStringToNumber(ContextNode.Name))
    End Sub

    Private Sub ExportToBe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_export_tobe.Click
        If ContextNode Is Nothing Then Exit Sub
        Main.ctlExplore.ExportToBeForExec(Utilities.EntityStringToNumber(ContextNode.Name))
    End Sub

    Private Sub ImportDelta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_import_delta.Click
        If ContextNode Is Nothing Then Exit Sub
        Main.ctlExplore.ImportDeltaForExec(Utilities.EntityStringToNumber(ContextNode.Name))
    End Sub

    Private Sub ExportDelta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_export_delta.Click
        If ContextNode Is Nothing Then Exit Sub
        Main.ctlExplore.ExportDeltaForExec(Utilities.EntityStringToNumber(ContextNode.Name))
    End Sub

    ''' <summary>
    ''' Tool shapes belong to the workingstep's tool, so the tool id is looked up from the
    ''' workingstep. Non-workingsteps and id 0 do nothing.
    ''' </summary>
    Private Sub ImportToolShape_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_import_toolshape.Click
        If ContextNode Is Nothing Then Exit Sub

        Dim nId As Long = Utilities.EntityStringToNumber(ContextNode.Name)

        If nId Then
            If oStp.oFind.IsWorkingstep(nId) = False Then Exit Sub
            Main.ctlExplore.ImportShapeForTool(oStp.oFind.GetWorkingstepTool(nId))
        End If
    End Sub

    Private Sub ExportToolShape_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_export_toolshape.Click
        If ContextNode Is Nothing Then Exit Sub

        Dim nId As Long = Utilities.EntityStringToNumber(ContextNode.Name)

        If nId Then
            If oStp.oFind.IsWorkingstep(nId) = False Then Exit Sub
            Main.ctlExplore.ExportShapeForTool(oStp.oFind.GetWorkingstepTool(nId))
        End If
    End Sub

    Private Sub ImportFixture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_fixture_shape.Click
        If ContextNode Is Nothing Then Exit Sub
        Main.ctlExplore.ImportFixtureForExec(Utilities.EntityStringToNumber(ContextNode.Name))
    End Sub

    ''' <summary>
    ''' Edits the fixture mount reference placement for the executable. The model is reloaded only
    ''' when the dialog returns OK, and the dialog is disposed either way.
    ''' </summary>
    Private Sub FixtureMountRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_fixture_mountref.Click
        If ContextNode Is Nothing Then Exit Sub

        Dim nId As Long = Utilities.EntityStringToNumber(ContextNode.Name)
        If nId = 0 Then Exit Sub

        Dim dlg As New DlgPlacement
        dlg.Initialize(oStp, nId, CtlPlacement.GeomType.FixtureMountRef)
        If dlg.ShowDialog(Me.FindForm) = Windows.Forms.DialogResult.OK Then
            oStp.NotifyCompleteReload(Me, True, True)
        End If
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Same flow as the mount reference, but for the fixture's workpiece reference placement.
    ''' </summary>
    Private Sub FixtureWkpcRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_fixture_wkpcref.Click
        If ContextNode Is Nothing Then Exit Sub

        Dim nId As Long = Utilities.EntityStringToNumber(ContextNode.Name)
        If nId = 0 Then Exit Sub

        Dim dlg As New DlgPlacement
        dlg.Initialize(oStp, nId, CtlPlacement.GeomType.FixtureWorkRef)
        If dlg.ShowDialog(Me.FindForm) = Windows.Forms.DialogResult.OK Then
            oStp.NotifyCompleteReload(Me, True, True)
        End If
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Both the measurement workpiece and the to-be workpiece are first reset to default colours,
    ''' so highlights from an earlier call disappear. The three faces are then coloured red, white
    ''' and aquamarine in order. Faces 101, 102 and 103 give the status "Face1 = #101, Face2 = #102,
    ''' Face3 = #103".
    ''' </summary>
    Private Sub ShowMeasFace(nId As Long, face1 As Long, face2 As Long, face3 As Long)

        Main.ctlExplore.ViewCtl.DefaultColor(oStp.oTol.GetCompensationMeasurementWorkpiece(nId), True)
        Main.ctlExplore.ViewCtl.DefaultColor(oStp.oFind.GetExecutableWorkpieceToBe(nId), True)
        Main.ctlExplore.ViewCtl.ColorInstance(face1, Color.Red.ToArgb)
        Main.ctlExplore.ViewCtl.ColorInstance(face2, Color.White.ToArgb)
        Main.ctlExplore.ViewCtl.ColorInstance(face3, Color.Aquamarine.ToArgb)

        Main.DoStatus(String.Format("Face1 = #{0}, Face2 = #{1}, Face3 = #{2}", face1, face2, face3))
    End Sub

    ''' <summary>
    ''' The four face display handlers below differ only in which measurement corner faces they ask
    ''' oTol for: nominal, evaluated, frame nominal or frame evaluated. Each handler works only on
    ''' compensation workingsteps.
    ''' </summary>
    Private Sub Show_nominal_faces_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_show_nominal_faces.Click
        If ContextNode Is Nothing Then Exit Sub
        If oStp Is Nothing Then Exit Sub

        Dim nId As Long = Utilities.EntityStringToNumber(ContextNode.Name)

        If nId Then
            If oStp.oFind.IsCompensationWorkingstep(nId) = False Then Exit Sub

            Dim face1, face2, face3 As Long
            face1 = 0
            face2 = 0
            face3 = 0

            ' The three face variables start at 0 and are handed to the getter. A return of 0 ends
            ' the handler before anything is recoloured.
            If oStp.oTol.CompensationWorkingstepGetMeasurementCornerNominalFaces(nId, face1, face2, face3) = 0L Then Exit Sub

            ShowMeasFace(nId, face1, face2, face3)

        End If
    End Sub

    Private Sub Show_evaluated_faces_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_show_evaluated_faces.Click
        If ContextNode Is Nothing Then Exit Sub
        If oStp Is Nothing Then Exit Sub

        Dim nId As Long = Utilities.EntityStringToNumber(ContextNode.Name)

        If nId Then
            If oStp.oFind.IsCompensationWorkingstep(nId) = False Then Exit Sub

            Dim face1, face2, face3 As Long
            face1 = 0
            face2 = 0
            face3 = 0

            If oStp.oTol.CompensationWorkingstepGetMeasurementCornerEvaluatedFaces(nId, face1, face2, face3) = 0L Then Exit Sub

            ShowMeasFace(nId, face1, face2, face3)

        End If

    End Sub

    Private Sub Show_frame_nominal_faces_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_show_frame_nominal_faces.Click
        If ContextNode Is Nothing Then Exit Sub
        If oStp Is Nothing Then Exit Sub

        Dim nId As Long = Utilities.EntityStringToNumber(ContextNode.Name)

        If nId Then
            If oStp.oFind.IsCompensationWorkingstep(nId) = False Then Exit Sub

            Dim face1, face2, face3 As Long
            face1 = 0
            face2 = 0
            face3 = 0

            If oStp.oTol.CompensationWorkingstepGetMeasurementCornerFrameNominalFaces(nId, face1, face2, face3) = 0L Then Exit Sub

            ShowMeasFace(nId, face1, face2, face3)

        End If
    End Sub

    Private Sub Show_frame_evaluated_faces_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_show_frame_evaluated_faces.Click
        If ContextNode Is Nothing Then Exit Sub
        If oStp Is Nothing Then Exit Sub

        Dim nId As Long = Utilities.EntityStringToNumber(ContextNode.Name)

        If nId Then
            If oStp.oFind.IsCompensationWorkingstep(nId) = False Then Exit Sub

            Dim face1, face2, face3 As Long
            face1 = 0
            face2 = 0
            face3 = 0

            If oStp.oTol.CompensationWorkingstepGetMeasurementCornerFrameEvaluatedFaces(nId, face1, face2, face3) = 0L Then Exit Sub

            ShowMeasFace(nId, face1, face2, face3)

        End If
    End Sub

    ''' <summary>
    ''' Toggles the compensation between applied and unapplied. The icons are then refreshed and the
    ''' geometry reloaded.
    ''' </summary>
    Private Sub ApplyCompensation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_apply_comp.Click
        If ContextNode Is Nothing Then Exit Sub
        If oStp Is Nothing Then Exit Sub

        Dim nId As Long = Utilities.EntityStringToNumber(ContextNode.Name)

        If nId Then
            If oStp.oFind.IsCompensationWorkingstep(nId) = False Then Exit Sub
            If oStp.oTol.CompensationWorkingstepIsApplied(nId) Then
                oStp.oTol.CompensationWorkingstepUnapply(nId)
            Else
                oStp.oTol.CompensationWorkingstepApply(nId)
            End If
            RefreshAllIcons()
            oStp.NotifyGeometryReload(Me, True)
            ' Clearing the selection and setting it back makes the tree process a selection
            ' change. Reassigning the already selected node alone would not do that.
            treeVals.SelectedNode = Nothing
            treeVals.SelectedNode = ContextNode
        End If
    End Sub

    Private Sub ReplaceWorkingstepPaths_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If ContextNode Is Nothing Then Exit Sub
        If oStp Is Nothing Then Exit Sub

        Dim nId As Long = Utilities.EntityStringToNumber(ContextNode.Name)

        If nId Then
            If oStp.oFind.IsWorkingstep(nId) = False Then Exit Sub

            Dim odlg As New OpenFileDialog
            Dim filename As String = String.Empty

            ' Utilities.GetOpenFile fills filename and returns whether a file was chosen. The
            ' dialog title carries the workingstep's name. The notification order then matches the
            ' cross-section import.
            If Utilities.GetOpenFile(filename, "stepnc", "Replace With Paths from '" + oStp.oFind.GetExecutableName(nId) + "' in File") Then
                Main.Refresh()
                oStp.NotifyGeometryChanging(Me)
                oStp.oApt.ImportWorkingstepPaths(nId, filename)
                oStp.NotifyCompleteReload(Me, True, True)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Converting returns the id of the resulting workplan. The tree is reloaded first, so that a
    ''' node for the new id exists when ShowNodeForID looks for it; oStp.Changed follows.
    ''' </summary>
    Private Sub ToWorkplan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_to_workplan.Click
        If oStp Is Nothing Then Exit Sub
        If ContextNode Is Nothing Then Exit Sub
        Dim nId As Long = Utilities.EntityStringToNumber(ContextNode.Name)
        Dim nId2 As Long = oStp.oApt.WorkplanFromSelective(nId)
        Reload()
        ShowNodeForID(nId2)
        oStp.Changed()
    End Sub

    Private Sub ToSelective_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_to_selective.Click
        If oStp Is Nothing Then Exit Sub
        If ContextNode Is Nothing Then Exit Sub
        Dim nId As Long = Utilities.EntityStringToNumber(ContextNode.Name)
        Dim nId2 As Long = 0
        If nId = 0 Then Exit Sub
        ' Workplans and other executables use separate conversions; in both cases the returned id
        ' is the one shown after the reload.
        If oStp.oFind.IsWorkplan(nId) Then
            nId2 = oStp.oApt.WorkplanToSelective(nId)
        Else
            nId2 = oStp.oApt.ExecutableToSelective(nId)
        End If
        Reload()
        ShowNodeForID(nId2)
        oStp.Changed()
    End Sub

    Private Sub EditSTRL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_edit_strl.Click
        If ContextNode Is Nothing Then Exit Sub
        If oStp Is Nothing Then Exit Sub

        Dim nId As Long = Utilities.EntityStringToNumber(ContextNode.Name)
        If nId = 0 Then Exit Sub

        ' The dialog is modal without an owner. Only OK refreshes the node's font, clears its
        ' tooltip and marks the model changed.
        Dim dlg As New DlgEditSTRL
        dlg.Initialize(oStp, nId)
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            RefreshNodeFont(ContextNode)
            ContextNode.ToolTipText = String.Empty
            oStp.Changed()
        End If
        dlg.Dispose()
    End Sub

    Private Sub FollowSTRL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_follow_strl.Click
        If ContextNode Is Nothing Then Exit Sub
        If oStp Is Nothing Then Exit Sub

        Dim nId As Long = Utilities.EntityStringToNumber(ContextNode.Name)
        If nId = 0 Then Exit Sub

        ' Opening the link is left entirely to the explorer; this handler only checks that the id
        ' is nonzero.
        Main.ctlExplore.OpenFollowLink(nId)
    End Sub

    ''' <summary>
    ''' The three STRL import handlers below share the same guards and differ only in which explorer
    ''' import they call with the id.
    ''' </summary>
    Private Sub pop_import_workpieces_Click(sender As Object, e As System.EventArgs) Handles pop_import_workpieces.Click
        If ContextNode Is Nothing Then Exit Sub
        If oStp Is Nothing Then Exit Sub

        Dim nId As Long = Utilities.EntityStringToNumber(ContextNode.Name)
        If nId = 0 Then Exit Sub

        Main.ctlExplore.ImportWorkpieceFromSTRL(nId)

    End Sub

    Private Sub pop_import_workstep_Click(sender As Object, e As System.EventArgs) Handles pop_import_workstep.Click
        If ContextNode Is Nothing Then Exit Sub
        If oStp Is Nothing Then Exit Sub

        Dim nId As Long = Utilities.EntityStringToNumber(ContextNode.Name)
        If nId = 0 Then Exit Sub

        Main.ctlExplore.ImportWorkstepFromSTRL(nId)
    End Sub

    Private Sub pop_get_strl_toolparams_Click(sender As Object, e As System.EventArgs) Handles pop_import_toolparams.Click
        If ContextNode Is Nothing Then Exit Sub
        If oStp Is Nothing Then Exit Sub

        Dim nId As Long = Utilities.EntityStringToNumber(ContextNode.Name)
        If nId = 0 Then Exit Sub

        Main.ctlExplore.ImportToolParamsFromSTRL(nId)
    End Sub

    Private Sub pop_optimize_feeds_Click(sender As Object, e As System.EventArgs) Handles pop_optimize_feeds.Click
        If ContextNode Is Nothing Then Exit Sub
        If oStp Is Nothing Then Exit Sub

        Dim nId As Long = Utilities.EntityStringToNumber(ContextNode.Name)
        If nId = 0 Then Exit Sub

        ' Only a confirmed optimisation marks the model changed. It also clears tooltips both up
        ' the ancestor chain and through the subtree of the node.
        Dim dlg As New DlgOptimize
        dlg.Initialize(oStp, nId)
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            oStp.Changed()
            ClearParentTips(ContextNode)
            ClearChildTips(ContextNode)
        End If
        dlg.Dispose()
    End Sub

    Private Sub pop_import_workplan_Click(sender As Object, e As System.EventArgs) Handles pop_import_workplan.Click
        If ContextNode Is Nothing Then Exit Sub
        If oStp Is Nothing Then Exit Sub

        Dim nId As Long = Utilities.EntityStringToNumber(ContextNode.Name)
        If nId = 0 Then Exit Sub

        ' ConfigOpen prepares the dialog for stepnc files with the given title. After the import,
        ' the executable tree is reloaded and focus returns to the target executable.
        Dim odlg As New OpenFileDialog
        Utilities.ConfigOpen(odlg, "stepnc", "Import Workplan")
        If odlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            Main.Refresh()
            oStp.oApt.ImportWorkplanFromFile(nId, odlg.FileName)
            oStp.NotifyExecReload(Me, True)
            oStp.NotifyFocusOnExec(Me, nId)
        End If
    End Sub

    ''' <summary>
    ''' The rawpiece dialog is modeless and owned by the main form. The id is not checked, so 0
    ''' reaches Initialize when the node name does not parse.
    ''' </summary>
    Private Sub pop_raw_create_Click(sender As Object, e As System.EventArgs) Handles pop_raw_create.Click
        If ContextNode Is Nothing Then Exit Sub
        If oStp Is Nothing Then Exit Sub
        Dim nId As Long = Utilities.EntityStringToNumber(ContextNode.Name)
        Dim dlg As New DlgCreateRawpiece
        dlg.Initialize(oStp, nId)
        dlg.Show(Main.FindForm)
        Main.Refresh()
    End Sub

    ''' <summary>
    ''' Flips the control's Editable property; whatever that setting affects is handled by the
    ''' property itself.
    ''' </summary>
    Private Sub Editable_Click(sender As System.Object, e As System.EventArgs) Handles tb_editable.Click
        Editable = Not Editable
    End Sub

    ''' <summary>
    ''' Toggles checkbox mode for the whole tree. bUpdating stays True for exactly the span in which
    ''' the checkbox values are written from code. Afterwards both the toolbar button and the menu
    ''' item are invalidated, so their Paint handler re-syncs them.
    ''' </summary>
    Private Sub Enable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles pop_enablemode.Click, tb_enable.Click
        treeVals.CheckBoxes = Not treeVals.CheckBoxes
        bUpdating = True
        For Each n As TreeNode In treeVals.Nodes
            RefreshAllCheckboxes(n)
        Next
        bUpdating = False
        tb_enable.Invalidate()
        pop_enablemode.Invalidate()
    End Sub

    ''' <summary>
    ''' Keeps the toolbar button and the menu item showing the same state as the tree's CheckBoxes
    ''' setting.
    ''' </summary>
    Private Sub Enable_Paint(sender As Object, e As PaintEventArgs) Handles tb_enable.Paint, pop_enablemode.Paint
        tb_enable.Checked = treeVals.CheckBoxes
        pop_enablemode.Checked = treeVals.CheckBoxes
    End Sub

    ''' <summary>
    ''' Recursively sets each node's check from reachability. The project node and nodes whose names
    ''' parse to 0 are always checked. A node with id 42 is checked only if
    ''' GetExecutableIsReachable(42) returns True.
    ''' </summary>
    Private Sub RefreshAllCheckboxes(n As TreeNode)
        Dim nId As Long = Utilities.EntityStringToNumber(n.Name)
        Dim bCheck As Boolean = True
        If CStr(n.Tag) <> "PROJECT" And nId <> 0 Then
            bCheck = oStp.oApt.GetExecutableIsReachable(nId)
        End If
        n.Checked = bCheck
        For Each n2 As TreeNode In n.Nodes
            RefreshAllCheckboxes(n2)
        Next
    End Sub

    ''' <summary>
    ''' Called with no argument, this walks all root nodes inside one BeginUpdate/EndUpdate pair and
    ''' does no node work itself. Each recursive call updates one node's check and font, then
    ''' descends into its children. Unlike RefreshAllCheckboxes, project nodes and id-0 nodes are
    ''' left as they are rather than forced to checked.
    ''' </summary>
    Private Sub RefreshNodeChecked(Optional ByVal tv As TreeNode = Nothing)

        Dim nodes As TreeNodeCollection = treeVals.Nodes

        If tv IsNot Nothing Then
            Dim nId As Long = Utilities.EntityStringToNumber(tv.Name)
            If CStr(tv.Tag) <> "PROJECT" And nId <> 0 Then
                tv.Checked = oStp.oApt.GetExecutableIsReachable(nId)
                RefreshNodeFont(tv)
            End If
            nodes = tv.Nodes
        Else
            treeVals.BeginUpdate()
        End If

        For Each v As TreeNode In nodes
            RefreshNodeChecked(v)
        Next

        ' EndUpdate runs only in the outermost call, matching the single BeginUpdate.
        If tv Is Nothing Then treeVals.EndUpdate()
    End Sub

End Class
