' Shows a STEP-NC project's executables as a tree and keeps the tree's text, icons, fonts and
' colours in step with the StpData object passed to Initialize. Reload clears the tree and
' rebuilds it from the project node down. TreeInsertExec picks a builder by executable type, and
' workplans and selectives call it again for each nested executable, so nesting in the data
' becomes nesting in the tree. Every node's Name holds the key "#" plus the entity id, and its Tag
' holds a type string. The refresh routines read both of these to look the entity up again.
Imports System.Threading
Imports System.Drawing
Imports System.IO.Path
Imports System.Drawing.Color
Imports System.Drawing.SystemColors
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports STEPnc

Partial Public Class CtlExecTree
    Inherits System.Windows.Forms.UserControl

    Protected WithEvents tb_new_wkplan As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents tb_new_ws As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents tb_up As System.Windows.Forms.ToolStripButton
    Protected WithEvents treeVals As STEPNCExplorer.TreeViewEx
    Protected WithEvents pop_edit_pathplace As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents pop_rawpiece As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents pop_raw_import As System.Windows.Forms.ToolStripMenuItem


    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below receive its FeedChange, ExecReload and
    ''' FileLoaded events once Initialize has assigned it.
    ''' </summary>
    Private WithEvents oStp As StpData

    ''' <summary>
    ''' Must run before Reload or the refresh routines, which all read oStp. The link and bold fonts
    ''' are built from the control's current Font, and the disabled colours are derived from the
    ''' current ForeColor and BackColor.
    ''' </summary>
    Public Sub Initialize(data As StpData)
        oStp = data

        bUpdating = False
        treeVals.ImageList = Icons.GetList()
        treeVals.ShowNodeToolTips = False
        LastTipNode = Nothing
        Tips.Active = False
        Tips.InitialDelay = 750
        LinkFont = New Font(Font, FontStyle.Underline)
        LinkBoldFont = New Font(Font, FontStyle.Bold Or FontStyle.Underline)
        LinkColor = Blue
        LinkDisabledColor = Utilities.GetInactiveTextColor(LinkColor, BackColor)
        BoldFont = New Font(Font, FontStyle.Bold)
        DisabledColor = Utilities.GetInactiveTextColor(ForeColor, BackColor)
        NeedsFocusUpdate = False
        LastFocusType = StpData.FocusOnType.Unknown

        ' With owner-drawn text, every node's label is painted by the shared DrawNode handler
        ' rather than by the tree itself.
        treeVals.DrawMode = TreeViewDrawMode.OwnerDrawText
        AddHandler treeVals.DrawNode, AddressOf Utilities.DrawTreeNodeTextWithProperHighlight

        Editable = False
    End Sub

    ''' <summary>
    ''' A feed change clears every tooltip shown by this control.
    ''' </summary>
    Private Sub StpDataFeedChange(sender As Object) Handles oStp.FeedChange
        ClearAllTips()
    End Sub

    ''' <summary>
    ''' Events raised by this control itself are skipped, so the control does not rebuild the tree
    ''' it has just changed.
    ''' </summary>
    Private Sub StpDataReload(sender As Object) Handles oStp.ExecReload, oStp.FileLoaded
        If sender IsNot Me Then
            Reload()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree. BeginUpdate and EndUpdate keep the control from repainting once per
    ''' added node, and the bUpdating flag stays set for the whole rebuild.
    ''' </summary>
    Public Sub Reload()
        bUpdating = True
        LastTipNode = Nothing
        treeVals.BeginUpdate()
        treeVals.Nodes.Clear()

        Dim oRoot As TreeNode = TreeInsertProject(oStp.oApt.GetCurrentProject(), oStp.oFind.GetProjectName())

        ' The main workplan goes under the project node. If its id is 0, TreeInsertExec adds
        ' nothing and the root stays empty, so FirstNode is Nothing.
        TreeInsertExec(oStp.oFind.GetMainWorkplan(), oRoot)
        treeVals.SelectedNode = oRoot
        oRoot.Expand()
        If oRoot.FirstNode IsNot Nothing Then
            oRoot.FirstNode.Expand()
        End If
        ' Checkbox states are set only after every node exists.
        RefreshAllCheckboxes(oRoot)
        treeVals.EndUpdate()
        bUpdating = False
    End Sub

    ''' <summary>
    ''' While the control is hidden, a tool or executable focus request is only recorded as pending,
    ''' and any other type is ignored. While it is visible, the matching node is shown at once and
    ''' any pending request is cleared, whatever the type.
    ''' </summary>
    Public Sub RefreshFocusItem(typ As StpData.FocusOnType)
        If Not Visible Then
            Select Case typ
                Case StpData.FocusOnType.Tool
                    NeedsFocusUpdate = True
                    LastFocusType = typ
                Case StpData.FocusOnType.Executable
                    NeedsFocusUpdate = True
                    LastFocusType = typ
            End Select
        Else
            Select Case typ
                Case StpData.FocusOnType.Tool
                    ShowNodeForID(oStp.FocusTool)
                Case StpData.FocusOnType.Executable
                    ShowNodeForID(oStp.FocusExec)
            End Select
            NeedsFocusUpdate = False
            LastFocusType = StpData.FocusOnType.Unknown
        End If
    End Sub

    ''' <summary>
    ''' Locking or unlocking the project turns off or on drag-and-drop, the move and delete buttons,
    ''' and every item under the New menu. It also swaps that menu's icon and text colour.
    ''' </summary>
    Public Property Editable As Boolean
        Get
            Return bEditable
        End Get
        Set(value As Boolean)
            bEditable = value
            treeVals.AllowDrop = bEditable
            tb_up.Enabled = bEditable
            tb_down.Enabled = bEditable
            tb_delete.Enabled = bEditable

            If bEditable Then
                tb_editable.Image = My.Resources.icon_editable
                tb_editable.ToolTipText = "Click to lock project and prevent editing"

                tb_new.ForeColor = SystemColors.ControlText
                tb_new.Image = My.Resources.icon_ops_new
            Else
                tb_editable.Image = My.Resources.icon_editlock
                tb_editable.ToolTipText = "Click to unlock project and allow editing"

                tb_new.ForeColor = GrayText
                tb_new.Image = My.Resources.icon_ops_newoff
            End If
            For Each button As ToolStripItem In tb_new.DropDownItems
                button.Enabled = bEditable
            Next
        End Set
    End Property

    ''' <summary>
    ''' Gets the entity id by passing the node's key to Utilities.EntityStringToNumber. The Tag then
    ''' decides which lookup supplies the label.
    ''' </summary>
    Private Sub RefreshNodeText(n As TreeNode)
        Dim nElemId As Long = Utilities.EntityStringToNumber(n.Name)
        Select Case CStr(n.Tag)
            Case "PROJECT" : n.Text = oStp.oFind.GetProjectName()
            Case "DISPLAY_MESSAGE" : n.Text = oStp.oFind.GetFunctionDisplayMessage(nElemId)
            Case "EXTENDED_NC_FUNCTION" : n.Text = oStp.oFind.GetFunctionExtendedNcDescription(nElemId)
            Case Else
                If oStp.oFind.IsNcFunction(nElemId) Then
                    n.Text = oStp.oFind.GetExecutableType(nElemId)
                Else
                    n.Text = Utilities.ExecAsString(oStp, nElemId)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' A workplan node's Tag can switch between WORKPLAN and WORKPLAN_WITH_SETUP when the data
    ''' changes, so later refreshes follow the current setup state. The open or closed variant of
    ''' each icon follows IsExpanded.
    ''' </summary>
    Private Sub RefreshNodeIcon(n As TreeNode)
        Dim nElemId As Long = Utilities.EntityStringToNumber(n.Name)
        Select Case CStr(n.Tag)
            Case "WORKPLAN"
                Dim nImage As Integer
                If oStp.oFind.IsWorkplanWithSetup(nElemId) Then
                    nImage = IIf(n.IsExpanded, Icons.IDX_SETUP_OPEN, Icons.IDX_SETUP_CLOSED)
                    n.Tag = "WORKPLAN_WITH_SETUP"
                Else
                    nImage = IIf(n.IsExpanded, Icons.IDX_FOLDER_OPEN, Icons.IDX_FOLDER_CLOSED)
                End If
                n.ImageIndex = nImage
                n.SelectedImageIndex = nImage
            Case "WORKPLAN_WITH_SETUP"
                Dim nImage As Integer
                If Not oStp.oFind.IsWorkplanWithSetup(nElemId) Then
                    nImage = IIf(n.IsExpanded, Icons.IDX_FOLDER_OPEN, Icons.IDX_FOLDER_CLOSED)
                    n.Tag = "WORKPLAN"
                Else
                    nImage = IIf(n.IsExpanded, Icons.IDX_SETUP_OPEN, Icons.IDX_SETUP_CLOSED)
                End If
                n.ImageIndex = nImage
                n.SelectedImageIndex = nImage
            Case "WORKINGSTEP"
                ' The mill icon is the default. Compensation steps pick theirs by whether
                ' compensation is applied, and other steps whose text contains "drill" get the
                ' drill icon.
                Dim nImage As Integer = Icons.IDX_WS_MILL
                If (oStp.oFind.IsCompensationWorkingstep(nElemId)) Then
                    If (oStp.oTol.CompensationWorkingstepIsApplied(nElemId) <> 0) Then
                        nImage = Icons.IDX_WS_COMPENSATE
                    Else
                        nImage = Icons.IDX_WS_COMPENSATE_OFF
                    End If
                ElseIf InStr(n.Text, "drill") Then
                    nImage = Icons.IDX_WS_DRILL
                End If
                n.ImageIndex = nImage
                n.SelectedImageIndex = nImage
            Case "PROBING"
                n.ImageIndex = Icons.IDX_PROBE
                n.SelectedImageIndex = Icons.IDX_PROBE
            Case Else
                n.ImageIndex = Icons.IDX_NCFUNC
                n.SelectedImageIndex = Icons.IDX_NCFUNC
        End Select
    End Sub

    ''' <summary>
    ''' Walks every node depth-first, top-level nodes included, and reapplies each icon from the
    ''' current data.
    ''' </summary>
    Public Sub RefreshAllIcons()
        For Each oTopNode As TreeNode In treeVals.Nodes
            RefreshIconsRecursive(oTopNode)
        Next
    End Sub

    Private Sub RefreshIconsRecursive(tv As TreeNode)
        RefreshNodeIcon(tv)
        For Each oChild As TreeNode In tv.Nodes
            RefreshIconsRecursive(oChild)
        Next
    End Sub

    ''' <summary>
    ''' The project node and any node with id 0 count as reachable. Names with STRL get link
    ''' styling. For example, an unreachable node with STRL gets LinkDisabledColor and the
    ''' underlined LinkFont.
    ''' </summary>
    Private Sub RefreshNodeFont(n As TreeNode)
        Dim nElemId As Long = Utilities.EntityStringToNumber(n.Name)
        Dim bReachable As Boolean = True
        If CStr(n.Tag) <> "PROJECT" And nElemId <> 0 Then
            bReachable = oStp.oApt.GetExecutableIsReachable(nElemId)
        End If
        If (oStp.oApt.SetNameHasSTRL(nElemId) <> 0) Then
            n.ForeColor = IIf(bReachable, LinkColor, LinkDisabledColor)
            n.NodeFont = LinkFont
        Else
            n.ForeColor = IIf(bReachable, ForeColor, DisabledColor)
            n.NodeFont = Font
        End If
    End Sub

    ''' <summary>
    ''' An empty or null project name is shown as "Project".
    ''' </summary>
    Private Function TreeInsertProject(nId As Long, strName As String) As TreeNode
        Dim strKey As String = "#" & nId
        If String.IsNullOrEmpty(strName) Then
            strName = "Project"
        End If
        Dim oNode As TreeNode = treeVals.Nodes.Add(strKey, strName, Icons.IDX_PROJECT, Icons.IDX_PROJECT)
        oNode.Tag = "PROJECT"
        Return oNode
    End Function

    ''' <summary>
    ''' An id of 0 adds nothing and returns Nothing. Freeform operations, and any other type that is
    ''' not an NC function, are built as workingsteps.
    ''' </summary>
    Private Function TreeInsertExec(nId As Long, oParent As TreeNode) As TreeNode
        If nId = 0 Then
            Return Nothing
        End If
        Select Case oStp.oFind.GetExecutableType(nId)
            Case "WORKPLAN" : Return TreeInsertWorkplan(nId, oParent)
            Case "SELECTIVE" : Return TreeInsertSelect(nId, oParent)
            Case "FREEFORM_OPERATION" : Return TreeInsertWorkingstep(nId, oParent)
            Case "WORKPIECE_PROBING" : Return TreeInsertProbing(nId, oParent)
            Case Else
                If oStp.oFind.IsNcFunction(nId) Then
                    Return TreeInsertFunction(nId, oParent)
                Else
                    Return TreeInsertWorkingstep(nId, oParent)
                End If
        End Select
    End Function

    ''' <summary>
    ''' Nested executables are inserted in index order before the font is set. A count of 0 leaves
    ''' the workplan node with no children.
    ''' </summary>
    Private Function TreeInsertWorkplan(nId As Long, oParent As TreeNode) As TreeNode
        Dim oNodes As TreeNodeCollection = treeVals.Nodes

        Dim strKey As String = "#" & nId
        Dim strWords As String = Utilities.ExecAsString(oStp, nId)
        If (Not oParent Is Nothing) Then
            oNodes = oParent.Nodes
        End If

        ' The image starts with the plain-workplan index and changes only when the workplan has a
        ' setup; the Tag changes to match.
        Dim nImage As Integer = 1S
        Dim typ As String = "WORKPLAN"
        If oStp.oFind.IsWorkplanWithSetup(nId) Then
            nImage = 53S
            typ = "WORKPLAN_WITH_SETUP"
        End If
        Dim oNode As TreeNode = oNodes.Add(strKey, strWords, nImage, nImage)
        oNode.Tag = typ
        For i As Long = 0 To oStp.oFind.GetNestedExecutableCount(nId) - 1S
            TreeInsertExec(oStp.oFind.GetNestedExecutableNext(nId, i), oNode)
        Next
        RefreshNodeFont(oNode)
        Return oNode
    End Function

    ''' <summary>
    ''' Built like a workplan. The icon is always the closed selective icon.
    ''' </summary>
    Private Function TreeInsertSelect(nId As Long, oParent As TreeNode) As TreeNode
        Dim oNodes As TreeNodeCollection = treeVals.Nodes

        Dim strKey As String = "#" & nId
        Dim strWords As String = Utilities.ExecAsString(oStp, nId)
        If (Not oParent Is Nothing) Then
            oNodes = oParent.Nodes
        End If
        Dim oNode As TreeNode = oNodes.Add(strKey, strWords, Icons.IDX_SELECT_CLOSED, Icons.IDX_SELECT_CLOSED)
        oNode.Tag = "SELECTIVE"

        For i As Long = 0 To oStp.oFind.GetNestedExecutableCount(nId) - 1S
            TreeInsertExec(oStp.oFind.GetNestedExecutableNext(nId, i), oNode)
        Next

        RefreshNodeFont(oNode)
        Return oNode
    End Function

    ''' <summary>
    ''' The node is added without an image. RefreshNodeIcon runs only after the text is set, because
    ''' the drill check reads n.Text.
    ''' </summary>
    Private Function TreeInsertWorkingstep(nId As Long, oParent As TreeNode) As TreeNode
        Dim oNodes As TreeNodeCollection = treeVals.Nodes
        Dim strKey As String = "#" & nId
        Dim strWords As String = Utilities.ExecAsString(oStp, nId)

        If Not oParent Is Nothing Then
            oNodes = oParent.Nodes
        End If

        Dim oNode As TreeNode = oNodes.Add(strKey, strWords)
        oNode.Tag = "WORKINGSTEP"

        RefreshNodeFont(oNode)
        RefreshNodeIcon(oNode)
        Return oNode
    End Function

    ''' <summary>
    ''' Colours come from the probe grade: red and yellow also use the bold font, green keeps the
    ''' normal font, and any other grade keeps the defaults. No reachability styling is applied to
    ''' probing nodes.
    ''' </summary>
    Private Function TreeInsertProbing(nId As Long, oParent As TreeNode) As TreeNode
        Dim oNodes As TreeNodeCollection = treeVals.Nodes

        Dim strKey As String = "#" & nId
        Dim strWords As String = Utilities.ExecAsString(oStp, nId)
        If Not oParent Is Nothing Then
            oNodes = oParent.Nodes
        End If

        Dim oNode As TreeNode = oNodes.Add(strKey, strWords, Icons.IDX_PROBE, Icons.IDX_PROBE)
        oNode.Tag = "PROBING"
        Select Case oStp.oTol.GetProbeGrade(nId)
            Case "tolerance red"
                oNode.ForeColor = Color.Red
                oNode.NodeFont = BoldFont
            Case "tolerance yellow"
                oNode.ForeColor = Color.Yellow
                oNode.NodeFont = BoldFont
            Case "tolerance green"
                oNode.ForeColor = Color.Green
        End Select
        Return oNode
    End Function

    ''' <summary>
    ''' Returns Nothing when ShowNCFuncs is off, so no NC functions appear in the tree. The Tag
    ''' holds the real executable type, which lets RefreshNodeText fill in the blank label from a
    ''' display message, an extended description or the type name.
    ''' </summary>
    Private Function TreeInsertFunction(nId As Long, oParent As TreeNode) As TreeNode
        If Not ShowNCFuncs Then
            Return Nothing
        End If
        Dim oNodes As TreeNodeCollection = treeVals.Nodes
        Dim strKey As String = "#" & nId
        If (Not oParent Is Nothing) Then
            oNodes = oParent.Nodes
        End If
        Dim oNode As TreeNode = oNodes.Add(strKey, "", Icons.IDX_NCFUNC, Icons.IDX_NCFUNC)
        oNode.Tag = oStp.oFind.GetExecutableType(nId)
        RefreshNodeText(oNode)
        RefreshNodeFont(oNode)
        Return oNode
    End Function

End Class
