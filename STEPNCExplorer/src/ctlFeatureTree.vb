''' <summary>
''' A user control that lists every feature of the loaded StpData as a tree, hanging "Tolerances
''' Affected", "Tools" and "Workingsteps" category nodes under each feature, and turns the user's
''' selection into focus notifications on StpData plus its own Select events. Every entity node is
''' keyed "#" plus its id and tagged with a kind string; selection, text refresh, icon swap and
''' editing all branch on that tag. Reload, RefreshText and RefreshFocusItem only set flags while
''' the control is hidden, and DoVisibleChanged replays them when it is shown again. Initialize
''' supplies the StpData that everything else reads. The StpData event handlers ignore events whose
''' sender is this control. Tolerance nodes can be edited in place to store a measured value.
''' </summary>
Public Class CtlFeatureTree

    Public ShowNCFuncs As Boolean

    Public Event SelectNone(ByVal sender As Object)
    Public Event SelectFeature(ByVal sender As Object, ByVal id As Long)
    Public Event SelectTolerance(ByVal sender As Object, ByVal id As Long)
    Public Event SelectExec(ByVal sender As Object, ByVal id As Long)
    Public Event SelectTool(ByVal sender As Object, ByVal id As Long)
    Public Event SelectCategory(ByVal sender As Object)
    Public Event ShowingTree(ByVal sender As Object)

    ''' <summary>
    ''' Shared data source; WithEvents lets the handlers in the STP Events region attach through
    ''' Handles as soon as Initialize assigns it.
    ''' </summary>
    Dim WithEvents oStp As StpData
    ''' <summary>
    ''' True while Reload rebuilds the tree, so the AfterSelect events fired by Clear and Add do not
    ''' reach NotifySelected.
    ''' </summary>
    Dim bUpdating As Boolean
    ''' <summary>
    ''' Node under the last right click; the popup menu handlers act on it after the menu closes,
    ''' not on the current selection.
    ''' </summary>
    Dim ContextNode As TreeNode

    ''' <summary>
    ''' These flags record work requested while the control was hidden; DoVisibleChanged performs it
    ''' on the next show.
    ''' </summary>
    Dim NeedsReload As Boolean
    Dim NeedsRefreshText As Boolean
    Dim NeedsFocusUpdate As Boolean
    ''' <summary>
    ''' Only Feature, Executable and Tool are remembered while hidden, and a later request
    ''' overwrites an earlier one.
    ''' </summary>
    Dim LastFocusType As StpData.FocusOnType

    Public Sub Initialize(ByRef data As StpData)
        oStp = data
        bUpdating = False
        treeVals.ShowNodeToolTips = True
        treeVals.ImageList = Icons.GetList
        NeedsReload = False
        NeedsRefreshText = False
        NeedsFocusUpdate = False
        LastFocusType = StpData.FocusOnType.Unknown
        treeVals.DrawMode = TreeViewDrawMode.OwnerDrawText
        AddHandler treeVals.DrawNode, AddressOf Utilities.DrawTreeNodeTextWithProperHighlight
    End Sub

    ''' <summary>
    ''' Rebuilds the tree from scratch, or only marks it stale if hidden. The text flag is cleared
    ''' too because new nodes get fresh text. On Error sends any failure to done, so EndUpdate,
    ''' bUpdating and the cursor are always restored. objNode holds the last feature inserted; if
    ''' none was (no data, zero features or an early error), an untagged placeholder node is added,
    ''' which NotifySelected ignores.
    ''' </summary>
    Public Sub Reload()
        If Not Me.Visible Then
            NeedsReload = True
            Exit Sub
        End If

        'repopulate the tree and set the display string for every object's ID
        Dim objID As Long
        Dim objNode As TreeNode
        objNode = Nothing

        On Error GoTo done

        Main.Cursor = Cursors.WaitCursor
        Main.DoStatus("Refreshing feature properties ...")

        NeedsReload = False
        NeedsRefreshText = False
        bUpdating = True
        treeVals.BeginUpdate()
        treeVals.Nodes.Clear()
        If oStp Is Nothing Then GoTo done


        With oStp

            ' Each feature becomes a root node; a count of zero skips the loop and leads to the
            ' placeholder.
            For i As Long = 0 To .oTol.GetFeatureAllCount - 1
                objID = .oTol.GetFeatureAllNext(i)

                objNode = TreeInsertFeature(objID, Nothing)
            Next
        End With

done:

        If objNode Is Nothing Then
            treeVals.Nodes.Add("<no features present>")
        End If
        treeVals.EndUpdate()
        bUpdating = False
        Main.DoStatus(String.Empty)
        Main.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Selects the node for StpData's current focus id of the given kind. Selecting it raises
    ''' AfterSelect, so NotifySelected runs too. While hidden, only the three supported kinds are
    ''' queued; any other kind is dropped.
    ''' </summary>
    Public Sub RefreshFocusItem(ByVal typ As StpData.FocusOnType)
        If Not Me.Visible Then
            Select Case typ
                Case StpData.FocusOnType.Feature, StpData.FocusOnType.Executable, StpData.FocusOnType.Tool
                    NeedsFocusUpdate = True
                    LastFocusType = typ
            End Select
            Exit Sub
        End If

        Select Case typ
            Case StpData.FocusOnType.Feature
                ShowNodeForID(oStp.FocusFeature)
            Case StpData.FocusOnType.Executable
                ShowNodeForID(oStp.FocusExec)
            Case StpData.FocusOnType.Tool
                ShowNodeForID(oStp.FocusTool)
        End Select
        NeedsFocusUpdate = False
        LastFocusType = StpData.FocusOnType.Unknown
    End Sub

    ''' <summary>
    ''' Rewrites the display text of every node below the root level from current data; root feature
    ''' nodes keep their text and the structure stays the same.
    ''' </summary>
    Public Sub RefreshText()
        If Not Me.Visible Then
            NeedsRefreshText = True
            Exit Sub
        End If

        NeedsRefreshText = False

        For Each n As TreeNode In treeVals.Nodes
            RefreshRecursiveNodes(n)
        Next
    End Sub

    ''' <summary>
    ''' Depth-first walk: each child gets its text refreshed before its own children are visited.
    ''' </summary>
    Private Sub RefreshRecursiveNodes(ByVal n As TreeNode)
        For Each nn As TreeNode In n.Nodes
            RefreshNodeText(nn)
            RefreshRecursiveNodes(nn)
        Next
    End Sub

    ''' <summary>
    ''' Each Selected* helper reads the current selection, which may be Nothing; the Utilities
    ''' helper decides which id that gives.
    ''' </summary>
    Public Function SelectedFeature() As Long
        Return Utilities.GetTreeNodeFeature(treeVals.SelectedNode)
    End Function

    Public Function SelectedTolerance() As Long
        Return Utilities.GetTreeNodeTolerance(treeVals.SelectedNode)
    End Function

    Public Function SelectedTool() As Long
        Return Utilities.GetTreeNodeTool(treeVals.SelectedNode)
    End Function

    Public Function SelectedNode() As TreeNode
        Return treeVals.SelectedNode
    End Function

    ''' <summary>
    ''' Needs at least one root node, which Reload always leaves through a feature or the
    ''' placeholder.
    ''' </summary>
    Public Sub ShowDefault()
        If treeVals.SelectedNode Is Nothing Then _
            treeVals.SelectedNode = treeVals.Nodes(0)
    End Sub

    ''' <summary>
    ''' Scrolls to and selects the node; an unknown id leaves the selection unchanged.
    ''' </summary>
    Public Sub ShowNodeForID(ByVal nId As Long)
        Dim n As TreeNode
        n = FindNodeForID(nId)
        If Not n Is Nothing Then
            n.EnsureVisible()
            treeVals.SelectedNode = n
        End If
    End Sub

    ''' <summary>
    ''' Nodes are keyed "#" &amp; id, so id 42 is searched as "#42" across all levels. The same
    ''' entity can appear under several features, and only the first match is returned. Id 0 returns
    ''' Nothing at once; an empty Find result throws on (0) and is caught as Nothing.
    ''' </summary>
    Public Function FindNodeForID(ByVal nId As Long) As TreeNode
        If nId = 0 Then Return Nothing
        Try
            Dim sid As String
            sid = "#" & nId
            Return treeVals.Nodes.Find(sid, True)(0)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Recovers the id from the node key and rebuilds its text through the Utilities formatter for
    ''' its tag. Category and untagged nodes are left unchanged.
    ''' </summary>
    Private Sub RefreshNodeText(ByVal n As TreeNode)
        Dim objId As Long
        Select Case CStr(n.Tag)
            Case "FEATURE" : objId = Utilities.EntityStringToNumber(n.Name)
                n.Text = Utilities.FeatureAsString(oStp, objId)
            Case "TOOL" : objId = Utilities.EntityStringToNumber(n.Name)
                n.Text = Utilities.ToolAsString(oStp, objId)
            Case "TOLERANCE" : objId = Utilities.EntityStringToNumber(n.Name)
                n.Text = Utilities.ToleranceAsString(oStp, objId)
            Case "WORKINGSTEP" : objId = Utilities.EntityStringToNumber(n.Name)
                n.Text = Utilities.ExecAsString(oStp, objId)
        End Select
    End Sub

    ''' <summary>
    ''' Categories get fixed keys such as "dependent-tols", never "#" keys, so FindNodeForID and the
    ''' StpData change handlers never match them. A Nothing parent adds the node at the root.
    ''' </summary>
    Private Function TreeInsertCategory(ByVal strName As String, ByVal strID As String, ByRef oParent As TreeNode) As TreeNode
        TreeInsertCategory = Nothing

        Dim col As TreeNodeCollection = treeVals.Nodes
        If Not oParent Is Nothing Then col = oParent.Nodes
        TreeInsertCategory = col.Add(strID, strName, 1, 1)
        With TreeInsertCategory
            .Tag = "CATEGORY"
        End With
    End Function

    ''' <summary>
    ''' Adds the feature node with an icon chosen from its feature type. It then adds each category
    ''' only when that link count is above zero, fills it and expands it. The feature node is
    ''' returned, which tells Reload that at least one feature was inserted.
    ''' </summary>
    Private Function TreeInsertFeature(ByVal nId As Long, ByRef oParent As TreeNode) As TreeNode
        TreeInsertFeature = Nothing

        Dim oNode As TreeNode
        Dim oCategory As TreeNode
        Dim col As TreeNodeCollection = treeVals.Nodes
        Dim iImage As Integer
        iImage = Icons.GetIdxForFeatureType(oStp.oFind.GetFeatureType(nId))

        Dim sid As String
        sid = "#" & nId

        Dim s As String
        s = Utilities.FeatureAsString(oStp, nId)

        Dim i As Long

        If Not oParent Is Nothing Then col = oParent.Nodes
        oNode = col.Add(sid, s, iImage, iImage)
        With oNode
            .Tag = "FEATURE"
        End With
        TreeInsertFeature = oNode

        If oStp.oTol.NavigateFeatureToToleranceCount(nId) > 0 Then
            oCategory = TreeInsertCategory("Tolerances Affected", "dependent-tols", oNode)
            With oStp
                For i = 0 To .oTol.NavigateFeatureToToleranceCount(nId) - 1
                    TreeInsertTolerance(.oTol.NavigateFeatureToToleranceNext(nId, i), oCategory)
                Next
            End With
            oCategory.Expand()
        End If

        If oStp.oTol.NavigateFeatureToToolCount(nId) > 0 Then
            oCategory = TreeInsertCategory("Tools", "dependent-tools", oNode)
            With oStp
                For i = 0 To .oTol.NavigateFeatureToToolCount(nId) - 1
                    TreeInsertTool(.oTol.NavigateFeatureToToolNext(nId, i), oCategory)
                Next
            End With
            oCategory.Expand()
        End If

        If oStp.oTol.NavigateFeatureToWorkingstepCount(nId) > 0 Then
            oCategory = TreeInsertCategory("Workingsteps", "dependent-ws", oNode)
            With oStp
                For i = 0 To .oTol.NavigateFeatureToWorkingstepCount(nId) - 1
                    TreeInsertWorkingstep(.oTol.NavigateFeatureToWorkingstepNext(nId, i), oCategory)
                Next
            End With
            oCategory.Expand()
        End If

    End Function

    ''' <summary>
    ''' Tool nodes always use image 9, for both the normal and the selected state.
    ''' </summary>
    Private Function TreeInsertTool(ByVal nId As Long, ByRef oParent As TreeNode) As TreeNode
        TreeInsertTool = Nothing

        Dim oNode As TreeNode
        Dim col As TreeNodeCollection = treeVals.Nodes

        Dim sid As String
        sid = "#" & nId

        Dim s As String
        s = Utilities.ToolAsString(oStp, nId)

        If Not oParent Is Nothing Then col = oParent.Nodes
        oNode = col.Add(sid, s, 9, 9)
        With oNode
            .Tag = "TOOL"
        End With
        TreeInsertTool = oNode
    End Function

    ''' <summary>
    ''' Icon comes from the tolerance type; the tooltip shows the type and, on a second line, the
    ''' key, e.g. "#42".
    ''' </summary>
    Private Function TreeInsertTolerance(ByRef nId As Long, ByRef oParent As TreeNode) As TreeNode
        TreeInsertTolerance = Nothing

        Dim oNode As TreeNode
        Dim col As TreeNodeCollection = treeVals.Nodes

        Dim sid As String
        sid = "#" & nId

        Dim s As String
        Dim sType As String
        sType = oStp.oTol.GetToleranceType(nId)
        s = Utilities.ToleranceAsString(oStp, nId)

        Dim iImage As Integer = Icons.GetIdxForTolType(sType)

        If Not oParent Is Nothing Then col = oParent.Nodes
        oNode = col.Add(sid, s, iImage, iImage)
        With oNode
            .Tag = "TOLERANCE"
            .ToolTipText = sType & ControlChars.NewLine & sid
        End With
        TreeInsertTolerance = oNode
    End Function

    ''' <summary>
    ''' Workingstep icon defaults to 14 and becomes 12 when the display text contains "drill", so it
    ''' follows the formatted text, not a stored type.
    ''' </summary>
    Private Function TreeInsertWorkingstep(ByVal nId As Long, ByRef oParent As TreeNode) As TreeNode
        TreeInsertWorkingstep = Nothing

        Dim oNode As TreeNode
        Dim col As TreeNodeCollection = treeVals.Nodes

        Dim sid As String
        sid = "#" & nId

        Dim s As String
        s = Utilities.ExecAsString(oStp, nId)

        Dim iImg As Integer
        iImg = 14
        If InStr(s, "drill") <> 0 Then iImg = 12

        If Not oParent Is Nothing Then col = oParent.Nodes
        oNode = col.Add(sid, s, iImg, iImg)
        With oNode
            .Tag = "WORKINGSTEP"
        End With
        TreeInsertWorkingstep = oNode
    End Function

    ''' <summary>
    ''' Only category nodes switch to the closed-folder icon; the other kinds keep their own icons.
    ''' </summary>
    Private Sub treeWorkplans_BeforeCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles treeVals.BeforeCollapse
        Select Case CStr(e.Node.Tag)
            Case "CATEGORY"
                e.Node.ImageIndex = Icons.IDX_FOLDER_CLOSED
                e.Node.SelectedImageIndex = Icons.IDX_FOLDER_CLOSED
        End Select
    End Sub

    ''' <summary>
    ''' Mirror of BeforeCollapse: category nodes show the open-folder icon while expanded.
    ''' </summary>
    Private Sub treeWorkplans_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles treeVals.BeforeExpand
        Select Case CStr(e.Node.Tag)
            Case "CATEGORY"
                e.Node.ImageIndex = Icons.IDX_FOLDER_OPEN
                e.Node.SelectedImageIndex = Icons.IDX_FOLDER_OPEN
        End Select
    End Sub

    Private Sub TreeAfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeVals.AfterSelect
        NotifySelected()
    End Sub

    ''' <summary>
    ''' On becoming visible it raises ShowingTree first, then replays deferred work in this order. A
    ''' Reload clears NeedsRefreshText, so RefreshText is skipped after a rebuild. The focus update
    ''' runs last so it finds nodes in the rebuilt tree. NotifySelected then reports the current
    ''' selection, since selection changes made while hidden were not reported.
    ''' </summary>
    Private Sub DoVisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.VisibleChanged
        If DirectCast(sender, UserControl).Visible = True Then
            RaiseEvent ShowingTree(Me)
            If NeedsReload Then Reload()
            If NeedsRefreshText Then RefreshText()
            If NeedsFocusUpdate Then RefreshFocusItem(LastFocusType)
            NotifySelected()
        End If
    End Sub

    ''' <summary>
    ''' Does nothing while rebuilding, hidden or without data. A Nothing selection raises
    ''' SelectNone. Otherwise it notifies StpData with Me as sender and raises the Select event
    ''' matching the tag. For a category, focus goes to whatever SelectedFeature yields for that
    ''' node. Untagged nodes raise nothing.
    ''' </summary>
    Public Sub NotifySelected()
        If bUpdating Or Not Me.Visible Then Exit Sub
        If oStp Is Nothing Then Exit Sub

        If treeVals.SelectedNode Is Nothing Then
            RaiseEvent SelectNone(Me)
            Exit Sub
        End If

        Dim n As TreeNode = treeVals.SelectedNode
        Dim nID As Long = Utilities.EntityStringToNumber(n.Name)
        Select Case CStr(n.Tag)
            Case "CATEGORY"
                oStp.NotifyFocusOnFeature(Me, SelectedFeature)
                RaiseEvent SelectCategory(Me)
            Case "FEATURE"
                oStp.NotifyFocusOnFeature(Me, nID)
                RaiseEvent SelectFeature(Me, nID)
            Case "TOLERANCE"
                oStp.NotifyFocusOnTolerance(Me, nID)
                RaiseEvent SelectTolerance(Me, nID)
            Case "TOOL"
                oStp.NotifyFocusOnTool(Me, nID)
                RaiseEvent SelectTool(Me, nID)
            Case "WORKINGSTEP"
                oStp.NotifyFocusOnExec(Me, nID)
                RaiseEvent SelectExec(Me, nID)
        End Select

    End Sub

    ''' <summary>
    ''' A right click selects the node first, so the menu acts on what is highlighted. The Edit item
    ''' is hidden for features, which only offer Properties.
    ''' </summary>
    Private Sub Tree_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles treeVals.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ContextNode = treeVals.GetNodeAt(e.Location)
            If ContextNode Is Nothing Then Exit Sub
            Select Case CStr(ContextNode.Tag)
                Case "TOLERANCE", "PROP-DIAMETER", "PROP-LENGTH", "PROP-RADIUS", "FEATURE"
                    treeVals.SelectedNode = ContextNode
                    pop_edit.Visible = CStr(ContextNode.Tag) <> "FEATURE"
                    mnu_pop.Show(Me, e.Location)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Enter on an editable node starts an in-place edit; Handled keeps the key from reaching the
    ''' tree's default handling.
    ''' </summary>
    Private Sub Tree_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles treeVals.KeyPress
        If oStp Is Nothing Or treeVals.SelectedNode Is Nothing Then Exit Sub
        If e.KeyChar = ControlChars.Cr Then
            Select Case CStr(treeVals.SelectedNode.Tag)
                Case "TOLERANCE", "PROP-DIAMETER", "PROP-LENGTH", "PROP-RADIUS"
                    BeginPropEdit(treeVals.SelectedNode)
                    e.Handled = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Uses ContextNode from the right click, not the current selection.
    ''' </summary>
    Private Sub TolEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pop_edit.Click
        If ContextNode Is Nothing Then Exit Sub
        If oStp Is Nothing Then Exit Sub
        Select Case CStr(ContextNode.Tag)
            Case "TOLERANCE", "PROP-DIAMETER", "PROP-LENGTH", "PROP-RADIUS"
                BeginPropEdit(ContextNode)
        End Select
    End Sub

    ''' <summary>
    ''' A cancelled or empty label counts as no value, unless the label is Nothing and the node
    ''' still has text, in which case that text is parsed. For a tolerance, typing "0.05" stores
    ''' 0.05 as its measured value. The change is announced with Me as sender so this control's own
    ''' StpDataChange ignores it, and then all text is refreshed. The edit is always cancelled and
    ''' LabelEdit turned off, so the typed text never stays; the displayed text is rebuilt from data
    ''' and only BeginPropEdit enables editing again.
    ''' </summary>
    Private Sub Tree_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles treeVals.AfterLabelEdit
        Dim noVal, bRefreshed As Boolean : Dim nVal As Double = 0
        noVal = e.CancelEdit OrElse String.IsNullOrEmpty(e.Label)
        Dim nID As Long
        Dim sOut As String : sOut = e.Label : bRefreshed = False
        If e.Node.Text <> "" And e.Label Is Nothing Then
            sOut = e.Node.Text
            noVal = False
        End If
        Select Case CStr(e.Node.Tag)
            Case "TOLERANCE"
                nID = Utilities.EntityStringToNumber(e.Node.Name)
                If Not noVal AndAlso Utilities.IsStringToDoubleValid(sOut, nVal) Then
                    oStp.oTol.PutToleranceMeasuredValue(nID, nVal)
                    oStp.NotifyToleranceChange(Me, nID)
                    bRefreshed = True
                Else
                    RefreshNodeText(e.Node)
                End If
        End Select
        e.CancelEdit = True : treeVals.LabelEdit = False
        If bRefreshed Then RefreshText() : NotifySelected()
    End Sub

    ''' <summary>
    ''' For a tolerance node it selects the node, turns on label editing and blanks the text before
    ''' BeginEdit, so the user types a fresh value; AfterLabelEdit then stores it or restores the
    ''' text.
    ''' </summary>
    Private Sub BeginPropEdit(ByRef node As TreeNode)
        If node Is Nothing Then Exit Sub
        Dim sOut As String : sOut = String.Empty

        Dim nId As Long
        nId = Utilities.GetTreeNodeFeature(node)

        Select Case CStr(node.Tag)
            Case "TOLERANCE"
                sOut = String.Empty
                treeVals.SelectedNode = node
                treeVals.LabelEdit = True
                If node.IsEditing = False Then
                    node.Text = sOut
                    node.BeginEdit()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' A PROJECT node opens the workpiece dialog with id 0. A workingstep opens feature info for
    ''' its process feature, and a feature opens feature info for itself. The cId &lt;&gt; 0 test
    ''' avoids asking IsWorkingstep about id 0. Every other kind only shows a message.
    ''' </summary>
    Private Sub Properties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_properties.Click
        If ContextNode Is Nothing Then Exit Sub
        Dim cId As Long
        cId = Utilities.EntityStringToNumber(ContextNode.Name)

        If CStr(ContextNode.Tag) = "PROJECT" Then
            Dim dlg As New DlgPropsExecWorkpiece

            dlg.Initialize(oStp, 0)
            dlg.ShowDialog(Me.FindForm)

            dlg.Dispose()
            Exit Sub
        End If

        Dim bIsExec As Boolean
        bIsExec = ((cId <> 0) AndAlso (oStp.oFind.IsWorkingstep(cId)))

        If bIsExec Or CStr(ContextNode.Tag) = "FEATURE" Then
            Dim oDlg As New DlgFeatureInfo
            oDlg.Initialize(Main.ctlExplore)
            oDlg.ManageFeature(If(bIsExec, oStp.oFind.GetWorkingstepProcessFeature(cId), cId))
            oDlg.Show(Me.FindForm)
        Else
            MessageBox.Show("Properties only for workpieces at the moment")
        End If
    End Sub

#Region "STP Events"
    ''' <summary>
    ''' A reload or file load raised elsewhere rebuilds the tree, or defers the rebuild while
    ''' hidden.
    ''' </summary>
    Private Sub StpDataReload(ByVal sender As Object) Handles oStp.ExecReload, oStp.ToleranceReload, oStp.FileLoaded
        If Not sender.Equals(Me) Then Reload()
    End Sub

    ''' <summary>
    ''' Values changed elsewhere: all text is rewritten, then the selection is reported again so
    ''' listeners see the new values.
    ''' </summary>
    Private Sub StpDataRefreshValues(ByVal sender As Object) Handles oStp.ExecRefreshValues, oStp.ToleranceRefreshValues
        If sender.Equals(Me) Then Exit Sub
        RefreshText() : NotifySelected()
    End Sub

    ''' <summary>
    ''' Updates every node carrying this id, because one entity can be listed under several
    ''' features. It is skipped when a reload or a full text refresh is already pending, since that
    ''' will rewrite the text anyway.
    ''' </summary>
    Private Sub StpDataChange(ByVal sender As Object, ByVal id As Long) Handles oStp.ExecChange, oStp.ToleranceChange
        If sender.Equals(Me) Or NeedsReload Or NeedsRefreshText Then Exit Sub
        Dim n As TreeNode

        For Each n In treeVals.Nodes.Find("#" & id, True)
            RefreshNodeText(n)
        Next
    End Sub

    ''' <summary>
    ''' Face changes can alter which entities link to which features, so the whole tree is rebuilt.
    ''' </summary>
    Private Sub StpDataFeatureChange(ByVal sender As Object, ByVal id As Long) Handles oStp.ExecChangeFaces, oStp.ToleranceChangeFaces
        If sender.Equals(Me) Then Exit Sub
        Reload()
    End Sub

    ''' <summary>
    ''' Removes every copy of the node, together with its children; this is skipped when a pending
    ''' reload will rebuild the tree anyway.
    ''' </summary>
    Private Sub StpDataDelete(ByVal sender As Object, ByVal id As Long) Handles oStp.ExecDelete, oStp.ToleranceDelete
        If sender.Equals(Me) Or NeedsReload Then Exit Sub
        Dim n As TreeNode

        For Each n In treeVals.Nodes.Find("#" & id, True)
            n.Remove()
        Next
    End Sub

    ''' <summary>
    ''' Focus set by another view moves this tree's selection, or is queued while hidden.
    ''' </summary>
    Private Sub oStp_FocusOn(ByVal sender As Object, ByVal e As STEPNCExplorer.StpData.FocusOnEventArgs) Handles oStp.FocusOn
        If sender.Equals(Me) Then Exit Sub
        RefreshFocusItem(e.on_type)
    End Sub

#End Region


End Class
