' Handles user edits on the tree of executables: check boxes that enable export, inserting
' workplans, selectives, workingsteps and NC functions, merging, deleting, moving, and opening the
' setup, placement, parts and tool dialogs. Each node keeps its executable ID in Name as "#" plus
' the number, which Utilities.EntityStringToNumber reads back, and its kind in Tag. Each edit goes
' to the model through oStp.oApt first. The tree is then patched in place or rebuilt by Reload,
' and oStp.Changed or a Notify call lets other views refresh. FindInsertLocation turns the
' selected node into a containing workplan, a position inside it and a tree index, which the
' insert, merge and dialog commands share.
Option Strict On
Option Explicit On

Partial Public Class CtlExecTree
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Sets the export-enabled flag in the model for one node's executable and marks the project
    ''' changed. The project root and nodes whose Name gives ID 0 are skipped, because they have no
    ''' executable to flag.
    ''' </summary>
    Private Sub EnableNode(ByVal node As TreeNode, ByVal bChecked As Boolean)
        Dim nID As Long = Utilities.EntityStringToNumber(node.Name)
        If Not CStr(node.Tag) = "PROJECT" And Not nID = 0 Then
            If bChecked Then
                oStp.oApt.SetCNCexportExecEnabled(nID)
            Else
                oStp.oApt.SetCNCexportExecDisabled(nID)
            End If
            oStp.Changed()
        End If
    End Sub
    ''' <summary>
    ''' Walks from n up to the root so that the whole chain above a checked node is enabled. At each
    ''' ancestor that is a SELECTIVE or is still unchecked, every sibling branch except the one
    ''' being climbed (last) is disabled and the ancestor is enabled. The result is that a selective
    ''' runs only the chosen alternative. For example, checking a step under selective S that sits
    ''' in workplan W disables S's other children and enables S; W is changed only if it is a
    ''' selective or unchecked.
    ''' </summary>
    Private Sub EnableAllParents(ByVal n As TreeNode)
        Dim last As TreeNode = n
        Dim parent As TreeNode = n.Parent
        Do Until parent Is Nothing
            ' Or evaluates both tests here, which is harmless because both only read the node.
            If CStr(parent.Tag) = "SELECTIVE" Or Not parent.Checked Then
                For Each ch As TreeNode In parent.Nodes
                    If ch IsNot last Then
                        EnableNode(ch, False)
                    End If
                Next
                EnableNode(parent, True)
            End If
            last = parent
            parent = last.Parent
        Loop
    End Sub
    ''' <summary>
    ''' Reacts only to check changes the user makes. Programmatic changes are skipped, both during
    ''' bulk updates (bUpdating) and through the Action filter, so RefreshNodeChecked below cannot
    ''' re-enter this handler and undo the change.
    ''' </summary>
    Private Sub EnableBox_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeVals.AfterCheck
        If bUpdating Then
            Return
        End If

        If (e.Action = TreeViewAction.ByKeyboard Or e.Action = TreeViewAction.ByMouse) Then
            ClearParentTips(e.Node)
            EnableAllParents(e.Node)

            ' Checking the project root has no executable of its own, so the new state is pushed
            ' to each top-level child instead.
            If CStr(e.Node.Tag) = "PROJECT" Then
                For Each ch As TreeNode In e.Node.Nodes
                    EnableNode(ch, e.Node.Checked)
                Next
            Else
                EnableNode(e.Node, e.Node.Checked)
            End If
            ' Re-runs selection handling and notifies listeners so views that depend on enabled
            ' executables pick up the change.
            TreeAfterSelect(sender, New TreeViewEventArgs(treeVals.SelectedNode))
            oStp.NotifyExecRefreshValues(sender, True)

            ' Rebuilds every check box from the model, because EnableAllParents may have switched
            ' siblings and ancestors off or on.
            RefreshNodeChecked(Nothing)
            If e.Node IsNot Nothing Then
                e.Node.EnsureVisible()
                treeVals.SelectedNode = e.Node
            End If
        End If
    End Sub
    Private Sub AddNCFn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_new_ncfunc.Click
        InsertNCFunc(treeVals.SelectedNode)
    End Sub
    ''' <summary>
    ''' DestNode is selected first so the dialog, which is given only the explorer control, works on
    ''' that node.
    ''' </summary>
    Private Sub InsertNCFunc(ByVal DestNode As TreeNode)
        If oStp Is Nothing Then
            Return
        End If
        If DestNode Is Nothing Then
            Return
        End If

        treeVals.SelectedNode = DestNode

        Dim diag As New DlgMakeNCFunc
        diag.Initialize(Main.ctlExplore)
        diag.Show(Me)

    End Sub
    Private Sub AddWorkplan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_new_wkplan.Click
        InsertWorkplan(treeVals.SelectedNode)
    End Sub

    ''' <summary>
    ''' Creates a workplan in the model right after the selected executable, or at the start of the
    ''' selected container, then mirrors it in the tree without a full reload.
    ''' </summary>
    Private Sub InsertWorkplan(ByVal DestNode As TreeNode)

        Dim parentt As TreeNode = Nothing
        Dim stpidx As Long = 0
        Dim WPID As Long = 0
        Dim NodeIdx As Integer = 0
        ' Returns the container's ID and node, the model position (stpidx) and the tree index
        ' (NodeIdx). Both are -1 when a container itself is selected.
        FindInsertLocation(treeVals.SelectedNode, parentt, WPID, stpidx, NodeIdx)
        If WPID = 0 Or parentt Is Nothing Then
            Return
        End If

        ' The model inserts after stpidx, so -1 places the new workplan first.
        Dim ID As Long = oStp.oApt.NestWorkplanAfter("New Workplan", stpidx, WPID)
        Dim node As New TreeNode
        node.Name = "#" & ID
        node.Tag = "WORKPLAN"
        RefreshNodeIcon(node)
        RefreshNodeText(node)

        ' NodeIdx + 1 matches the model position. For example, with the step at tree index 2
        ' selected, the node goes in at 3. With a container selected, -1 + 1 puts it at 0.
        parentt.Nodes.Insert(NodeIdx + 1, node)
        parentt.Expand()

        ' Geometry is reloaded because the new executable changes what the 3D view shows.
        ' ShowNodeForID then scrolls to the new node and selects it.
        oStp.NotifyGeometryReload(Me, True)
        ShowNodeForID(ID)

    End Sub
    Private Sub AddSelective_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_new_selective.Click
        InsertSelective(treeVals.SelectedNode)
    End Sub
    ''' <summary>
    ''' Same flow as InsertWorkplan, but it creates a SELECTIVE container through
    ''' NestSelectiveAfter.
    ''' </summary>
    Private Sub InsertSelective(ByVal DestNode As TreeNode)

        Dim parentt As TreeNode = Nothing
        Dim stpidx As Long = 0
        Dim WPID As Long = 0
        Dim NodeIdx As Integer = 0
        FindInsertLocation(treeVals.SelectedNode, parentt, WPID, stpidx, NodeIdx)
        If WPID = 0 Or parentt Is Nothing Then
            Return
        End If

        Dim ID As Long = oStp.oApt.NestSelectiveAfter("New Selective", stpidx, WPID)
        Dim node As New TreeNode
        node.Name = "#" & ID
        node.Tag = "SELECTIVE"
        RefreshNodeIcon(node)
        RefreshNodeText(node)

        parentt.Nodes.Insert(NodeIdx + 1, node)
        parentt.Expand()

        oStp.NotifyGeometryReload(Me, True)
        ShowNodeForID(ID)
    End Sub
    Private Sub AddWorkingstep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_new_ws.Click
        InsertWorkingstep(treeVals.SelectedNode)
    End Sub
    ''' <summary>
    ''' Same flow as InsertWorkplan, but it creates a plain workingstep.
    ''' </summary>
    Private Sub InsertWorkingstep(ByVal DestNode As TreeNode)
        Dim parentt As TreeNode = Nothing
        Dim stpidx As Long = 0
        Dim WPID As Long = 0
        Dim NodeIdx As Integer = 0
        FindInsertLocation(treeVals.SelectedNode, parentt, WPID, stpidx, NodeIdx)
        If WPID = 0 Or parentt Is Nothing Then
            Return
        End If

        Dim ID As Long = oStp.oApt.WorkingstepAfter("New Workingstep", stpidx, WPID)
        Dim node As New TreeNode
        node.Name = "#" & ID
        node.Tag = "WORKINGSTEP"
        RefreshNodeIcon(node)
        RefreshNodeText(node)
        parentt.Nodes.Insert(NodeIdx + 1, node)
        parentt.Expand()

        oStp.NotifyGeometryReload(Me, True)
        ShowNodeForID(ID)
    End Sub
    ''' <summary>
    ''' Only finds the target workplan and position. The dialog creates the frame-definition
    ''' workingstep itself.
    ''' </summary>
    Private Sub InsertFrameDefinitionWS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_new_frame.Click
        Dim parent As TreeNode = Nothing
        Dim id As Long = 0
        Dim stpidx As Long = 0
        Dim nodeidx As Integer = 0
        FindInsertLocation(treeVals.SelectedNode, parent, id, stpidx, nodeidx)

        If id = 0 Or parent Is Nothing Then
            Return
        End If

        Dim Diag As New DlgMakeCompWS
        Diag.InitializeFrameRef(Main.ctlExplore, id, stpidx)
        Diag.Show(Me)
    End Sub
    ''' <summary>
    ''' Same as the frame-definition command, but the dialog is set up for a compensation
    ''' workingstep.
    ''' </summary>
    Private Sub InsertCompensationWS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_new_compws.Click
        Dim parent As TreeNode = Nothing
        Dim id As Long = 0
        Dim stpidx As Long = 0
        Dim nodeidx As Integer = 0
        FindInsertLocation(treeVals.SelectedNode, parent, id, stpidx, nodeidx)

        If id = 0 Or parent Is Nothing Then
            Return
        End If

        Dim Diag As New DlgMakeCompWS
        Diag.InitializeComp(Main.ctlExplore, id, stpidx)
        Diag.Show(Me)
    End Sub
    Private Sub MergeNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_merge_next.Click
        MergeNextWS(treeVals.SelectedNode)
    End Sub
    ''' <summary>
    ''' Merges the selected workingstep with the one that follows it in its workplan.
    ''' </summary>
    Private Sub MergeNextWS(ByVal DestNode As TreeNode)
        Dim parent As TreeNode = Nothing
        Dim stpidx As Long = 0
        Dim WPID As Long = 0
        Dim nodeidx As Integer = 0
        FindInsertLocation(DestNode, parent, WPID, stpidx, nodeidx)

        ' A stpidx of -1 means a container was selected rather than a step inside one, so there is
        ' nothing to merge from.
        If WPID = 0 Or parent Is Nothing Or stpidx = -1 Then
            MessageBox.Show("Please select a workingstep to start the merge")
            Return
        End If
        ' The ID is read before Reload, which rebuilds the tree. It lets the same executable be
        ' found and reselected afterwards.
        Dim id2 As Long = Utilities.EntityStringToNumber(DestNode.Name)

        oStp.oApt.MergeFollowingWorkingstep(WPID, stpidx)
        ' The model structure changed, so the tree is rebuilt instead of patched, and the view is
        ' rezoomed to the merged geometry.
        Reload()
        oStp.NotifyGeometryReload(Me, True)
        Main.ctlExplore.ZoomAll()
        ShowNodeForID(id2)
    End Sub
    Private Sub MergeAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_merge_all.Click
        MergeAllWS(treeVals.SelectedNode)
    End Sub
    ''' <summary>
    ''' Same as MergeNextWS, but it merges every following workingstep into the selected one.
    ''' </summary>
    Private Sub MergeAllWS(ByVal DestNode As TreeNode)
        Dim parent As TreeNode = Nothing
        Dim stpidx As Long = 0
        Dim WPID As Long = 0
        Dim nodeidx As Integer = 0
        FindInsertLocation(DestNode, parent, WPID, stpidx, nodeidx)

        If WPID = 0 Or parent Is Nothing Or stpidx = -1 Then
            MessageBox.Show("Please select a workingstep to start the merge")
            Return
        End If
        Dim id2 As Long = Utilities.EntityStringToNumber(DestNode.Name)

        oStp.oApt.MergeFollowingWorkingstepAll(WPID, stpidx)
        Reload()
        oStp.NotifyGeometryReload(Me, True)
        Main.ctlExplore.ZoomAll()
        ShowNodeForID(id2)
    End Sub
    Private Sub PopDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pop_delete.Click
        DeleteExecNode(ContextNode)
        ContextNode = Nothing
    End Sub
    Private Sub Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_delete.Click
        DeleteExecNode(treeVals.SelectedNode)
    End Sub
    ''' <summary>
    ''' Deletes the executable behind node after the user confirms. Nothing happens for a null node,
    ''' the project root or a node without an ID.
    ''' </summary>
    Public Sub DeleteExecNode(ByVal node As TreeNode)
        If node Is Nothing Then Exit Sub
        Dim id As Long = Utilities.EntityStringToNumber(node.Name)
        If id = 0 Or CStr(node.Tag) = "PROJECT" Then Exit Sub

        Dim msg As String = String.Format("Delete executable '{0}'?", oStp.oFind.GetExecutableName(id))
        If (MessageBox.Show(msg, "Delete Executable", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes) Then
            Try
                ' The node to select afterwards is chosen before removal, while the siblings can
                ' still be reached: the next sibling, then the previous one, then the parent.
                Dim nextexec As TreeNode = node.NextNode

                If nextexec Is Nothing Then nextexec = node.PrevNode
                If nextexec Is Nothing Then nextexec = node.Parent


                ' This is queried before DeleteExecutable, while the ID still exists in the model.
                Dim bstp As Boolean = oStp.oFind.IsProgramStructure(id)

                oStp.oApt.DeleteExecutable(id)
                node.Remove()
                ContextNode = Nothing

                ' Removing a program-structure executable changes nesting, so listeners get a full
                ' reload. Other executables get a targeted delete notification.
                If bstp Then
                    oStp.NotifyExecReload(Me, True)
                Else
                    oStp.NotifyExecDelete(Me, id)
                End If

                treeVals.SelectedNode = nextexec
                RaiseEvent DeleteRefresh(Me)
            Catch ex As Exception
                MessageBox.Show("Could not delete executable")
            End Try
        End If
    End Sub
    Private Sub PopEditSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pop_edit_setup.Click
        EditSetupPlacement(ContextNode)
    End Sub
    Private Sub EditSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_edit_setup.Click
        EditSetupPlacement(treeVals.SelectedNode)
    End Sub

    ''' <summary>
    ''' The enabled state is recomputed on each repaint, so the button follows the selection without
    ''' separate bookkeeping. AndAlso keeps IsWorkplan from being called with ID 0.
    ''' </summary>
    Private Sub EditSetup_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles tb_edit_setup.Paint
        Dim id As Long = SelectedExec()
        tb_edit_setup.Enabled = (id <> 0 AndAlso oStp.oFind.IsWorkplan(id))
    End Sub

    ''' <summary>
    ''' Setup placement applies only to workplans. Any other node is ignored before the dialog
    ''' opens.
    ''' </summary>
    Private Sub EditSetupPlacement(ByVal node As TreeNode)
        If oStp Is Nothing Then Exit Sub
        If node Is Nothing Then Exit Sub
        Dim id As Long = Utilities.EntityStringToNumber(node.Name)
        If id = 0 Or CStr(node.Tag) = "PROJECT" Then Exit Sub
        If Not oStp.oFind.IsWorkplan(id) Then
            Exit Sub
        End If
        Dim diag As New DlgSetup
        diag.Initialize(Main.ctlExplore, id)
        diag.Show()
    End Sub
    ''' <summary>
    ''' Called when a setup placement was edited. It refreshes the node's icon, since a setup can
    ''' change the workplan's icon, reloads the 3D view, marks the project changed and re-announces
    ''' the selection.
    ''' </summary>
    Public Sub SetupPlacementChanged(ByVal nId As Long)
        If oStp Is Nothing Then Exit Sub

        Dim node As TreeNode = FindNodeForID(nId)

        RefreshNodeIcon(node)
        Main.ctlExplore.ViewCtl.Reload()
        oStp.Changed()
        NotifySelected()
    End Sub
    Private Sub PopEditPathPlace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pop_edit_pathplace.Click
        EditPathPlacement(ContextNode)
    End Sub
    ''' <summary>
    ''' Path placement applies only to workingsteps. The dialog is opened in Workingstep geometry
    ''' mode.
    ''' </summary>
    Private Sub EditPathPlacement(ByVal node As TreeNode)
        If oStp Is Nothing Then Exit Sub
        If node Is Nothing Then Exit Sub
        Dim id As Long = Utilities.EntityStringToNumber(node.Name)
        If id = 0 Or CStr(node.Tag) = "PROJECT" Then Exit Sub
        If Not oStp.oFind.IsWorkingstep(id) Then
            Exit Sub
        End If

        Dim diag As New DlgPlacement
        diag.Initialize(oStp, id, CtlPlacement.GeomType.Workingstep)
        diag.Show()
    End Sub

    Private Sub MoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_up.Click
        Cursor = Cursors.WaitCursor
        MoveNodeUp(treeVals.SelectedNode)
        Cursor = Cursors.Default
    End Sub
    Private Sub MoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_down.Click
        Cursor = Cursors.WaitCursor
        MoveNodeDown(treeVals.SelectedNode)
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Moves an executable one place earlier. If it is the first child, it leaves its container and
    ''' lands just before that container in the grandparent. The main workplan can never move, and
    ''' nothing can move in front of it.
    ''' </summary>
    Private Sub MoveNodeUp(ByVal MvNode As TreeNode)
        Dim mainWpID As Long = oStp.oFind.GetMainWorkplan

        If MvNode Is Nothing Then Exit Sub
        If CStr(MvNode.Tag) = "PROJECT" Then Exit Sub

        Dim execID As Long = Utilities.EntityStringToNumber(MvNode.Name)
        If execID = 0 Then Exit Sub
        If execID = mainWpID Then Exit Sub

        ' With no previous sibling, the parent becomes the item to pass. This is how a node moves
        ' out of its container.
        Dim prevNode As TreeNode = MvNode.PrevNode
        If prevNode Is Nothing Then prevNode = MvNode.Parent

        Dim prevID As Long = Utilities.EntityStringToNumber(prevNode.Name)
        If prevID = 0 Then Exit Sub
        If prevID = mainWpID Then Exit Sub

        Dim parentNode As TreeNode = prevNode.Parent

        Dim wpID As Long = Utilities.EntityStringToNumber(parentNode.Name)
        ' Inserting after the item just before prevNode puts the moved executable immediately in
        ' front of prevNode in the model.
        Dim wpIdx As Long = FindStpIndex(wpID, prevID) - 1
        Dim nIdx As Integer = prevNode.Index

        oStp.oApt.ExecutableMoveAfter(execID, wpIdx, wpID)

        treeVals.BeginUpdate()

        MvNode.Remove()
        ' MvNode sits after prevNode, so removing it does not shift prevNode's index. For example,
        ' with A,B,C and C moving up, B is at 1, so C is inserted at 1, giving A,C,B.
        parentNode.Nodes.Insert(nIdx, MvNode)

        treeVals.EndUpdate()

        oStp.Changed()

        treeVals.SelectedNode = MvNode
    End Sub
    ''' <summary>
    ''' Moves an executable one place later. If it is the last child, it leaves its container and
    ''' lands just after that container in the grandparent. The main workplan is fixed, and nothing
    ''' can pass it.
    ''' </summary>
    Private Sub MoveNodeDown(ByVal MvNode As TreeNode)
        Dim mainWpID As Long = oStp.oFind.GetMainWorkplan

        If MvNode Is Nothing Then Exit Sub
        If CStr(MvNode.Tag) = "PROJECT" Then Exit Sub

        Dim execID As Long = Utilities.EntityStringToNumber(MvNode.Name)
        If execID = 0 Then Exit Sub
        If execID = mainWpID Then Exit Sub

        Dim nextNode As TreeNode = MvNode.NextNode
        If nextNode Is Nothing Then nextNode = MvNode.Parent

        Dim nextID As Long = Utilities.EntityStringToNumber(nextNode.Name)
        If nextID = 0 Then Exit Sub
        If nextID = mainWpID Then Exit Sub

        Dim parentNode As TreeNode = nextNode.Parent

        Dim wpID As Long = Utilities.EntityStringToNumber(parentNode.Name)
        ' The model position and tree index of nextNode; the executable will be placed after
        ' nextNode.
        Dim wpIdx As Long = FindStpIndex(wpID, nextID)
        Dim nIdx As Integer = nextNode.Index

        ' When both nodes share a parent, removing MvNode shifts nextNode down by one in the tree
        ' and in the model, so both indexes are reduced. For example, with A,B,C and A moving
        ' down, B's index 1 becomes 0, and A is reinserted at 1, giving B,A,C.
        If MvNode.Parent Is nextNode.Parent Then
            wpIdx = wpIdx - 1
            nIdx = nIdx - 1
        End If

        oStp.oApt.ExecutableMoveAfter(execID, wpIdx, wpID)

        treeVals.BeginUpdate()

        MvNode.Remove()
        parentNode.Nodes.Insert(nIdx + 1, MvNode)

        treeVals.EndUpdate()

        oStp.Changed()

        treeVals.SelectedNode = MvNode
    End Sub
    ''' <summary>
    ''' Context-menu command that opens the parts editor for the right-clicked executable.
    ''' </summary>
    Private Sub pop_edit_execparts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_edit_execparts.Click
        Dim node As TreeNode = ContextNode

        If oStp Is Nothing Then Exit Sub
        If node Is Nothing Then Exit Sub
        Dim id As Long = Utilities.EntityStringToNumber(node.Name)
        If id = 0 Or CStr(node.Tag) = "PROJECT" Then Exit Sub

        Dim proc As DlgExecParts
        proc = New DlgExecParts
        proc.Initialize(oStp, id)
        proc.Show()
    End Sub
    ''' <summary>
    ''' Context-menu command that opens the tool editor for the right-clicked executable as a
    ''' workingstep.
    ''' </summary>
    Private Sub pop_edit_exectool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_edit_exectool.Click
        Dim node As TreeNode = ContextNode

        If oStp Is Nothing Then Exit Sub
        If node Is Nothing Then Exit Sub
        Dim id As Long = Utilities.EntityStringToNumber(node.Name)
        If id = 0 Or CStr(node.Tag) = "PROJECT" Then Exit Sub

        Dim proc As DlgExecTool
        proc = New DlgExecTool
        proc.InitializeWS(oStp, id)
        proc.Show()
    End Sub
    ''' <summary>
    ''' Resolves where new items go relative to DestNode. With no node it falls back to the first
    ''' root node. The project maps to the main workplan, and containers map to themselves with
    ''' index -1, meaning the start. Other executables map to their parent container and their own
    ''' position, so new items go right after them.
    ''' </summary>
    Private Sub FindInsertLocation(ByVal DestNode As TreeNode, ByRef WPNode As TreeNode, ByRef WPID As Long, ByRef stpidx As Long, ByRef nodeidx As Integer)

        If DestNode Is Nothing Then
            DestNode = treeVals.Nodes(0)
        End If
        If DestNode Is Nothing Then
            Return
        End If

        Select Case CStr(DestNode.Tag)
            Case "PROJECT"
                WPID = oStp.oFind.GetMainWorkplan
                WPNode = FindNodeForID(WPID)
                stpidx = -1
                nodeidx = -1
            Case "WORKPLAN", "WORKPLAN_WITH_SETUP", "SELECTIVE"
                WPID = Utilities.EntityStringToNumber(DestNode.Name)
                WPNode = DestNode
                stpidx = -1
                nodeidx = -1
            Case Else
                ' A leaf executable cannot contain others, so its parent is used as the container.
                WPID = Utilities.EntityStringToNumber(DestNode.Parent.Name)
                WPNode = DestNode.Parent
                stpidx = FindStpIndex(WPID, Utilities.EntityStringToNumber(DestNode.Name))
                nodeidx = DestNode.Index
        End Select
    End Sub

    ''' <summary>
    ''' Finds the workplan and the insert-after index that place a new item just before exec in
    ''' owner. Without an owner it uses the start of the main workplan. If exec is 0 or not found,
    ''' the index stays -1, which is the start of owner.
    ''' </summary>
    Private Sub FindInsertBefore(ByVal exec As Integer, ByVal owner As Integer, ByRef nWP As Long, ByRef nWPIdx As Long)
        'input node is assumed to be executable
        If owner = 0 Then
            FindInsertAtStart(0, 0, nWP, nWPIdx)
        Else
            nWP = owner
            nWPIdx = -1

            If exec = 0 Then Exit Sub

            Dim j As Long
            For j = 0 To oStp.oFind.GetNestedExecutableCount(nWP) - 1
                If exec = oStp.oFind.GetNestedExecutableNext(nWP, j) Then
                    ' Inserting after j - 1 puts the item just before exec. For example, exec at
                    ' position 0 gives -1.
                    nWPIdx = j - 1
                    Exit Sub
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Mirror of FindInsertBefore. The default index is the last position in owner, and a found
    ''' exec yields its own position, so the insert lands right after it.
    ''' </summary>
    Private Sub FindInsertAfter(ByVal exec As Long, ByVal owner As Long, ByRef wp As Long, ByRef idx As Long)
        'input node is assumed to be executable
        If owner = 0 Then
            FindInsertAtEnd(0, 0, wp, idx)
        Else
            wp = owner
            idx = oStp.oFind.GetNestedExecutableCount(wp) - 1

            If exec = 0 Then Exit Sub

            Dim j As Long
            For j = 0 To oStp.oFind.GetNestedExecutableCount(wp) - 1
                If exec = oStp.oFind.GetNestedExecutableNext(wp, j) Then
                    idx = j
                    Exit Sub
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Resolves to the start (-1) of a workplan. If exec is a workplan, that workplan is used.
    ''' Otherwise the owner is tried once with an owner of 0, which ends at the main workplan when
    ''' the owner is not a workplan either.
    ''' </summary>
    Private Sub FindInsertAtStart(ByVal exec As Long, ByVal owner As Long, ByRef wp As Long, ByRef idx As Long)
        If exec = 0 Then
            wp = oStp.oFind.GetMainWorkplan
            idx = -1
        ElseIf oStp.oFind.IsWorkplan(exec) Then
            wp = exec
            idx = -1
        Else
            FindInsertAtStart(owner, 0, wp, idx)
        End If
    End Sub
    ''' <summary>
    ''' Same resolution as FindInsertAtStart, but it yields the last position (count - 1) of the
    ''' chosen workplan.
    ''' </summary>
    Private Sub FindInsertAtEnd(ByVal exec As Long, ByVal owner As Long, ByRef wp As Long, ByRef idx As Long)
        If exec = 0 Then
            wp = oStp.oFind.GetMainWorkplan
            idx = oStp.oFind.GetNestedExecutableCount(wp) - 1
        ElseIf oStp.oFind.IsWorkplan(exec) Then
            wp = exec
            idx = oStp.oFind.GetNestedExecutableCount(wp) - 1
        Else
            FindInsertAtEnd(owner, 0, wp, idx)
        End If
    End Sub

    ''' <summary>
    ''' Collects the IDs of the leaf executables that would run, reading the check boxes after they
    ''' are resynchronised from the model.
    ''' </summary>
    Public Function FindCheckedExecs() As List(Of Long)
        RefreshNodeChecked(Nothing)
        Dim vals As New List(Of Long)
        For Each node As TreeNode In treeVals.Nodes
            AddSelectedWS(node, vals)
        Next
        Return vals
    End Function
    ''' <summary>
    ''' Recursive worker for FindCheckedExecs. Unchecked nodes contribute nothing. Containers and
    ''' the project contribute all their checked descendants, and any other checked node adds its
    ''' own ID.
    ''' </summary>
    Private Sub AddSelectedWS(ByVal node As TreeNode, ByRef vals As List(Of Long))
        If node Is Nothing Or Not node.Checked Then Exit Sub

        Select Case CStr(node.Tag)
            Case "WORKPLAN", "WORKPLAN_WITH_SETUP", "PROJECT"
                For Each msub As TreeNode In node.Nodes
                    AddSelectedWS(msub, vals)
                Next
            ' A selective contributes at most one branch: the first checked child stops the scan.
            ' If no child is checked, the first child is passed on instead.
            Case "SELECTIVE"
                For Each m As TreeNode In node.Nodes
                    If m.Checked Then
                        AddSelectedWS(m, vals)
                        Return
                    End If
                Next
                If node.Nodes.Count > 0 Then
                    AddSelectedWS(node.Nodes(0), vals)
                End If
            Case Else
                vals.Add(Utilities.EntityStringToNumber(node.Name))
        End Select
    End Sub

    ''' <summary>
    ''' Handler signatures for the control's events. DeleteRefresh, raised after a deletion, takes
    ''' only the sender.
    ''' </summary>
    Public Delegate Sub DeleteRefreshEventHandler(ByVal sender As Object)
    Public Delegate Sub SelectExecEventHandler(ByVal sender As Object, ByVal id As Long)
    Public Delegate Sub SelectNoneEventHandler(ByVal sender As Object)
    Public Delegate Sub SelectProjectEventHandler(ByVal sender As Object)
    Public Delegate Sub ShowingTreeEventHandler(ByVal sender As Object)
End Class
