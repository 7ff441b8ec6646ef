' Code-behind for the tree of STEP-NC executables (project, workplans, selectives, workingsteps).
' Tree events and commands turn the selected node into an executable id, decoded from the node's
' Name, and report it to the shared oStp data object and to this control's own events. Nodes are
' keyed by "#" followed by the entity id, and their Tag string marks the kind of node. Drag and
' drop moves an executable in the oStp model first and then moves the TreeNode to match. Hover
' tooltips, highlighting and the right-click menu read their per-node facts from oStp.
Imports System.Text

Partial Public Class CtlExecTree
    Inherits System.Windows.Forms.UserControl

    ' Logic to handle color node selection and change for faces ...
    Private Sub TreeBeforeCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles treeVals.BeforeCollapse
        ' Only container tags get a closed icon; other nodes keep their image. Both indexes are
        ' set so the icon does not change while the node is selected.
        Select Case CType(e.Node.Tag, String)
            Case "WORKPLAN"
                e.Node.ImageIndex = Icons.IDX_FOLDER_CLOSED
                e.Node.SelectedImageIndex = Icons.IDX_FOLDER_CLOSED
            Case "WORKPLAN_WITH_SETUP"
                e.Node.ImageIndex = Icons.IDX_SETUP_CLOSED
                e.Node.SelectedImageIndex = Icons.IDX_SETUP_CLOSED
            Case "SELECTIVE"
                e.Node.ImageIndex = Icons.IDX_SELECT_CLOSED
                e.Node.SelectedImageIndex = Icons.IDX_SELECT_CLOSED
        End Select
    End Sub

    Private Sub TreeBeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles treeVals.BeforeExpand
        ' Mirror of TreeBeforeCollapse: containers switch to their open icon just before their
        ' children are shown.
        Select Case CType(e.Node.Tag, String)
            Case "WORKPLAN"
                e.Node.ImageIndex = Icons.IDX_FOLDER_OPEN
                e.Node.SelectedImageIndex = Icons.IDX_FOLDER_OPEN
            Case "WORKPLAN_WITH_SETUP"
                e.Node.ImageIndex = Icons.IDX_SETUP_OPEN
                e.Node.SelectedImageIndex = Icons.IDX_SETUP_OPEN
            Case "SELECTIVE"
                e.Node.ImageIndex = Icons.IDX_SELECT_OPEN
                e.Node.SelectedImageIndex = Icons.IDX_SELECT_OPEN
        End Select
    End Sub

    Private Sub TreeAfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeVals.AfterSelect

        ' Setting SelectedNode in code also lands here, so every programmatic move (next/previous,
        ' ShowNodeForID, right-click) is reported too.
        NotifySelected()

    End Sub

    Private Sub DoVisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged

        ' NotifySelected does nothing while the control is hidden, so selection changes made
        ' meanwhile are only reported once it is shown again.
        If CType(sender, UserControl).Visible Then
            RaiseEvent ShowingTree(Me)

            ' A focus change from another view may have been deferred while hidden; apply it
            ' before reporting the selection.
            If NeedsFocusUpdate Then
                RefreshFocusItem(LastFocusType)
            End If

            NotifySelected()
        End If

    End Sub

    Public Sub NotifySelected()

        ' Skipped while the tree is being rebuilt (bUpdating) or hidden; DoVisibleChanged reports
        ' the selection once the control is shown.
        If bUpdating Or Not Me.Visible Then Exit Sub
        If oStp Is Nothing Then Exit Sub

        ' With no selection, or with the project root selected, the whole project gets focus; any
        ' other node is reported as an executable id taken from its Name.
        If treeVals.SelectedNode Is Nothing Then
            oStp.NotifyFocusOnProject(Me)
            RaiseEvent SelectNone(Me)
        Else
            With treeVals.SelectedNode
                If CType(.Tag, String) = "PROJECT" Then
                    oStp.NotifyFocusOnProject(Me)
                    RaiseEvent SelectProject(Me)
                Else
                    Dim nExec As Long = EntityStringToNumber( .Name )
                    ' The control passes itself as sender so DoFocusOn can ignore the echo of its
                    ' own notification.
                    oStp.NotifyFocusOnExec(Me, nExec)
                    RaiseEvent SelectExec(Me, nExec)
                End If
            End With
        End If

    End Sub

    ''' <summary>
    ''' Moves the selection forward in depth-first, pre-order sequence to the next workingstep that
    ''' is reachable and still has toolpaths. Returns False, leaving the selection unchanged, if
    ''' nothing is selected or no such node follows.
    ''' </summary>
    Public Function NextWorkingstep() As Boolean

        Dim n As TreeNode
        Dim nExec As Long

        n = treeVals.SelectedNode

        Dim nn As System.Windows.Forms.TreeNode = Nothing

        Do Until n Is Nothing
            ' Try the first child; if there is none, try the next sibling, and if that is missing
            ' climb to the parent and try the parent's next sibling, repeating until a node is
            ' found or the root level runs out.
            nn = n.FirstNode
            Do While nn Is Nothing And Not n Is Nothing
                nn = n.NextNode
                If nn Is Nothing Then
                    n = n.Parent
                End If
            Loop
            ' n became Nothing while climbing, so the walk has run past the last node of the tree.
            If nn Is Nothing Then Return False

            nExec = EntityStringToNumber( nn.Name )
            ' AndAlso keeps id 0 (a node whose name is not an entity) from reaching the oFind and
            ' oApt queries.
            If nExec <> 0 AndAlso oStp.oFind.IsWorkingstep(nExec) AndAlso oStp.oApt.GetExecutableIsReachable(nExec) Then
                ' Returns 0 if the workingstep path node has already been removed and entity is not pathable any more
                If oStp.oFind.GetWorkingstepPathCount(nExec) > 0 Then
                    nn.EnsureVisible()
                    treeVals.SelectedNode = nn
                    Return True
                End If
            End If
            ' Continue the walk from the rejected node, so its own children are tried next.
            n = nn
        Loop

        Return False

    End Function

    ''' <summary>
    ''' Moves the selection backward to a preceding workingstep that is enabled for CNC export and
    ''' still has toolpaths; returns False when none is found or nothing is selected.
    ''' </summary>
    Public Function PrevWorkingstep() As Boolean

        Dim n As TreeNode
        Dim nExec As Long

        n = treeVals.SelectedNode

        Dim nn As System.Windows.Forms.TreeNode = Nothing

        ' This walk descends to the last child, otherwise takes the previous sibling, and climbs
        ' to a parent when neither exists. The selected node's own children come after it, so
        ' they are skipped.
        Do Until n Is Nothing
            ' Only on the first pass is n the selected node; on later passes n is a node just
            ' visited, and the walk goes into its last child.
            If n Is treeVals.SelectedNode Then nn = Nothing Else nn = n.LastNode
            Do While nn Is Nothing And Not n Is Nothing
                nn = n.PrevNode
                If nn Is Nothing Then
                    n = n.Parent
                End If
            Loop
            If nn Is Nothing Then Return False

            nExec = EntityStringToNumber( nn.Name )
            ' The enable test here is GetCNCexportExecIsEnabled, so disabled workingsteps are
            ' passed over.
            If nExec <> 0 AndAlso oStp.oFind.IsWorkingstep(nExec) AndAlso oStp.oApt.GetCNCexportExecIsEnabled(nExec) Then
                ' Returns 0 if the workingstep path node has already been removed and entity is not pathable any more
                If oStp.oFind.GetWorkingstepPathCount(nExec) > 0 Then
                    nn.EnsureVisible()
                    treeVals.SelectedNode = nn
                    Return True
                End If
            End If

            ' The rejected node becomes the new starting point, so its last child is tried next.
            n = nn
        Loop

        Return False

    End Function

    ''' <summary>
    ''' Selects the node for an entity id and scrolls it into view; unknown ids, and id 0, leave the
    ''' selection unchanged.
    ''' </summary>
    Public Sub ShowNodeForID(ByVal nId As Long)

        Dim tn As TreeNode

        tn = FindNodeForID( nId )
        If Not tn Is Nothing Then
            tn.EnsureVisible
            treeVals.SelectedNode = tn
        End If
    End Sub

    Public Function FindNodeForID(ByVal nId As Long) As TreeNode

        ' Id 0 never names a node, so the search is skipped.
        If nId = 0 Then Return Nothing

        Try

            Dim ss As String = ("#" & CStr(nId))
            ' Find searches the whole tree by Name key; an empty result makes the (0) index throw,
            ' which the Catch turns into Nothing. If several nodes share the id, the first one
            ' found is returned.
            Return treeVals.Nodes.Find(ss, True)(0)

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns the id of the node's immediate parent only, or 0 when the id has no node, the node
    ''' is a root, or its parent is the project root.
    ''' </summary>
    Public Function FindExecWorkplanID( nId As Long ) As Long

        Dim oNode As TreeNode = FindNodeForID ( nId )

        If oNode Is Nothing Then Return 0

        oNode = oNode.Parent
        If oNode Is Nothing OrElse CStr(oNode.Tag) = "PROJECT" Then Return 0

        Return EntityStringToNumber( oNode.Name )

    End Function

    ''' <summary>
    ''' Marks every tree node showing the executable, since one id can appear more than once; ids
    ''' with an STRL link get the link variant of the bold font.
    ''' </summary>
    Public Sub HighlightExec(ByVal nId As Long, ByVal expand As Boolean)

        Dim ss As String = ("#" & CStr(nId))
        Dim oFont As Font = BoldFont

        If oStp.oApt.SetNameHasSTRL(nId) Then oFont = LinkBoldFont

        For Each tn As TreeNode In treeVals.Nodes.Find(ss, True)
            tn.NodeFont = oFont
            ' A TreeView sizes node labels with its own font, so the trailing spaces give the
            ' wider bold text room. TrimEnd first keeps repeated highlights from adding more
            ' padding each time.
            tn.Text = (tn.Text.TrimEnd & "     ")

            If expand Then
                Dim node As TreeNode = tn
                ' Expands the node itself and every ancestor up to its root, so the highlighted
                ' node can be seen.
                Do While Not node Is Nothing
                    If Not node.IsExpanded Then node.Expand()
                    node = node.Parent
                Loop
            End If
        Next

    End Sub

    ''' <summary>
    ''' Replaces any previous highlight with the workingsteps of one technology; tech_id 0 only
    ''' clears. Redraw is held off until all nodes are changed.
    ''' </summary>
    Public Sub HighlightTechnology(ByVal tech_id As Long, ByVal expand_all As Boolean)

        treeVals.BeginUpdate()
        ClearHighlight()

        If tech_id <> 0 Then
            ' Workingsteps are read by index 0 to count-1, so a count of 0 runs no passes.
            For i As Long = 0 To (oStp.oFind.GetTechnologyWorkingstepCount(CInt(tech_id)) - 1)
                Dim nExec As Long = oStp.oFind.GetTechnologyWorkingstepNext(CInt(tech_id), i)
                HighlightExec(nExec, expand_all)
            Next
        End If

        ' Expanding nodes can scroll the tree, so the current selection is brought back into view.
        If treeVals.SelectedNode IsNot Nothing Then
            treeVals.SelectedNode.EnsureVisible()
        End If

        treeVals.EndUpdate()

        ' Forces an immediate repaint after EndUpdate so the new fonts show at once.
        treeVals.Refresh()

    End Sub

    ''' <summary>
    ''' Visits every node of every root, depth first, so all earlier bold marking is replaced by
    ''' RefreshNodeFont.
    ''' </summary>
    Public Sub ClearHighlight()

        Dim node As TreeNode

        For Each node In treeVals.Nodes
            ClearHighlightRecursive(node)
        Next

    End Sub

    Private Sub ClearHighlightRecursive(ByVal tv As TreeNode)

        Dim child As TreeNode

        RefreshNodeFont(tv)
        For Each child In tv.Nodes
            ClearHighlightRecursive(child)
        Next

    End Sub

    ''' <summary>
    ''' Selects the first enabled workingstep with toolpaths, looking through the roots in order and
    ''' each subtree depth first; does nothing if there is none.
    ''' </summary>
    Public Sub OpenFirstSignificantWorkingstep()

        For Each root As TreeNode In treeVals.Nodes

            Dim n As TreeNode = FindNestedWS(root)
            If n IsNot Nothing Then
                n.EnsureVisible
                treeVals.SelectedNode = n
                Exit Sub
            End If
        Next

    End Sub

    ''' <summary>
    ''' Same search as OpenFirstSignificantWorkingstep, but returns the id without changing the
    ''' selection.
    ''' </summary>
    Public Function FindFirstSignificantWorkingstep() As Long

        For Each root As TreeNode In treeVals.Nodes

            Dim n As TreeNode = FindNestedWS(root)
            If n IsNot Nothing Then
                Return EntityStringToNumber( n.Name )
            End If
        Next

        ' Nothing converts to 0 for a Long return, so callers get 0 when no workingstep is found.
        Return Nothing

    End Function

    ' Return the first enabled node nested in n which is a workingstep with paths.
    ' Also works if passed a workingstep node.
    Private Function FindNestedWS(ByVal n As TreeNode) As TreeNode

        Dim nExec As Long = EntityStringToNumber(n.Name)
        ' Nodes without an entity id, and the project root, are never candidates and are not
        ' checked for being enabled; only their children are searched.
        If nExec = 0 OrElse CType(n.Tag, String) = "PROJECT" Then
            ' Not a STEP-NC executable or is project root
            For Each child As TreeNode In n.Nodes
                Dim ws As TreeNode = FindNestedWS(child)
                If ws IsNot Nothing Then
                    Return ws
                End If
            Next
            Return Nothing
        End If

        ' A disabled executable excludes its whole subtree, so workingsteps under a disabled
        ' workplan are never returned.
        If Not oStp.oApt.GetCNCexportExecIsEnabled(nExec) Then
            Return Nothing
        End If

        ' A workingstep with at least one path is the answer; any other enabled executable, such
        ' as a workplan, has its children searched in order.
        If oStp.oFind.IsWorkingstep(nExec) AndAlso oStp.oFind.GetWorkingstepPathCount(nExec) > 0 Then
            Return n
        End If

        For Each child As TreeNode In n.Nodes
            Dim ws As TreeNode = FindNestedWS(child)
            If ws IsNot Nothing Then
                Return ws
            End If
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Returns 0 when nothing is selected or the project root is selected; otherwise the id decoded
    ''' from the node's Name.
    ''' </summary>
    Public Function SelectedExec() As Long

        Dim n As TreeNode = treeVals.SelectedNode
        If n Is Nothing Then Return 0
        If CType(n.Tag, String) = "PROJECT" Then Return 0

        Return EntityStringToNumber( n.Name )

    End Function

    Public Function SelectedExecWorkplan() As Long

        ' Find the first workplan to the left of the selected node
        Return WorkplanForNode( treeVals.SelectedNode )

    End Function

    ''' <summary>
    ''' Climbs from the node's parent, not the node itself, so a workplan node yields its enclosing
    ''' workplan. For project &gt; WP1 &gt; WS5, WS5 gives WP1's id and WP1 gives 0, because the
    ''' climb stops at PROJECT.
    ''' </summary>
    Public Function WorkplanForNode( ByVal n As TreeNode ) As Long

        Dim nParent As Long
        Dim oNode As TreeNode

        If n Is Nothing Then Return 0

        oNode = n.Parent
        While Not oNode Is Nothing
            Select Case CType(oNode.Tag, String)
                Case "PROJECT" : Return 0
                ' The first container ancestor wins; ancestors with other tags are passed over and
                ' the climb goes on.
                Case "WORKPLAN", "WORKPLAN_WITH_SETUP", "SELECTIVE"
                    nParent = EntityStringToNumber(oNode.Name)
                    Return nParent
            End Select
            oNode = oNode.Parent
        End While

        Return 0

    End Function

    Public Function SelectedNode() As TreeNode
        Return treeVals.SelectedNode
    End Function

    ''' <summary>
    ''' Gives an empty selection a default; an existing selection is left alone.
    ''' </summary>
    Public Sub ShowDefault()
        If treeVals.SelectedNode Is Nothing Then
            OpenFirstSignificantWorkingstep()
        End If
    End Sub

    Private Sub DoFocusOn(ByVal sender As Object, ByVal e As StpData.FocusOnEventArgs) Handles oStp.FocusOn
        ' Focus events this control raised through NotifySelected come back here; skipping them
        ' stops the change from being applied a second time.
        If sender.Equals(Me) Then Exit Sub
        RefreshFocusItem(e.on_type)
    End Sub

    '/// Below is drag-drop support
    Private Sub Tree_ItemDrag(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles treeVals.ItemDrag

        ' The project root cannot be dragged; every other node is offered for a move.
        If e.Item Is Nothing Then Exit Sub
        With CType(e.Item, TreeNode)
            If CType(.Tag, String) = "PROJECT" Then
                Exit Sub
            End If
        End With

        DoDragDrop(e.Item, DragDropEffects.Move)

    End Sub

    Private Sub Tree_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles treeVals.DragEnter

        ' The dragged TreeNode is stored under its type name by DoDragDrop. Only nodes from this
        ' same tree are accepted, so drops from other controls are refused.
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False) Then
            Dim n As TreeNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)
            If n.TreeView Is Me.treeVals Then
                e.Effect = DragDropEffects.Move
                Exit Sub
            End If
        End If

        e.Effect = DragDropEffects.None

    End Sub

    Private Sub Tree_DragOver(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles treeVals.DragOver

        Dim clientPoint As Point
        Dim targetNode As TreeNode

        ' The effect starts as None, so an early exit or a project target refuses the drop.
        e.Effect = DragDropEffects.None
        If Not e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False) Then
            Exit Sub
        End If

        With CType(sender, TreeView)

            ' Retrieve the target node
            clientPoint = .PointToClient(New System.Drawing.Point(e.X, e.Y))
            targetNode = CType(sender, TreeView).GetNodeAt(clientPoint)

            ' Handle auto-scroll
            If (clientPoint.Y <= (treeVals.Font.Height \ 2)) Then
                ddScrollDirection = SB_LINEUP

                scrollTimer.Enabled = True

            ElseIf (clientPoint.Y >= (treeVals.ClientSize.Height - (treeVals.Font.Height \ 2))) Then
                ddScrollDirection = SB_LINEDOWN

                scrollTimer.Enabled = True

            Else
                scrollTimer.Enabled = False

            End If

        End With ' sender

        ' The auto-scroll above still runs when the pointer is over empty space or a foreign node.
        If targetNode Is Nothing OrElse targetNode.TreeView IsNot treeVals Then
            Exit Sub
        End If

        With targetNode
            Select Case CType(.Tag, String)

                ' The project root is not a drop target, so the hover highlight is removed and the
                ' effect stays None.
                Case "PROJECT"
                    HoverHighlight(Nothing)

                Case Else
                    HoverHighlight(targetNode)
                    e.Effect = DragDropEffects.Move
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Validates the drop, moves the executable in the oStp model, marks the data changed, then
    ''' moves the TreeNode to the same place so the tree matches the model.
    ''' </summary>
    Sub Tree_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles treeVals.DragDrop

        Dim clientPoint As Point
        Dim targetNode As TreeNode
        Dim DraggedNode As TreeNode
        Dim DraggedNodeExecId As Long
        Dim targetExecId As Long
        Dim targetIndex As Integer
        Dim DraggedWSCompIndex As Long

        ' The drag is over either way, so scrolling and hover colouring stop before any check can
        ' exit.
        scrollTimer.Enabled = False
        HoverHighlight(Nothing)

        If Not e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False) Then
            Exit Sub
        End If

        With CType(sender, TreeView)

            ' Retrieve the target node
            clientPoint = .PointToClient(New System.Drawing.Point(e.X, e.Y))
            targetNode = CType(sender, TreeView).GetNodeAt(clientPoint)

            DraggedNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)
            ' Dropping a node on itself is ignored; nodes from another tree are refused.
            If targetNode Is Nothing OrElse targetNode Is DraggedNode Then Exit Sub
            If targetNode.TreeView IsNot DraggedNode.TreeView Then Exit Sub

            ' A node cannot be dropped inside its own subtree.
            Dim ancestor As TreeNode = targetNode.Parent
            Do While ancestor IsNot Nothing
                If ancestor Is DraggedNode Then Exit Sub
                ancestor = ancestor.Parent
            Loop

            ' Root-level targets are refused, including the project root.
            If targetNode.Parent Is Nothing Then
                Exit Sub
            End If

            ' Only nodes that stand for an entity can be moved in the model.
            DraggedNodeExecId = EntityStringToNumber( DraggedNode.Name )
            If DraggedNodeExecId = 0 Then
                Exit Sub
            End If

            Select Case CType(targetNode.Tag, String)

                Case "PROJECT"
                    Exit Sub

                Case "WORKPLAN", "WORKPLAN_WITH_SETUP", "SELECTIVE"
                    ' Dropping on to a workplan, so becomes root (first child)
                    targetExecId = EntityStringToNumber( targetNode.Name )

                    ' -1 as the index puts the dragged executable at the start of the workplan's
                    ' list, to match Insert(0, ...) below.
                    oStp.oApt.ExecutableMoveAfter(DraggedNodeExecId, -1, targetExecId)
                    oStp.Changed()

                    DraggedNode.Remove()
                    targetNode.Nodes.Insert(0, DraggedNode)

                    targetNode.Expand()

                Case Else
                    ' Dropping on to something else inside a workplan, so insert after
                    targetExecId = EntityStringToNumber( targetNode.Parent.Name )
                    ' The drop is refused when the target's parent is not a workplan; a selective
                    ' is not accepted as the parent here.
                    If Not oStp.oFind.IsWorkplan(targetExecId) Then
                        Exit Sub
                    End If

                    targetIndex = CInt(targetNode.Index)
                    DraggedWSCompIndex = FindStpIndex(targetExecId, EntityStringToNumber( targetNode.Name ))

                    ' When both nodes share a parent and the target is below the dragged node,
                    ' removing the dragged node shifts the target up by one. For children A,B,C
                    ' with A dropped on C: targetIndex 2 becomes 1, and after Remove gives B,C,
                    ' Insert(2) gives B,C,A. The model index is lowered the same way.
                    If targetNode.Parent Is DraggedNode.Parent AndAlso targetNode.Index > DraggedNode.Index Then
                        targetIndex -= 1
                        DraggedWSCompIndex -= 1
                    End If

                    oStp.oApt.ExecutableMoveAfter(DraggedNodeExecId, DraggedWSCompIndex, targetExecId)
                    oStp.Changed()

                    DraggedNode.Remove()
                    targetNode.Parent.Nodes.Insert(targetIndex + 1, DraggedNode)
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Returns the position of nExec in the workplan's list of nested executables by a linear scan.
    ''' If it is absent, the For loop ends with i equal to the count (0 for an empty list), so that
    ''' value is returned.
    ''' </summary>
    Private Function FindStpIndex(ByVal nWP As Long, ByVal nExec As Long) As Long

        Dim lCount As Long = oStp.oFind.GetNestedExecutableCount(nWP)
        Dim i As Long

        For i = 0 To lCount - 1
            Dim nExecId As Long = oStp.oFind.GetNestedExecutableNext(nWP, i)
            If nExecId = nExec Then
                Exit For
            End If
        Next

        Return i

    End Function

    ''' <summary>
    ''' Leaving the tree mid-drag stops auto-scroll and restores the colours of the hovered node.
    ''' </summary>
    Private Sub treeVals_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles treeVals.DragLeave
        scrollTimer.Enabled = False
        HoverHighlight(Nothing)
    End Sub

    ''' <summary>
    ''' Colours one drop-target node at a time. The node's own colours are saved in
    ''' ddOrigBack/ddOrigFore and put back before the next node is coloured; Nothing only restores.
    ''' Repeat calls for the same node return at once, so each DragOver event does not redraw.
    ''' </summary>
    Private Sub HoverHighlight(ByVal n As TreeNode)

        If n Is ddHoverNode Then Exit Sub
        treeVals.BeginUpdate()

        If Not ddHoverNode Is Nothing Then
            ddHoverNode.BackColor = ddOrigBack
            ddHoverNode.ForeColor = ddOrigFore
        End If

        If Not n Is Nothing Then
            ddOrigBack = n.BackColor
            ddOrigFore = n.ForeColor

            n.BackColor = SystemColors.Highlight
            n.ForeColor = SystemColors.HighlightText
        End If

        ddHoverNode = n
        treeVals.EndUpdate()

    End Sub

    ''' <summary>
    ''' While the timer runs, each tick scrolls the tree one line in the direction set by
    ''' Tree_DragOver.
    ''' </summary>
    Private Sub tmrLVScroll_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles scrollTimer.Tick

        ScrollControl(treeVals, ddScrollDirection)

    End Sub

    ''' <summary>
    ''' WM_VSCROLL with SB_LINEUP or SB_LINEDOWN scrolls the window one line, just as clicking a
    ''' scrollbar arrow does.
    ''' </summary>
    Private Sub ScrollControl(ByVal objControl As Control, ByRef intDirection As Integer)

        ' Scroll control by intDirection.
        SendMessage(objControl.Handle.ToInt32, WM_VSCROLL, intDirection, vbNull)

    End Sub

    Private Sub Tree_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles treeVals.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right Then

            ' Every menu item is hidden first, and only those that fit the clicked node are shown
            ' again; a click on empty space shows only the enable-mode and NC-function items.
            ContextNode = treeVals.GetNodeAt(e.Location)
            For Each item As ToolStripItem In mnu_pop.Items
                item.Visible = False
            Next

            pop_enablemode.Visible = True
            pop_ncfuncs.Visible = True

            If ContextNode Is Nothing Then
                mnu_pop.Show(Me, e.Location)
            Else
                ' Selecting the clicked node lets SelectedExec read it, and also reports the
                ' selection through TreeAfterSelect.
                treeVals.SelectedNode = ContextNode

                Dim nExec As Long = SelectedExec()
                ' A nonzero id converts to True, so AndAlso keeps id 0 (project or non-entity
                ' node) from reaching the oFind and oApt queries.
                Dim bIsWS As Boolean = (nExec AndAlso oStp.oFind.IsWorkingstep(nExec))
                Dim bIsWP As Boolean = (nExec AndAlso oStp.oFind.IsWorkplan(nExec))
                Dim bIsSelective As Boolean = (nExec AndAlso oStp.oFind.IsSelective(nExec))
                Dim bHasSTRL As Boolean = (nExec AndAlso oStp.oApt.SetNameHasSTRL(nExec))
                Dim bIsMeasWS As Boolean = (nExec AndAlso oStp.oFind.IsCompensationWorkingstep(nExec))
                ' The fixture reference items are enabled only for a workplan whose
                ' GetExecutableWorkpieceFixture result is nonzero.
                Dim bChildFixture As Boolean = (bIsWP AndAlso oStp.oApt.GetExecutableWorkpieceFixture(nExec))

                pop_base_feed.Visible = bIsWS
                ' Delete is always listed for a node but can only be used when the tree is
                ' Editable.
                pop_delete.Enabled = Editable
                pop_delete.Visible = True
                pop_edit_name.Visible = True
                pop_edit_setup.Visible = bIsWP
                pop_edit_pathplace.Visible = bIsWS
                pop_edit_strl.Visible = bIsWS Or bIsWP
                pop_edit_execparts.Visible = True
                pop_edit_exectool.Visible = bIsWS
                pop_export.Visible = True
                pop_export_toolshape.Visible = bIsWS
                pop_fixture.Visible = bIsWP
                pop_fixture_mountref.Enabled = bChildFixture
                pop_fixture_wkpcref.Enabled = bChildFixture
                pop_follow_strl.Visible = bHasSTRL
                pop_import.Visible = True
                pop_import_csect.Visible = bIsWS
                pop_import_measure.Visible = bIsMeasWS
                pop_import_measureraw.Visible = bIsMeasWS
                pop_import_toolparams.Visible = bHasSTRL
                pop_import_toolshape.Visible = bIsWS
                pop_import_workpieces.Visible = bHasSTRL
                pop_import_workstep.Visible = bHasSTRL
                ' One menu item imports at either level; its label follows the node kind.
                pop_import_workstep.Text = IIf(bIsWP, "Import Workplan from STRL", "Import Workingstep from STRL")
                pop_machparams.Visible = bIsWP
                pop_optimize_feeds.Visible = (bIsWS Or bIsWP Or bIsSelective)
                pop_properties.Enabled = True
                pop_properties.Visible = True
                pop_properties.Text = IIf(bIsWS, "Feature Properties", "Properties")
                pop_sep.Visible = True
                pop_show_evaluated_faces.Visible = bIsMeasWS
                pop_show_frame_evaluated_faces.Visible = bIsMeasWS
                pop_show_frame_nominal_faces.Visible = bIsMeasWS
                pop_show_nominal_faces.Visible = bIsMeasWS
                pop_to_selective.Visible = True
                pop_to_workplan.Visible = bIsSelective
                pop_workpieceprops.Visible = True
                pop_edit.DropDown = tb_new.DropDown
                pop_edit.Visible = True
                pop_rawpiece.Visible = bIsWP
                pop_apply_comp.Visible = bIsMeasWS
                ' The compensation item switches between apply and remove, by label and icon,
                ' based on the current applied state.
                If bIsMeasWS Then
                    If oStp.oTol.CompensationWorkingstepIsApplied(nExec) Then
                        pop_apply_comp.Text = "Remove Compensation"
                        pop_apply_comp.Image = My.Resources.icon_ws_compensate_off
                    Else
                        pop_apply_comp.Text = "Apply Compensation"
                        pop_apply_comp.Image = My.Resources.icon_ws_compensate
                    End If
                End If
                pop_edit_faces.Visible = (bIsWS Or bIsWP Or bIsMeasWS)
                ' The face-editing label follows the node kind, testing workingstep first, then
                ' measurement workingstep, then workplan.
                If bIsWS Then
                    pop_edit_faces.text = "Edit Faces ..."
                ElseIf bIsMeasWS Then
                    pop_edit_faces.text = "Edit Measurement Faces ..."
                ElseIf bIsWP Then
                    pop_edit_faces.text = "Add Faces to All Workingsteps"
                End If

                mnu_pop.Show(Me, e.Location)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clears the cached tooltip of every node, so each one is rebuilt from current data the next
    ''' time the mouse is over it.
    ''' </summary>
    Public Sub ClearAllTips()

        Dim node As TreeNode

        For Each node In treeVals.Nodes
            ClearChildTips(node)
        Next

    End Sub

    Private Sub ClearChildTips(ByVal tv As TreeNode)

        Dim child As TreeNode

        tv.ToolTipText = String.Empty
        For Each child In tv.Nodes
            ClearChildTips(child)
        Next

    End Sub

    ''' <summary>
    ''' Clears the cached tooltip of a node and every ancestor, so only that chain is rebuilt on the
    ''' next hover.
    ''' </summary>
    Private Sub ClearParentTips(ByVal tv As TreeNode)
        Do While Not tv Is Nothing
            tv.ToolTipText = String.Empty
            tv = tv.Parent
        Loop
    End Sub

    Private Sub Tree_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles treeVals.MouseMove

        Dim tn As TreeNode = treeVals.GetNodeAt(e.X, e.Y)
        ' Staying over the same node keeps its tooltip; text is only worked out when the mouse
        ' reaches a new node.
        If tn Is LastTipNode Then Exit Sub

        If tn Is Nothing Then
            Tips.Active = False
            LastTipNode = Nothing
            Exit Sub
        End If

        LastTipNode = tn
        ' Turning the tooltip off before giving it new text makes the old tip go away and the new
        ' one show.
        Tips.Active = False

        ' The tooltip is built once and cached in ToolTipText; the project root keeps an empty
        ' tip.
        If String.IsNullOrEmpty(tn.ToolTipText) Then
            Select Case CType(tn.Tag, String)
                Case "PROJECT"
                Case Else
                    Dim nId As Long = EntityStringToNumber(tn.Name)
                    Dim dBaseTime As Double = oStp.oFind.GetExecutableBaseTime(nId)
                    Dim dOptTime As Double = oStp.oFind.GetExecutableOptimizedTime(nId)
                    Dim sUnit As String = oStp.oFind.GetExecutableDistanceUnit(nId)

                    Dim ts As New StringBuilder()
                    ts.AppendLine(tn.Text)
                    ts.AppendLine(oStp.oFind.GetExecutableType(nId))
                    ts.AppendFormat("Base Time: {0}", TimeAsString(dBaseTime))
                    ' The optimized time is shown only when it differs from the base time.
                    If dBaseTime <> dOptTime Then
                        ts.AppendLine()
                        ts.AppendFormat("Optimized Time: {0}", TimeAsString(dOptTime))
                    End If
                    ts.AppendLine()
                    ' "0.##" keeps at most two decimals and drops trailing zeros, so 12.3456 shows
                    ' as 12.35 and 4.0 as 4.
                    ts.AppendFormat("Distance: {0:0.##} {1}", oStp.oFind.GetExecutableDistance(nId), sUnit)
                    If oStp.oApt.SetNameHasSTRL(nId) Then
                        ts.AppendLine()
                        ts.Append(oStp.oApt.SetNameGetSTRL(nId))
                    End If
                    tn.ToolTipText = ts.ToString()
            End Select
        End If

        Tips.Active = True
        Tips.SetToolTip(Me.treeVals, tn.ToolTipText)

    End Sub

    Private Sub ToggleNCFn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_ncfuncs.Click
        ' The setting is saved so it survives a restart, and the tree is rebuilt so NC function
        ' nodes appear or disappear.
        ShowNCFuncs = Not ShowNCFuncs
        UserSettings.SaveBoolean("Settings", "Show NC Functions", ShowNCFuncs)
        Reload()
    End Sub

    Private Sub ToggleNCFn_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pop_ncfuncs.Paint
        ' The check mark is synced from ShowNCFuncs each time the item is drawn, so it always
        ' shows the current setting.
        pop_ncfuncs.Checked = ShowNCFuncs
    End Sub

End Class
