' Shows every tool in the loaded STEP-NC data as a tree. Each tool node holds its property rows,
' its workpiece, its ISO 13399 data and categories of linked tolerances and workingsteps; every
' entity node is keyed '#id' and typed by a Tag string. Reload, ReloadTool and RefreshText rebuild
' or re-text nodes from oStp, but while the control is hidden, reload, text and focus requests
' only set flags that the VisibleChanged handler replays. Selection flows out through
' NotifySelected to oStp and the Select events, and oStp's events flow back in unless this control
' sent them. In-place edits pass from BeginPropEdit, through eEditType, to Tree_AfterLabelEdit.
Option Explicit On


Public Class CtlToolTree
    Inherits System.Windows.Forms.UserControl

    ' Image indices of the tool tree's nodes in the shared Icons list.
    Private Enum Icon
        Grey = Icons.IDX_PROPERTY
        HomeFolderClosed = Icons.IDX_FOLDER_CLOSED
        HomeFolderOpen = Icons.IDX_FOLDER_OPEN
        ToolBlocks = Icons.IDX_TOOL
        WorkpieceTree = Icons.IDX_WORKPIECE
        NCFunc = Icons.IDX_WS_MILL
        DrillFunc = Icons.IDX_WS_DRILL
    End Enum

    ''' <summary>
    ''' Icons for property rows. RefreshPropIcon picks Red, Yellow or Green from the property's
    ''' advice status and falls back to Grey for any other status.
    ''' </summary>
    Private Enum ToolPropIcon
        Grey = Icons.IDX_PROPERTY
        Red = Icons.IDX_PROPERTY_RED
        Yellow = Icons.IDX_PROPERTY_YELLOW
        Green = Icons.IDX_PROPERTY_GREEN
    End Enum

    ''' <summary>
    ''' Read only by Reload. When it is False and at least one tool is listed, Reload ends by asking
    ''' oStp for a geometry reload.
    ''' </summary>
    Public ShowNCFuncs As Boolean

    ''' <summary>
    ''' Raised only by NotifySelected, one per selection kind: nothing selected, a tolerance or
    ''' workingstep with its id, a tool or category, or any other node such as a property row.
    ''' </summary>
    Public Event SelectNone(ByVal sender As Object)
    Public Event SelectTolerance(ByVal sender As Object, ByVal id As Long)
    Public Event SelectExec(ByVal sender As Object, ByVal id As Long)
    Public Event SelectCategory(ByVal sender As Object)
    Public Event SelectOther(ByVal sender As Object)

    ''' <summary>
    ''' Raised first when the control becomes visible, before any deferred reload runs, so listeners
    ''' can prepare before the tree is rebuilt.
    ''' </summary>
    Public Event ShowingTree(ByVal sender As Object)

    '  passed to us at init
    Private WithEvents oStp As StpData
    ''' <summary>
    ''' True only while Reload rebuilds the nodes. NotifySelected returns at once while it is set,
    ''' so selection changes caused by clearing and refilling the tree raise no events.
    ''' </summary>
    Private bUpdating As Boolean
    ''' <summary>
    ''' Node under the last right-click, or the property row AddEditPropertyClick just found or
    ''' added. Every context-menu handler acts on this node rather than on the current selection.
    ''' </summary>
    Private ContextNode As TreeNode

    ''' <summary>
    ''' These three flags are set when a reload, a text refresh or a focus change is requested while
    ''' the control is hidden. DoVisibleChanged replays the pending work once the control is shown
    ''' again.
    ''' </summary>
    Private NeedsReload As Boolean
    Private NeedsRefreshText As Boolean
    Private NeedsFocusUpdate As Boolean
    ''' <summary>
    ''' Focus kind remembered for the deferred RefreshFocusItem. Only Tool and Executable are ever
    ''' stored, and it returns to Unknown after the replay.
    ''' </summary>
    Private LastFocusType As StpData.FocusOnType
    ''' <summary>
    ''' Node the tooltip currently describes. Tree_MouseMove rebuilds the tip only when the pointer
    ''' moves onto a different node.
    ''' </summary>
    Private LastTipNode As TreeNode
    ''' <summary>
    ''' RefreshPropertyNode applies this underlined font and the blue color below to STRL-capable
    ''' properties whose STRL value is set.
    ''' </summary>
    Private LinkFont As Font
    Private LinkColor As Color
    ''' <summary>
    ''' Display unit chosen from the tb_unit menu. UnitUnknown means values keep the file's own
    ''' unit, and UnitAsString turns this value into the string passed to the ISO 13399 attribute
    ''' queries.
    ''' </summary>
    Private eUnit As UnitType = UnitType.UnitUnknown

    ''' <summary>
    ''' Which value an in-place label edit changes. Tree_AfterLabelEdit picks AssignCurrent,
    ''' AssignNominal or AssignSTRL from this kind.
    ''' </summary>
    Private Enum EditType
        CurrentValue
        NominalValue
        STRLValue
    End Enum
    ''' <summary>
    ''' Shared between BeginPropEdit and Tree_AfterLabelEdit, so only one label edit can be pending
    ''' at a time. Tolerance and tool-name commits ignore it.
    ''' </summary>
    Private eEditType As EditType

    ''' <summary>
    ''' Starts as the system gray text color; Initialize replaces it with a color derived from this
    ''' control's fore and back colors. Workingstep rows not enabled for CNC export are drawn in it.
    ''' </summary>
    Dim DisabledColor As Color = SystemColors.GrayText

#Region "Initialization"

    ''' <summary>
    ''' Only builds the designer controls. The tree stays empty and unbound to any data until
    ''' Initialize runs and a visible Reload follows.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

    End Sub

    ''' <summary>
    ''' Binds the control to the shared data object, whose events then drive the StpData handlers
    ''' below, and resets the deferred-work flags. It builds no nodes itself, so a Reload must
    ''' follow.
    ''' </summary>
    Public Sub Initialize(ByRef data As StpData)

        oStp = data
        bUpdating = False

        ' The image indices in the Icon and ToolPropIcon enums refer to this shared list.
        treeVals.ImageList = Icons.GetList

        '  init state
        NeedsReload = False
        NeedsRefreshText = False
        NeedsFocusUpdate = False
        LastFocusType = StpData.FocusOnType.Unknown
        LastTipNode = Nothing
        ' The tooltip stays inactive until Tree_MouseMove finds a node under the pointer. 750 is
        ' the hover delay in milliseconds.
        Tips.Active = False
        Tips.InitialDelay = 750
        '  link text properties
        LinkFont = New Font(Me.Font, FontStyle.Underline)
        LinkColor = Color.Blue

        ' Set the color to use when showing disabled items in tool list
        DisabledColor = Utilities.GetInactiveTextColor(Me.ForeColor, Me.BackColor)

        ' Set up management of drawing text when node is selected
        treeVals.DrawMode = Windows.Forms.TreeViewDrawMode.OwnerDrawText
        AddHandler treeVals.DrawNode, AddressOf Utilities.DrawTreeNodeTextWithProperHighlight

    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree from oStp, with one top-level node per tool in GetToolAllNext order.
    ''' When hidden it only sets NeedsReload for DoVisibleChanged to replay. It also clears
    ''' NeedsRefreshText, because freshly built nodes already carry current text.
    ''' </summary>
    Public Sub Reload()

        If Not Visible Then
            NeedsReload = True
            Exit Sub
        End If
        Dim toolNode As TreeNode = Nothing

        ' A runtime error inside the loop jumps to Done. The tools inserted so far are kept, and
        ' the update still ends, bUpdating is cleared and the cursor is restored.
        On Error GoTo Done

        Main.Cursor = Cursors.WaitCursor
        Main.DoStatus("Refreshing tool properties ...")

        NeedsReload = False
        NeedsRefreshText = False
        bUpdating = True

        treeVals.BeginUpdate()
        ' Clearing inside BeginUpdate, with bUpdating set, keeps any selection change from
        ' reaching NotifySelected while the nodes are replaced.
        treeVals.Nodes.Clear()

        ' With no data bound, Done adds only the placeholder row.
        If oStp Is Nothing Then GoTo Done

        Dim iLoop As Long
        Dim toolId As Long

        Dim strNc As Boolean
        strNc = False

        For iLoop = 0 To oStp.oFind.GetToolAllCount() - 1
            toolId = oStp.oFind.GetToolAllNext(iLoop)

            ' strNc becomes True on the first pass when ShowNCFuncs is False and then stays True.
            ' When ShowNCFuncs is True it stays False.
            strNc = strNc Or Not ShowNCFuncs
            ' The returned node only records that at least one tool was added, which decides
            ' whether Done shows the placeholder.
            toolNode = TreeInsertTool(toolId, Nothing)

        Next iLoop

Done:
        ' After an empty or failed load the tree gets a single untagged '<no tools present>' row,
        ' which NotifySelected treats as an 'other' node. Reload therefore always leaves at least
        ' one top-level node for ShowDefault.
        If Not toolNode Is Nothing Then
        Else
            treeVals.Nodes.Add("<no tools present>")
        End If

        treeVals.EndUpdate()

        bUpdating = False

        '  needed in check workpieces so it's the last step of init
        If strNc Then oStp.NotifyGeometryReload(Me, False)

        ' Clears the status text shown at the start of the reload.
        Main.DoStatus(String.Empty)
        Main.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Selects the node of the tool or executable that oStp currently focuses. While hidden it only
    ''' remembers the request, and only for those two kinds. Once visible, any kind clears the
    ''' pending request, but only Tool and Executable move the selection.
    ''' </summary>
    Public Sub RefreshFocusItem(ByVal typ As StpData.FocusOnType)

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
                    ' ShowNodeForID selects through treeVals, so AfterSelect runs NotifySelected
                    ' and reports the focus back to oStp. That echo arrives at oStp_FocusOn with
                    ' this control as sender and is ignored there.
                    ShowNodeForID(oStp.FocusTool)

                Case StpData.FocusOnType.Executable
                    ShowNodeForID(oStp.FocusExec)

            End Select
            NeedsFocusUpdate = False
            LastFocusType = StpData.FocusOnType.Unknown

        End If

    End Sub

    ''' <summary>
    ''' Re-reads the text of every node, depth first, without rebuilding the tree, so expansion and
    ''' selection are kept. When hidden it only marks NeedsRefreshText.
    ''' </summary>
    Public Sub RefreshText()

        If Not Visible Then
            NeedsRefreshText = True
            Exit Sub
        End If

        NeedsRefreshText = False
        For Each top As TreeNode In treeVals.Nodes
            RefreshRecursiveNodes(top)
        Next
    End Sub
    ''' <summary>
    ''' Updates a node before its children. Nodes whose tag RefreshNodeText does not handle are left
    ''' as they are.
    ''' </summary>
    Private Sub RefreshRecursiveNodes(ByVal n As TreeNode)

        RefreshNodeText(n)

        For Each sub_n As TreeNode In n.Nodes
            RefreshRecursiveNodes(sub_n)
        Next
    End Sub

#End Region

#Region "Selection"
    ''' <summary>
    ''' These selection helpers take the currently selected node, which may be Nothing, and pass it
    ''' to GetTreeNodeTolerance or GetTreeNodeTool to get an id.
    ''' </summary>
    Public Function SelectedTolerance() As Long

        Return GetTreeNodeTolerance(treeVals.SelectedNode)

    End Function

    Public Function SelectedTool() As Long

        Return GetTreeNodeTool(treeVals.SelectedNode)

    End Function

    ''' <summary>
    ''' Returns the workingstep id taken from the selected node's '#id' key. It returns 0 when
    ''' nothing is selected or the node is not tagged WORKINGSTEP, so a tool, tolerance or property
    ''' row gives 0.
    ''' </summary>
    Public Function SelectedExec() As Long
        Dim oNode As TreeNode

        oNode = treeVals.SelectedNode
        If oNode Is Nothing Then GoTo NoSelection
        If CStr(oNode.Tag) <> "WORKINGSTEP" Then GoTo NoSelection

        Return EntityStringToNumber(oNode.Name)

NoSelection:
        Return 0

    End Function

    Public Function SelectedNode() As TreeNode

        Return treeVals.SelectedNode

    End Function

    ''' <summary>
    ''' Selects the first top-level node when nothing is selected, which raises the selection events
    ''' through AfterSelect. It relies on the tree holding at least one node, as Reload's
    ''' placeholder ensures after a load.
    ''' </summary>
    Public Sub ShowDefault()
        If treeVals.SelectedNode Is Nothing Then
            treeVals.SelectedNode = treeVals.Nodes.Item(0)
        End If
    End Sub

    ''' <summary>
    ''' Scrolls to and selects the first node keyed '#' plus the id. An id with no node, or an id of
    ''' 0, changes nothing.
    ''' </summary>
    Public Sub ShowNodeForID(ByVal nId As Long)

        Dim toolNode As TreeNode
        toolNode = FindNodeForID(nId)

        If Not toolNode Is Nothing Then
            toolNode.EnsureVisible()
            treeVals.SelectedNode = toolNode
        End If
    End Sub

    ''' <summary>
    ''' Tools, tolerances, workingsteps, workpieces and ISO 13399 entries all use '#id' keys, and a
    ''' tolerance or workingstep can sit under several tools. This therefore returns only the first
    ''' of possibly many matches. An id of 0 returns Nothing at once.
    ''' </summary>
    Public Function FindNodeForID(ByVal nId As Long) As TreeNode
        If nId = 0 Then Return Nothing

        Try
            Dim sKey As String = "#" & CStr(nId)
            ' Find returns an empty array when no key matches; indexing that array throws, and the
            ' Catch turns the error into Nothing. For id 42 the key searched is '#42'.
            Return treeVals.Nodes.Find(sKey, True)(0)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

#End Region

#Region "Display"

    ''' <summary>
    ''' Maps the advice status string to an icon. 'red', 'yellow' and 'green' pick their colored
    ''' icon, while Nothing or any other string leaves Grey. Both image indices are set so the icon
    ''' does not change when the row is selected.
    ''' </summary>
    Private Sub RefreshPropIcon(ByVal n As TreeNode, _
                                Optional ByVal status As String = Nothing)

        Dim nIcon As Integer = ToolPropIcon.Grey

        Select Case status
            Case "red"
                nIcon = ToolPropIcon.Red
            Case "yellow"
                nIcon = ToolPropIcon.Yellow
            Case "green"
                nIcon = ToolPropIcon.Green
        End Select

        n.ImageIndex = nIcon
        n.SelectedImageIndex = nIcon
    End Sub

    ''' <summary>
    ''' Builds a fresh ToolProperty for the row's tool and property type on every call, so the text,
    ''' tooltip and icon reflect oStp's current values.
    ''' </summary>
    Private Sub RefreshPropertyNode(ByVal n As TreeNode, _
                                    ByVal typ As ToolPropertyType)
        Dim ToolProp As ToolProperty

        ToolProp = New ToolProperty(oStp, GetTreeNodeTool(n), typ)

        n.Text = ToolProp.FormatProperty

        n.ToolTipText = ToolProp.FormatToolTip

        RefreshPropIcon(n, ToolProp.AdviceStatus)

        ' Only STRL-capable properties are restyled. They switch between link style and the
        ' control's normal look as STRLSet changes, while other property rows keep their default
        ' look.
        If ToolProperty.SupportsSTRL(typ) Then

            n.ForeColor = CType(IIf(ToolProp.STRLSet, LinkColor, Me.ForeColor), Color)
            n.NodeFont = CType(IIf(ToolProp.STRLSet, LinkFont, Me.Font), Font)

        End If
    End Sub

    ''' <summary>
    ''' Chooses how to re-text a node from its Tag. Tolerances and workingsteps use their '#id' key,
    ''' tools show type and identifier, the 'tool-props' category shows a dimension summary, and any
    ''' tag that ToolProperty recognises goes through RefreshPropertyNode. Other tags, such as
    ''' WORKPIECE or other categories, keep their text.
    ''' </summary>
    Private Sub RefreshNodeText(ByVal n As TreeNode)

        Dim bDoEvents As Boolean

        Dim dVal As Double
        Dim cutterId As Long
        Dim propId As ToolPropertyType

        Select Case CStr(n.Tag)
            Case "TOLERANCE"
                cutterId = EntityStringToNumber(n.Name)
                n.Text = ToleranceAsString(oStp, cutterId)
            Case "WORKINGSTEP"
                cutterId = EntityStringToNumber(n.Name)
                n.Text = ExecAsString(oStp, cutterId)
                'Make disabled NC Funtions different color
                If oStp.oApt.GetCNCexportExecIsEnabled(cutterId) Then
                    n.ForeColor = Me.ForeColor
                Else
                    n.ForeColor = DisabledColor
                End If
            Case "TOOL"
                cutterId = GetTreeNodeTool(n)
                n.Text = oStp.oFind.GetToolType(cutterId) & " - " & oStp.oFind.GetToolIdentifier(cutterId)
                ' Clearing the tip makes Tree_MouseMove rebuild the tool's timing tooltip the next
                ' time the pointer rests on the node.
                n.ToolTipText = String.Empty
            Case "CATEGORY"

                If n.Name = "tool-props" Then

                    Dim sProps As String
                    sProps = String.Empty

                    cutterId = GetTreeNodeTool(n)

                    ' Each dimension is appended only when bDoEvents is True after its call. For
                    ' example, with diameter 10 and corner radius 0.5 flagged but no length, the
                    ' text becomes 'D=10, R=0.5'. With none flagged it falls back to 'Tool
                    ' Properties'.
                    dVal = oStp.oFind.GetToolDiameter(cutterId, bDoEvents)
                    If bDoEvents Then
                        sProps = sProps & "D=" & CStr(dVal)
                    End If

                    dVal = oStp.oFind.GetToolFunctionalLength(cutterId, bDoEvents)
                    If bDoEvents Then
                        ' The separator is added only when something precedes it, so the summary
                        ' never starts with a comma.
                        sProps = sProps & IIf(sProps <> "", ", ", "")
                        sProps = sProps & "L=" & CStr(dVal)
                    End If

                    dVal = oStp.oFind.GetToolCornerRadius(cutterId, bDoEvents)
                    If bDoEvents Then
                        sProps = sProps & IIf(sProps <> "", ", ", "")
                        sProps = sProps & "R=" & CStr(dVal)
                    End If

                    n.Text = CStr(IIf(sProps <> "", sProps, "Tool Properties"))

                End If

            Case Else

                ' Any remaining tag that ToolProperty maps to a known property type is a property
                ' row. Tags that map to Unknown are left untouched.
                propId = ToolProperty.ToPropType(CStr(n.Tag))
                If propId <> ToolPropertyType.Unknown Then
                    RefreshPropertyNode(n, propId)
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Adds a folder node tagged CATEGORY under oParent, or at the top level when oParent is
    ''' Nothing. strID becomes the node key that RefreshNodeText, the context menu and the
    ''' change-tool handler compare against, such as 'dependent-ws'.
    ''' </summary>
    Private Function TreeInsertCategory(ByVal strName As String, _
                                        ByVal strID As String, _
                                        ByRef oParent As TreeNode) As TreeNode

        Dim oColl As TreeNodeCollection
        Dim oNode As TreeNode

        oColl = treeVals.Nodes
        If Not oParent Is Nothing Then oColl = oParent.Nodes

        oNode = oColl.Add(strID, strName, Icon.HomeFolderClosed, Icon.HomeFolderClosed)
        oNode.Tag = "CATEGORY"
        TreeInsertCategory = oNode

    End Function

    ''' <summary>
    ''' Uses the property's tag as both the key and the Tag, so GetToolPropNode can later find the
    ''' row with Find. The text starts empty and is filled at once by RefreshNodeText.
    ''' </summary>
    Private Function TreeInsertToolProp(ByVal nId As Long, ByVal oParent As TreeNode, ByVal prop As ToolPropertyType) As TreeNode

        TreeInsertToolProp = oParent.Nodes.Add(ToolProperty.ToTag(prop), String.Empty, ToolPropIcon.Grey, ToolPropIcon.Grey)
        TreeInsertToolProp.Tag = ToolProperty.ToTag(prop)
        RefreshNodeText(TreeInsertToolProp)

    End Function

    ''' <summary>
    ''' Searches every node keyed with the tool id and returns the first descendant whose key is the
    ''' property's tag, or Nothing. Tolerance or workingstep matches for the same key hold no
    ''' property rows, so they yield nothing. Rows added by AddEditPropertyClick have an empty key
    ''' and are found only after the tool is rebuilt.
    ''' </summary>
    Private Function GetToolPropNode(ByVal nId As Long, _
                                     ByVal prop As ToolPropertyType) As TreeNode

        Dim n As TreeNode
        Dim sTag As String

        For Each n In treeVals.Nodes.Find("#" & CStr(nId), True)
            sTag = ToolProperty.ToTag(prop)

            For Each cn As TreeNode In n.Nodes.Find(ToolProperty.ToTag(prop), True)
                Return cn
            Next
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Adds the property row only when ToolProperty reports a value set for this tool. Otherwise it
    ''' returns Nothing and leaves the tree unchanged.
    ''' </summary>
    Private Function TreeInsertToolPropIfSet(ByVal nId As Long, _
                                             ByVal oParent As TreeNode, _
                                             ByVal prop As ToolPropertyType) As TreeNode

        Dim ToolProp As ToolProperty

        ToolProp = New ToolProperty(oStp, nId)

        If Not ToolProp.IsSet(prop) Then Return Nothing

        Return TreeInsertToolProp(nId, oParent, prop)

    End Function

    ''' <summary>
    ''' Rebuilds one tool's subtree in place. The new node is first appended at the top level and
    ''' then moved into the old node's position. If the old node was selected, the new one takes the
    ''' selection and is expanded, and the old node is then removed. If the tool had no node yet,
    ''' the new one stays at the end of the list.
    ''' </summary>
    Private Function ReloadTool(ByVal nId As Long) As TreeNode
        Dim nOld As TreeNode
        Dim nNew As TreeNode

        nOld = FindNodeForID(nId)
        nNew = TreeInsertTool(nId, Nothing)

        If Not nOld Is Nothing Then
            treeVals.Nodes.Remove(nNew)
            ' Remove comes before Insert because a node cannot sit in two places. The index is
            ' read while the old node is still present, so the new node lands exactly where the
            ' old one was.
            treeVals.Nodes.Insert(treeVals.Nodes.IndexOf(nOld), nNew)
            If treeVals.SelectedNode Is nOld Then
                treeVals.SelectedNode = nNew
                nNew.Expand()
            End If
            treeVals.Nodes.Remove(nOld)
        End If

        Return nNew

    End Function

    ''' <summary>
    ''' Builds the whole subtree of one tool and returns the tool node. Children appear in a fixed
    ''' order: the three common properties, which are always present even when empty; the optional
    ''' properties that are set; the workpiece row; vendor and ISO 13399 data; and finally the
    ''' tolerance, workingstep and workpiece-tolerance categories that have entries.
    ''' </summary>
    Private Function TreeInsertTool(ByVal nId As Long, _
                                    ByRef oParent As TreeNode) As TreeNode

        Dim oCat As TreeNode
        Dim oExec As TreeNode
        Dim oColl As TreeNodeCollection
        Dim n As Long
        Dim prodId As Long
        Dim strName As String = String.Empty
        Dim strKey As String

        oColl = treeVals.Nodes
        strKey = "#" & CStr(nId)
        If Not oParent Is Nothing Then oColl = oParent.Nodes

        ' The tool node's '#id' key is what FindNodeForID, ReloadTool and the change handlers
        ' search for. Its text comes from RefreshNodeText.
        TreeInsertTool = oColl.Add(strKey, "", Icon.ToolBlocks, Icon.ToolBlocks)
        TreeInsertTool.Tag = "TOOL"

        RefreshNodeText(TreeInsertTool)

        oCat = TreeInsertTool

        '  add the 'common' properties
        TreeInsertToolProp(nId, TreeInsertTool, ToolPropertyType.ToolNumber)
        TreeInsertToolProp(nId, TreeInsertTool, ToolPropertyType.Diameter)
        TreeInsertToolProp(nId, TreeInsertTool, ToolPropertyType.FunctionalLength)

        '  now try the 'uncommon' properties
        TreeInsertToolPropIfSet(nId, TreeInsertTool, ToolPropertyType.AssemblyLength)
        TreeInsertToolPropIfSet(nId, TreeInsertTool, ToolPropertyType.CornerRadius)
        TreeInsertToolPropIfSet(nId, TreeInsertTool, ToolPropertyType.FluteCount)
        TreeInsertToolPropIfSet(nId, TreeInsertTool, ToolPropertyType.FluteLength)
        TreeInsertToolPropIfSet(nId, TreeInsertTool, ToolPropertyType.TaperAngle)
        TreeInsertToolPropIfSet(nId, TreeInsertTool, ToolPropertyType.TipAngle)
        TreeInsertToolPropIfSet(nId, TreeInsertTool, ToolPropertyType.HandOfCut)
        TreeInsertToolPropIfSet(nId, TreeInsertTool, ToolPropertyType.Material)
        TreeInsertToolPropIfSet(nId, TreeInsertTool, ToolPropertyType.MaterialStandard)
        TreeInsertToolPropIfSet(nId, TreeInsertTool, ToolPropertyType.ExpectedLife)
        TreeInsertToolPropIfSet(nId, TreeInsertTool, ToolPropertyType.ThroughCoolant)
        TreeInsertToolPropIfSet(nId, TreeInsertTool, ToolPropertyType.ThreadPitch)
        TreeInsertToolPropIfSet(nId, TreeInsertTool, ToolPropertyType.ThreadSize)
        TreeInsertToolPropIfSet(nId, TreeInsertTool, ToolPropertyType.ThreadTaperCount)
        TreeInsertToolPropIfSet(nId, TreeInsertTool, ToolPropertyType.ThreadForm)
        TreeInsertToolPropIfSet(nId, TreeInsertTool, ToolPropertyType.RecommendedFeed)
        TreeInsertToolPropIfSet(nId, TreeInsertTool, ToolPropertyType.RecommendedSpeed)
        TreeInsertToolPropIfSet(nId, TreeInsertTool, ToolPropertyType.ToolRefData)

        ' With a product id, the workpiece row is keyed '#' plus that id and shows the workpiece
        ' name and key. With id 0 it gets an empty key and the text 'Shape Workpiece = NONE'. Both
        ' forms are tagged WORKPIECE, which the context menu checks.
        prodId = oStp.oFind.GetToolProductID(nId)
        If prodId <> 0 Then
            strKey = "#" & CStr(prodId)
            strName = "Shape Workpiece = " & oStp.oFind.GetWorkpieceName(prodId) & " (" & strKey & ")"
            oExec = TreeInsertTool.Nodes.Add(strKey, strName, Icon.WorkpieceTree, Icon.WorkpieceTree)
            oExec.Tag = "WORKPIECE"
        Else
            strName = "Shape Workpiece = NONE"
            oExec = TreeInsertTool.Nodes.Add("", strName, Icon.WorkpieceTree, Icon.WorkpieceTree)
            oExec.Tag = "WORKPIECE"
        End If

        TreeInsertISO13399(nId, TreeInsertTool)

        '  associated with - tolerances
        If oStp.oTol.NavigateToolToToleranceCount(nId) > 0 Then
            ' Each category is created only when its count is above zero and is expanded straight
            ' away. The count is read again as the loop bound.
            oCat = TreeInsertCategory("Tolerances Affected", "dependent-tols", TreeInsertTool)
            For n = 0 To oStp.oTol.NavigateToolToToleranceCount(nId) - 1
                TreeInsertTolerance(oStp.oTol.NavigateToolToToleranceNext(nId, n), oCat)
            Next n
            oCat.Expand()
        End If

        '  associated with - executables
        If oStp.oTol.NavigateToolToWorkingstepCount(nId) > 0 Then
            oCat = TreeInsertCategory("Workingsteps", "dependent-ws", TreeInsertTool)
            For n = 0 To oStp.oTol.NavigateToolToWorkingstepCount(nId) - 1
                TreeInsertWorkingstep(oStp.oTol.NavigateToolToWorkingstepNext(nId, n), oCat)
            Next n
            oCat.Expand()
        End If

        ' Tolerances defined on the tool's workpiece are listed under 'Tool Tolerances'. They
        ' reuse TreeInsertTolerance, so they carry the same '#id' keys as the affected-tolerance
        ' rows.
        prodId = oStp.oFind.GetToolProductID(nId)

        '  tolerances defined on the workpiece that refer to this tool
        If oStp.oTol.GetWorkpieceToleranceCount(prodId) > 0 Then
            oCat = TreeInsertCategory("Tool Tolerances", "part-tolerances", TreeInsertTool)
            For n = 0 To oStp.oTol.GetWorkpieceToleranceCount(prodId) - 1
                TreeInsertTolerance(oStp.oTol.GetWorkpieceToleranceNext(prodId, n), oCat)
            Next n
            oCat.Expand()
        End If

    End Function

    ''' <summary>
    ''' Adds ISO 13399 data under a tool node and returns the 'ISO 13399 Parameters' category, or
    ''' Nothing when the tool has no assemblies, items or attributes. Tool-level attributes are
    ''' counted and listed only when the tool has neither assemblies nor items. Otherwise each
    ''' assembly and each item gets its own sub-category of attribute rows.
    ''' </summary>
    Public Function TreeInsertISO13399(ByRef nId As Long, ByRef oParent As TreeNode) As TreeNode

        Dim nAssy, nItem, nNumAttr, nStrAttr As Long

        nAssy = oStp.oProcess.GetToolISO13399AssemblyCount(nId)
        nItem = oStp.oProcess.GetToolISO13399ItemCount(nId)
        nNumAttr = 0
        nStrAttr = 0

        ' The tool-level attribute counts stay 0 whenever assemblies or items exist, which is why
        ' the later loops over those attributes do nothing in that case.
        If nAssy = 0 And nItem = 0 Then

            nNumAttr = oStp.oFind.GetToolISO13399NumericAttributeCount(nId)
            nStrAttr = oStp.oFind.GetToolISO13399StringAttributeCount(nId)

        End If

        If nAssy = 0 And nItem = 0 And nNumAttr = 0 And nStrAttr = 0 Then Return Nothing

        Dim sVendorName As String = ""
        Dim sVendorAddr1 As String = ""
        Dim sVendorAddr2 As String = ""

        ' When organization data is found, the three vendor rows go directly under the tool node,
        ' not inside the category created next.
        If oStp.oFind.GetToolISO13399OrganizationAttributes(nId, sVendorName, sVendorAddr1, sVendorAddr2) Then

            oParent.Nodes.Add("", String.Format("Vendor Name = {0}", sVendorName), Icon.Grey, Icon.Grey)
            oParent.Nodes.Add("", String.Format("Vendor Addr1 = {0}", sVendorAddr1), Icon.Grey, Icon.Grey)
            oParent.Nodes.Add("", String.Format("Vendor Addr2 = {0}", sVendorAddr2), Icon.Grey, Icon.Grey)

        End If

        TreeInsertISO13399 = TreeInsertCategory("ISO 13399 Parameters", "iso13399-props", oParent)

        Dim nEntId As Long
        Dim sName As String = String.Empty
        Dim sUnit As String = String.Empty
        Dim sValue As String = String.Empty
        Dim oAssy As TreeNode
        Dim nIdx As Long
        Dim nProp As Long
        Dim nPropId As Long

        For nIdx = 0 To nAssy - 1

            nEntId = oStp.oProcess.GetToolISO13399AssemblyNext(nId, nIdx)
            sName = oStp.oProcess.GetToolISO13399AssemblyName(nEntId)

            ' Each assembly sub-category is keyed with its entity id, so it can also be reached
            ' through a '#id' search.
            oAssy = TreeInsertCategory(String.Format("Assembly - {0}", sName), "#" & CStr(nEntId), TreeInsertISO13399)

            For nProp = 0 To oStp.oProcess.GetToolISO13399AssemblyNumericAttributeCount(nEntId) - 1

                ' The call returns the value text and fills nPropId, sName and sUnit through its
                ' arguments, given the unit string from UnitAsString. With name 'Diameter', value
                ' '10' and unit 'mm', the row reads 'Diameter = 10mm', with no space before the
                ' unit.
                sValue = oStp.oProcess.GetToolISO13399AssemblyNumericAttributeNext(nEntId, nProp, UnitAsString(), nPropId, sName, sUnit)
                oAssy.Nodes.Add("#" & CStr(nPropId), String.Format("{0} = {1}{2}", sName, sValue, sUnit), Icon.Grey, Icon.Grey)

            Next nProp

            For nProp = 0 To oStp.oProcess.GetToolISO13399AssemblyStringAttributeCount(nEntId) - 1

                sValue = oStp.oProcess.GetToolISO13399AssemblyStringAttributeNext(nEntId, nProp, nPropId, sName)
                oAssy.Nodes.Add("#" & CStr(nPropId), String.Format("{0} = {1}", sName, sValue), Icon.Grey, Icon.Grey)

            Next nProp

        Next nIdx

        Dim oItem As TreeNode

        For nIdx = 0 To nItem - 1

            nEntId = oStp.oProcess.GetToolISO13399ItemNext(nId, nIdx)
            sName = oStp.oProcess.GetToolISO13399ItemName(nEntId)
            ' sValue holds the item type at this point, so the sub-category reads as the type, a
            ' dash, then the item name.
            sValue = oStp.oProcess.GetToolISO13399ItemType(nEntId)

            oItem = TreeInsertCategory(String.Format("{0} - {1}", sValue, sName), "#" & CStr(nEntId), TreeInsertISO13399)

            For nProp = 0 To oStp.oProcess.GetToolISO13399ItemNumericAttributeCount(nEntId) - 1

                sValue = oStp.oProcess.GetToolISO13399ItemNumericAttributeNext(nEntId, nProp, UnitAsString(), nPropId, sName, sUnit)
                oItem.Nodes.Add("#" & CStr(nPropId), String.Format("{0} = {1}{2}", sName, sValue, sUnit), Icon.Grey, Icon.Grey)

            Next nProp

            For nProp = 0 To oStp.oProcess.GetToolISO13399ItemStringAttributeCount(nEntId) - 1

                sValue = oStp.oProcess.GetToolISO13399ItemStringAttributeNext(nEntId, nProp, nPropId, sName)
                oItem.Nodes.Add("#" & CStr(nPropId), String.Format("{0} = {1}", sName, sValue), Icon.Grey, Icon.Grey)

            Next nProp

        Next nIdx

        ' When items exist, the category is returned before the tool-level loops. Those loops
        ' would add nothing anyway, because their counts were never read.
        If nItem <> 0 Then
            Return TreeInsertISO13399
        End If

        For nIdx = 0 To nNumAttr - 1

            sUnit = ""
            ' Here the attribute name is the return value, and the value and unit come back
            ' through the arguments. sUnit is reset before each call so no earlier unit is shown.
            ' These rows read 'value - name - unit', in a different order from the assembly rows.
            sName = oStp.oFind.GetToolISO13399NumericAttributeNext(nId, nIdx, UnitAsString(), sValue, sUnit)
            TreeInsertISO13399.Nodes.Add("", String.Format("{0} - {1} - {2}", sValue, sName, sUnit), Icon.Grey, Icon.Grey)

        Next nIdx

        For nIdx = 0 To nStrAttr - 1

            sName = oStp.oFind.GetToolISO13399StringAttributeNext(nId, nIdx, sValue)
            TreeInsertISO13399.Nodes.Add("", String.Format("{0} - {1}", sValue, sName), Icon.Grey, Icon.Grey)

        Next nIdx

    End Function

    ''' <summary>
    ''' Adds a tolerance row keyed '#id' and tagged TOLERANCE. Its icon is chosen by tolerance type,
    ''' and its tooltip shows the type and key on two lines. The same tolerance may be inserted
    ''' under several tools, which produces several nodes with one key.
    ''' </summary>
    Private Function TreeInsertTolerance(ByRef nId As Long, ByRef oParent As TreeNode) As TreeNode

        Dim oColl As TreeNodeCollection
        Dim oNode As TreeNode
        Dim strKey As String
        Dim strName As String
        Dim nImg As Integer
        Dim strType As String

        oColl = treeVals.Nodes
        strKey = "#" & CStr(nId)

        strType = oStp.oTol.GetToleranceType(nId)
        strName = ToleranceAsString(oStp, nId)
        nImg = Icons.GetIdxForTolType(strType)

        If Not oParent Is Nothing Then oColl = oParent.Nodes

        oNode = oColl.Add(strKey, strName, nImg, nImg)
        oNode.Tag = "TOLERANCE"
        oNode.ToolTipText = strType & ControlChars.NewLine & _
                            strKey

        Return oNode

    End Function

    ''' <summary>
    ''' Adds a workingstep row keyed '#id' and tagged WORKINGSTEP, with text from ExecAsString. The
    ''' drill icon is used when that text contains 'drill', otherwise the milling icon. Steps not
    ''' enabled for CNC export are drawn in DisabledColor, as RefreshNodeText also does on later
    ''' refreshes.
    ''' </summary>
    Private Function TreeInsertWorkingstep(ByVal nId As Long, _
                                           ByRef oParent As TreeNode) As TreeNode

        Dim oColl As TreeNodeCollection
        Dim oNode As TreeNode
        Dim strKey As String
        Dim strName As String
        Dim nImg As Integer

        oColl = treeVals.Nodes
        strKey = "#" & CStr(nId)
        strName = ExecAsString(oStp, nId)
        nImg = Icon.NCFunc

        If Not oParent Is Nothing Then oColl = oParent.Nodes

        If InStr(strName, "drill") Then
            nImg = Icon.DrillFunc
        End If

        oNode = oColl.Add(strKey, strName, nImg, nImg)
        oNode.Tag = "WORKINGSTEP"
        If oStp.oApt.GetCNCexportExecIsEnabled(nId) Then
            oNode.ForeColor = Me.ForeColor
        Else
            oNode.ForeColor = DisabledColor
        End If
        Return oNode

    End Function

#End Region

#Region "Event Handlers"

#Region "Treeview Events"

    ''' <summary>
    ''' Only category nodes change icon: collapsing shows the closed folder and expanding shows the
    ''' open one. Other node kinds keep their icons.
    ''' </summary>
    Private Sub treeWorkplans_BeforeCollapse(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles treeVals.BeforeCollapse

        Select Case CStr(e.Node.Tag)
            Case "CATEGORY"
                e.Node.ImageIndex = Icon.HomeFolderClosed
                e.Node.SelectedImageIndex = Icon.HomeFolderClosed
        End Select

    End Sub

    Private Sub treeWorkplans_BeforeExpand(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles treeVals.BeforeExpand

        Select Case CStr(e.Node.Tag)
            Case "CATEGORY"
                e.Node.ImageIndex = Icon.HomeFolderOpen
                e.Node.SelectedImageIndex = Icon.HomeFolderOpen
        End Select

    End Sub

    ''' <summary>
    ''' Every selection change, whether by mouse, keyboard or code, passes through NotifySelected.
    ''' </summary>
    Private Sub TreeAfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeVals.AfterSelect

        NotifySelected()

    End Sub

#End Region

#Region "Self Events"
    ''' <summary>
    ''' Replays the work deferred while the control was hidden, in a set order. Reload runs first,
    ''' since it also clears NeedsRefreshText; then any pending text refresh; then the remembered
    ''' focus; and finally NotifySelected, so listeners learn the current selection. Hiding the
    ''' control does nothing.
    ''' </summary>
    Private Sub DoVisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged

        If CType(sender, UserControl).Visible Then

            '  allow child windows to init
            RaiseEvent ShowingTree(Me)

            If NeedsReload Then Reload()
            If NeedsRefreshText Then RefreshText()
            If NeedsFocusUpdate Then RefreshFocusItem(LastFocusType)

            NotifySelected()

        End If

    End Sub
#End Region

    ''' <summary>
    ''' Publishes the current selection to oStp and to this control's listeners. It stays silent
    ''' during a rebuild, while hidden, or without data. Category and tool nodes focus their tool
    ''' and raise SelectCategory, while tolerances and workingsteps focus their own id. Every other
    ''' node, including property rows, workpiece rows and the placeholder, focuses the owning tool
    ''' and raises SelectOther.
    ''' </summary>
    Public Sub NotifySelected()

        Dim oNode As TreeNode
        Dim nId As Long

        If bUpdating Or Not Visible Then Exit Sub
        If oStp Is Nothing Then Exit Sub

        If treeVals.SelectedNode Is Nothing Then

            RaiseEvent SelectNone(Me)

            Exit Sub
        End If

        oNode = treeVals.SelectedNode


        Select Case CStr(oNode.Tag)
            Case "CATEGORY", "TOOL"

                oStp.NotifyFocusOnTool(Me, SelectedTool)

                RaiseEvent SelectCategory(Me)

            Case "TOLERANCE"
                nId = EntityStringToNumber(oNode.Name)
                oStp.NotifyFocusOnTolerance(Me, nId)

                RaiseEvent SelectTolerance(Me, nId)

            Case "WORKINGSTEP"
                nId = EntityStringToNumber(oNode.Name)
                oStp.NotifyFocusOnExec(Me, nId)

                RaiseEvent SelectExec(Me, nId)

            Case Else

                oStp.NotifyFocusOnTool(Me, SelectedTool)

                RaiseEvent SelectOther(Me)

        End Select

    End Sub

#Region "Property Edit Events"

    ''' <summary>
    ''' Shows a tooltip for each node, reacting only when the pointer crosses onto another node or
    ''' off all nodes. A node without tooltip text gets one built on demand only if it is tagged
    ''' TOOL; other nodes show whatever text they carry, which may be empty.
    ''' </summary>
    Private Sub Tree_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles treeVals.MouseMove
        Dim oNode As TreeNode = treeVals.GetNodeAt(e.X, e.Y)
        If oNode Is LastTipNode Then Exit Sub

        If oNode Is Nothing Then
            Tips.Active = False
            LastTipNode = Nothing
            Exit Sub
        End If

        LastTipNode = oNode
        Tips.Active = False

        If String.IsNullOrEmpty(oNode.ToolTipText) Then
            Select Case CStr(oNode.Tag)
                Case "TOOL"

                    Dim dBaseTime As Double
                    Dim dOptimizedTime As Double
                    Dim nExec As Long
                    Dim sUnit As String
                    Dim sTipText As String

                    nExec = EntityStringToNumber(oNode.Name)
                    dBaseTime = oStp.oFind.GetExecutableBaseTime(nExec)
                    dOptimizedTime = oStp.oFind.GetExecutableOptimizedTime(nExec)
                    sUnit = oStp.oFind.GetExecutableDistanceUnit(nExec)

                    ' The tip lists the node text, the base time, the optimized time only when it
                    ' differs from the base time, and then the distance. Storing the tip in
                    ' ToolTipText caches it until RefreshNodeText clears it.
                    sTipText = oNode.Text
                    sTipText = sTipText & ControlChars.NewLine
                    sTipText = sTipText & "Base Time: " & TimeAsString(dBaseTime)
                    If dBaseTime <> dOptimizedTime Then
                        sTipText = sTipText & ControlChars.NewLine
                        sTipText = sTipText & "Optimized Time: " & TimeAsString(dOptimizedTime)
                    End If
                    sTipText = sTipText & ControlChars.NewLine
                    ' The {0:0.##} format prints at most two decimals and drops trailing zeros, so
                    ' 12.5 shows as '12.5' and 3.14159 as '3.14'.
                    sTipText = sTipText & String.Format("Distance: {0:0.##} {1}", oStp.oFind.GetExecutableDistance(nExec), sUnit)

                    oNode.ToolTipText = sTipText

                Case Else

            End Select
        End If
        ' The tip is turned off while its text is chosen and back on afterwards, then bound to the
        ' whole tree control with the current node's text.
        Tips.Active = True
        Tips.SetToolTip(treeVals, oNode.ToolTipText)
    End Sub
    ''' <summary>
    ''' A right-click builds the context menu for the clicked node. It records ContextNode, hides
    ''' every menu entry, then selects the node and reveals only the entries that apply to its tag
    ''' before showing the menu at the click point. A click on empty space, or on any category other
    ''' than 'dependent-ws', shows no menu.
    ''' </summary>
    Private Sub Tree_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles treeVals.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right Then

            ContextNode = treeVals.GetNodeAt(e.Location)
            If ContextNode Is Nothing Then Exit Sub

            '  first clear all entries
            For Each item As ToolStripItem In mnu_pop.Items
                item.Visible = False
            Next

            Select Case CStr(ContextNode.Tag)

                Case "TOLERANCE"
                    ' Selecting the clicked node first makes NotifySelected run, and it lets
                    ' SelectedTool and the later menu handlers see the same node.
                    treeVals.SelectedNode = ContextNode
                    pop_editcur.Visible = True
                    mnu_pop.Show(Me, e.Location)

                Case "WORKPIECE"
                    treeVals.SelectedNode = ContextNode
                    pop_import_tool.Visible = True
                    pop_generate_tool.Visible = True
                    pop_export_tool.Visible = True
                    mnu_pop.Show(Me, e.Location)

                Case "TOOL"
                    treeVals.SelectedNode = ContextNode
                    pop_deletetool.Visible = True
                    pop_import_tool.Visible = True
                    pop_export_tool.Visible = True
                    pop_generate_tool.Visible = True
                    pop_load_toolparams.Visible = True
                    pop_assemble.Visible = True
                    pop_assemble.Enabled = True
                    pop_addprop_menu.Visible = True

                    ' The 'add property' submenu is filled only on first use and then kept. Each
                    ' entry's Tag is the property tag that AddEditPropertyClick looks for among
                    ' the tool's children.
                    If pop_addprop_menu.DropDownItems.Count = 0 Then
                        pop_addprop_menu.DropDownItems.Add("Overall Assembly Length", Nothing, AddressOf AddEditPropertyClick).Tag = "PROP-ASSYLENGTH"
                        pop_addprop_menu.DropDownItems.Add("Functional Length", Nothing, AddressOf AddEditPropertyClick).Tag = "PROP-LENGTH"
                        pop_addprop_menu.DropDownItems.Add("Diameter", Nothing, AddressOf AddEditPropertyClick).Tag = "PROP-DIAMETER"
                        pop_addprop_menu.DropDownItems.Add("Radius", Nothing, AddressOf AddEditPropertyClick).Tag = "PROP-RADIUS"
                        pop_addprop_menu.DropDownItems.Add("Edge Angle", Nothing, AddressOf AddEditPropertyClick).Tag = "PROP-EDGEANGLE"
                        pop_addprop_menu.DropDownItems.Add("Tip Angle", Nothing, AddressOf AddEditPropertyClick).Tag = "PROP-TIPANGLE"
                        pop_addprop_menu.DropDownItems.Add("Flute Count", Nothing, AddressOf AddEditPropertyClick).Tag = "PROP-FLUTES"
                        pop_addprop_menu.DropDownItems.Add("Flute Length", Nothing, AddressOf AddEditPropertyClick).Tag = "PROP-FLUTELEN"
                        pop_addprop_menu.DropDownItems.Add("Hand of Cut", Nothing, AddressOf AddEditPropertyClick).Tag = "PROP-HAND"
                        pop_addprop_menu.DropDownItems.Add("Material", Nothing, AddressOf AddEditPropertyClick).Tag = "PROP-MATERIAL"
                        pop_addprop_menu.DropDownItems.Add("Material Standard", Nothing, AddressOf AddEditPropertyClick).Tag = "PROP-MATERIALSTD"
                        pop_addprop_menu.DropDownItems.Add("Through Coolant", Nothing, AddressOf AddEditPropertyClick).Tag = "PROP-THROUGHCOOLANT"
                        pop_addprop_menu.DropDownItems.Add("Lifetime", Nothing, AddressOf AddEditPropertyClick).Tag = "PROP-LIFE"
                        pop_addprop_menu.DropDownItems.Add("Recommended Feed", Nothing, AddressOf AddEditPropertyClick).Tag = "PROP-RECFEED"
                        pop_addprop_menu.DropDownItems.Add("Recommended Speed", Nothing, AddressOf AddEditPropertyClick).Tag = "PROP-RECSPEED"
                        pop_addprop_menu.DropDownItems.Add("Thread Pitch", Nothing, AddressOf AddEditPropertyClick).Tag = "PROP-THREADPITCH"
                        pop_addprop_menu.DropDownItems.Add("Thread Size", Nothing, AddressOf AddEditPropertyClick).Tag = "PROP-THREADSIZE"
                        pop_addprop_menu.DropDownItems.Add("Thread Taper Count", Nothing, AddressOf AddEditPropertyClick).Tag = "PROP-THREADTAPERCOUNT"
                        pop_addprop_menu.DropDownItems.Add("Thread Form", Nothing, AddressOf AddEditPropertyClick).Tag = "PROP-THREADFORM"
                        pop_addprop_menu.DropDownItems.Add("Tool Reference Data", Nothing, AddressOf AddEditPropertyClick).Tag = "PROP-TOOLREFDATA"
                    End If

                    mnu_pop.Show(Me, e.Location)

                Case "WORKINGSTEP"
                    treeVals.SelectedNode = ContextNode
                    pop_deletetool.Visible = True
                    pop_import_tool.Visible = True
                    pop_generate_tool.Visible = True
                    pop_export_tool.Visible = True
                    pop_load_toolparams.Visible = True
                    pop_change_tool.Visible = True
                    pop_assemble.Visible = True
                    pop_assemble.Enabled = True

                    mnu_pop.Show(Me, e.Location)

                Case "PROP-TOOLNUM"
                    treeVals.SelectedNode = ContextNode
                    pop_edname.Visible = True

                    mnu_pop.Show(Me, e.Location)

                Case "CATEGORY"
                    treeVals.SelectedNode = ContextNode
                    '  only show for 'workingsteps' category
                    If ContextNode.Name = "dependent-ws" Then
                        pop_change_tool.Visible = True

                        mnu_pop.Show(Me, e.Location)

                    End If

                ' Any other tag is a property row if ToolProperty recognises it. Nominal editing
                ' is always offered, while current, upper/lower and STRL editing appear only where
                ' the property type supports them.
                Case Else

                    Dim propId As ToolPropertyType
                    propId = ToolProperty.ToPropType(CStr(ContextNode.Tag))
                    If propId <> ToolPropertyType.Unknown Then
                        treeVals.SelectedNode = ContextNode
                        pop_editnom.Visible = True
                        pop_editcur.Visible = ToolProperty.SupportsCurrent(propId)
                        pop_edituplow.Visible = ToolProperty.SupportsUpperLower(propId)
                        pop_edstrl.Visible = ToolProperty.SupportsSTRL(propId)

                        mnu_pop.Show(Me, e.Location)

                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Enter starts a current-value edit on a selected tolerance or on a diameter, length or radius
    ''' property. Marking the key handled stops the tree from processing it further. Other keys and
    ''' node kinds are ignored.
    ''' </summary>
    Private Sub Tree_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles treeVals.KeyPress

        If oStp Is Nothing Or treeVals.SelectedNode Is Nothing Then Exit Sub

        If e.KeyChar = Chr(Keys.Return) Then

            Select Case CStr(treeVals.SelectedNode.Tag)
                Case "TOLERANCE"
                    BeginPropEdit(treeVals.SelectedNode, EditType.CurrentValue)
                    e.Handled = True
                Case "PROP-DIAMETER", "PROP-LENGTH", "PROP-RADIUS"
                    BeginPropEdit(treeVals.SelectedNode, EditType.CurrentValue)
                    e.Handled = True
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Starts a current-value edit only for tolerance, diameter, length and radius rows, the same
    ''' set that the Enter key handles.
    ''' </summary>
    Private Sub TolEditCurrent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_editcur.Click
        If ContextNode Is Nothing Then Exit Sub
        If oStp Is Nothing Then Exit Sub

        Select Case CStr(ContextNode.Tag)
            Case "TOLERANCE"
                BeginPropEdit(ContextNode, EditType.CurrentValue)
            Case "PROP-DIAMETER", "PROP-LENGTH", "PROP-RADIUS"
                BeginPropEdit(ContextNode, EditType.CurrentValue)
        End Select
    End Sub

    ''' <summary>
    ''' Any property row that ToolProperty recognises can have its nominal value edited.
    ''' </summary>
    Private Sub TolEditNominal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_editnom.Click
        If ContextNode Is Nothing Then Exit Sub
        If oStp Is Nothing Then Exit Sub

        If ToolProperty.ToPropType(CStr(ContextNode.Tag)) <> ToolPropertyType.Unknown Then
            BeginPropEdit(ContextNode, EditType.NominalValue)
        End If
    End Sub
    Private Sub TolEditSTRL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_edstrl.Click
        If ContextNode Is Nothing Then Exit Sub
        If oStp Is Nothing Then Exit Sub

        If ToolProperty.SupportsSTRL(ToolProperty.ToPropType(CStr(ContextNode.Tag))) Then
            BeginPropEdit(ContextNode, EditType.STRLValue)
        End If
    End Sub

    ''' <summary>
    ''' Edits the upper and lower limits in a modal dialog instead of in place. The node is
    ''' re-texted only when the dialog closes with OK.
    ''' </summary>
    Private Sub TolEditUpperLower_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_edituplow.Click

        If Not ContextNode Is Nothing Then

            If oStp Is Nothing Then Exit Sub

            Dim propId As ToolPropertyType
            Dim dlg As DlgEditToolReq

            propId = ToolProperty.ToPropType(CStr(ContextNode.Tag))
            If Not ToolProperty.SupportsUpperLower(propId) Then Exit Sub

            dlg = New DlgEditToolReq()
            dlg.Initialize(New ToolProperty(oStp, GetTreeNodeTool(ContextNode), propId))
            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then RefreshNodeText(ContextNode)

        End If
    End Sub

    ''' <summary>
    ''' Reached from the PROP-TOOLNUM row's menu. It starts a nominal edit, which BeginPropEdit
    ''' carries out only if ToolProperty maps that tag to a known property.
    ''' </summary>
    Private Sub TolEditName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_edname.Click

        If ContextNode Is Nothing Then Exit Sub
        If oStp Is Nothing Then Exit Sub

        '  edit the node directly - it's always a string
        BeginPropEdit(ContextNode, EditType.NominalValue)

    End Sub

    ''' <summary>
    ''' Handles an entry of the 'add property' submenu. It climbs from ContextNode to the enclosing
    ''' TOOL node and scans that tool's children once. If a child already has the chosen tag, it
    ''' selects that child and starts a nominal edit; otherwise it remembers the last child tagged
    ''' like 'PROP-*' as the insertion point.
    ''' </summary>
    Private Sub AddEditPropertyClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If oStp Is Nothing Then Exit Sub

        Dim n As TreeNode = ContextNode
        Dim nAddAfter As TreeNode = Nothing
        Dim nNext As TreeNode = Nothing
        Dim sProp As String

        sProp = CStr(CType(sender, ToolStripItem).Tag)

        '  find current tool dataset
        While Not n Is Nothing And Not n.Tag.Equals("TOOL")
            n = n.Parent
        End While

        ' Nothing here means neither ContextNode nor any of its ancestors is tagged TOOL, so there
        ' is no tool to add the property to.
        If n Is Nothing Then Exit Sub

        '  insert the new property
        '  look for the existing node in the tool, and the last property node
        For i As Integer = 0 To n.Nodes.Count - 1

            If CStr(n.Nodes.Item(i).Tag) = sProp Then
                '  already got it
                ContextNode = n.Nodes.Item(i)
                treeVals.SelectedNode = ContextNode
                BeginPropEdit(ContextNode, EditType.NominalValue)
                Exit Sub
            End If

            If CStr(n.Nodes.Item(i).Tag) Like "PROP-*" Then nAddAfter = n.Nodes.Item(i)

        Next

        ' A new row has an empty key and empty text. It is placed right after the last PROP- row,
        ' for example at index 5 when that row is at index 4, or appended when the tool has none.
        ' It is only selected, not opened for editing.
        nNext = New TreeNode("", Icon.Grey, Icon.Grey)
        nNext.Name = String.Empty
        nNext.Tag = sProp

        If nAddAfter Is Nothing Then
            n.Nodes.Add(nNext)
        Else
            n.Nodes.Insert(n.Nodes.IndexOf(nAddAfter) + 1, nNext)
        End If

        RefreshNodeText(nNext)

        ContextNode = nNext
        treeVals.SelectedNode = ContextNode

    End Sub

    ''' <summary>
    ''' Removes the tool parameters of the context node's tool through oStp, then rebuilds the whole
    ''' tree rather than just that one tool.
    ''' </summary>
    Private Sub DeleteTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_deletetool.Click

        If ContextNode Is Nothing Then Exit Sub
        If oStp Is Nothing Then Exit Sub
        oStp.oApt.DeleteToolParameters(GetTreeNodeTool(ContextNode))
        Reload()
    End Sub

    ''' <summary>
    ''' Commits an in-place edit started by BeginPropEdit. Tolerances are written as measured
    ''' values, tool rows as the identifier of the tool's number, and property rows according to
    ''' eEditType. Whatever happens, the node is then re-texted from the data and the edit is
    ''' cancelled, so the typed label is never kept as the node text.
    ''' </summary>
    Private Sub Tree_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles treeVals.AfterLabelEdit

        Dim dVal As Double = 0
        Dim nCnt As Integer = 0
        Dim bTemp As Boolean = False
        ' The Boolean becomes 1 (True) when the edit was cancelled or the label is empty or
        ' Nothing, and 0 (False) otherwise.
        Dim bCancel As Boolean = CInt(IIf(Not e.CancelEdit AndAlso Not String.IsNullOrEmpty(e.Label), 0, 1))
        Dim oNode As TreeNode
        Dim nId As Long
        Dim strValue As String = e.Label
        Dim bNotify As Boolean = False

        ' A Nothing label with non-empty node text means the user ended the edit without typing,
        ' so the seeded text is committed as the value. For example, pressing Enter on a diameter
        ' seeded with '10' writes '10' back.
        If e.Node.Text <> "" And e.Label Is Nothing Then
            strValue = e.Node.Text
            bCancel = False
        End If

        ' Any runtime error during the writes skips to Complete, which reports it in the status
        ' bar and still restores the node.
        On Error GoTo Complete

        oNode = e.Node

        Select Case CStr(oNode.Tag)

            Case "TOLERANCE"

                nId = EntityStringToNumber(oNode.Name)

                If bCancel Then GoTo Complete
                ' Text that does not parse as a number is dropped without a message, and the node
                ' simply reverts to its stored value.
                If Not IsStringToDoubleValid(strValue, dVal) Then GoTo Complete

                oStp.oTol.PutToleranceMeasuredValue(nId, dVal)
                oStp.NotifyToleranceChange(Me, nId)

                ' Only a tolerance change re-texts the whole tree and publishes the selection
                ' again, because the same tolerance may appear under several tools.
                bNotify = True

            Case "TOOL"

                nId = GetTreeNodeTool(oNode)

                If bCancel Then GoTo Complete
                If strValue = "" Then GoTo Complete

                ' The identifier is set through the tool's number, which is looked up from its id.
                ' An empty name is ignored.
                oStp.oApt.SetToolIdentifier(oStp.oFind.GetToolNumber(nId, bTemp), strValue)
                oStp.Changed()

            Case Else

                Dim propId As ToolPropertyType

                If bCancel Then GoTo Complete

                propId = ToolProperty.ToPropType(CStr(oNode.Tag))

                Dim bValid As Boolean = False

                nId = GetTreeNodeTool(oNode)

                ' eEditType was set by the BeginPropEdit call that opened this edit.
                Select Case eEditType

                    Case EditType.CurrentValue
                        bValid = ToolProperty.AssignCurrent(oStp, nId, propId, strValue)

                    Case EditType.NominalValue
                        bValid = ToolProperty.AssignNominal(oStp, nId, propId, strValue)

                    Case EditType.STRLValue
                        bValid = ToolProperty.AssignSTRL(oStp, nId, propId, strValue)

                End Select
                If Not bValid Then Main.DoStatus("Problems setting value")

        End Select

Complete:

        If Err.Number <> 0 Then Main.DoStatus("Problems setting value")

        RefreshNodeText(e.Node)

        ' Cancelling stops the tree from replacing the refreshed text with the typed label.
        ' Turning LabelEdit off stops users from starting edits by clicking.
        e.CancelEdit = True
        treeVals.LabelEdit = False

        If bNotify Then

            RefreshText()
            NotifySelected()

        End If
    End Sub

    ''' <summary>
    ''' Opens an in-place edit for a tolerance or property row. It stores the edit kind and seeds
    ''' the label with the value to edit: empty for tolerances, and the advised, nominal or STRL
    ''' text for properties. It then enables label editing and starts the edit unless the node is
    ''' already editing. An unknown property tag ends the call before anything changes.
    ''' </summary>
    Private Sub BeginPropEdit(ByRef node As TreeNode, ByVal et As EditType)

        If node Is Nothing Then Exit Sub

        Dim val As String = String.Empty
        Dim toolId As Long = GetTreeNodeTool(node)
        Dim toolProp As ToolProperty
        Dim propTyp As ToolPropertyType

        eEditType = et

        Select Case CStr(node.Tag)
            Case "TOLERANCE"
                val = String.Empty

            Case Else

                propTyp = ToolProperty.ToPropType(CStr(node.Tag))
                If propTyp = ToolPropertyType.Unknown Then Exit Sub
                toolProp = New ToolProperty(oStp, toolId, propTyp)

                Select Case eEditType
                    Case EditType.CurrentValue
                        val = toolProp.AdvisedToString
                    Case EditType.NominalValue
                        val = toolProp.NominalToString
                    Case EditType.STRLValue
                        val = toolProp.STRLValue
                End Select

        End Select

        treeVals.SelectedNode = node
        treeVals.LabelEdit = True

        If Not node.IsEditing Then
            node.Text = val
            node.BeginEdit()
        End If
    End Sub

    ''' <summary>
    ''' Shape import, generation and export are handed to the explorer control with the context
    ''' node's tool id.
    ''' </summary>
    Private Sub pop_import_tool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_import_tool.Click
        Main.ctlExplore.ImportShapeForTool(GetTreeNodeTool(ContextNode))
    End Sub

    Private Sub pop_generate_tool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_generate_tool.Click
        Main.ctlExplore.GenerateShapeForTool(GetTreeNodeTool(ContextNode))
    End Sub

    Private Sub pop_export_tool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_export_tool.Click
        Main.ctlExplore.ExportShapeForTool(GetTreeNodeTool(ContextNode))

    End Sub

    ''' <summary>
    ''' Imports tool parameters from a chosen .ctf file for the context node's tool, then rebuilds
    ''' that tool's subtree. bReloadLayout, passed to the rebuild call, decides whether a geometry
    ''' reload, a fresh NotifySelected and a zoom to fit follow.
    ''' </summary>
    Private Sub pop_load_toolparams_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_load_toolparams.Click

        Dim nId As Long = GetTreeNodeTool(ContextNode)
        If nId = 0 Then Exit Sub

        Dim sFile As String = String.Empty


        If GetOpenFile(sFile, "ctf", "Import Tool Parameters") Then

            ' Repaints the main window after the file dialog closes and before the import starts.
            Main.Refresh()

            Dim bRebuildTool As Boolean = False
            Dim bReloadLayout As Boolean = False

            If String.IsNullOrEmpty(sFile) Then Exit Sub

            oStp.oProcess.ToolAssemblyUsingISO13399DataChangeFilename(nId, sFile, True)
            oStp.oProcess.ToolAssemblyUsingISO13399Data(nId, bRebuildTool, bReloadLayout)

            '  update tree views
            ReloadTool(nId)

            If bReloadLayout Then
                oStp.NotifyGeometryReload(Me, False)
                '  force workpiece reload for toolpath
                NotifySelected()

                Main.ctlExplore.ZoomAll()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the clamp dialog for the context node's tool. Only an OK result reloads geometry,
    ''' publishes the selection again and zooms to fit.
    ''' </summary>
    Private Sub pop_assembletool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_assemble.Click

        Dim nId As Long = GetTreeNodeTool(ContextNode)
        If nId = 0 Then Exit Sub

        Dim dlg As New DlgEditToolClamp
        dlg.Initialize(oStp, nId)

        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            oStp.NotifyGeometryReload(Me, False)
            '  force workpiece reload for toolpath
            NotifySelected()

            Main.ctlExplore.ZoomAll()
        End If

    End Sub

    ''' <summary>
    ''' Opens the exec-tool dialog without blocking. On the 'dependent-ws' category it is set up for
    ''' the owning tool; otherwise it is set up for the workingstep whose id is taken from the node
    ''' key. An id of 0 opens nothing.
    ''' </summary>
    Private Sub pop_edit_exectool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_change_tool.Click

        Dim oNode As TreeNode = ContextNode

        If oStp Is Nothing Then Exit Sub
        If oNode Is Nothing Then Exit Sub

        If oNode.Name = "dependent-ws" Then

            Dim nTool As Long
            Dim dlg As DlgExecTool

            nTool = GetTreeNodeTool(oNode)
            If nTool = 0 Then Exit Sub

            dlg = New DlgExecTool()
            dlg.InitializeTool(oStp, nTool)
            dlg.Show()

        Else

            Dim nExec As Long
            Dim dlg As DlgExecTool

            nExec = EntityStringToNumber(oNode.Name)
            If nExec = 0 Then Exit Sub

            dlg = New DlgExecTool()
            dlg.InitializeWS(oStp, nExec)
            dlg.Show()

        End If

    End Sub

#End Region

#Region "File Events"

    ''' <summary>
    ''' Bulk reload events from oStp rebuild the whole tree. Events this control raised itself are
    ''' ignored, and when the control is hidden Reload only defers the work.
    ''' </summary>
    Private Sub StpDataReload(ByVal sender As Object) Handles oStp.ToolsReload, oStp.ExecReload, oStp.ToleranceReload, oStp.FileLoaded

        If sender.Equals(Me) Then Exit Sub

        Reload()

    End Sub

    ''' <summary>
    ''' A single-tool reload rebuilds only that tool's subtree through ReloadTool. Unlike Reload, it
    ''' does not wait while the control is hidden.
    ''' </summary>
    Private Sub StpDataReloadTool(ByVal sender As Object, ByVal id As Long) Handles oStp.ToolReload

        If sender.Equals(Me) Then Exit Sub

        ReloadTool(id)

    End Sub

    ''' <summary>
    ''' Re-texts one property row. When a reload or text refresh is already pending, the event is
    ''' skipped, because that pending work will redraw the row anyway.
    ''' </summary>
    Private Sub StpDataToolRefreshProp(ByVal sender As Object, ByVal id As Long, ByVal prop As ToolPropertyType) Handles oStp.ToolRefreshProp

        If sender.Equals(Me) Or NeedsReload Or NeedsRefreshText Then Exit Sub

        Dim propNode As TreeNode = GetToolPropNode(id, prop)
        If propNode Is Nothing Then Exit Sub

        RefreshNodeText(propNode)

    End Sub

    ''' <summary>
    ''' Value-only changes keep the tree's structure: all text is refreshed and the selection is
    ''' published again.
    ''' </summary>
    Private Sub StpDataRefreshValues(ByVal sender As Object) Handles oStp.ToolsRefreshValues, oStp.ExecRefreshValues, oStp.ToleranceRefreshValues

        If sender.Equals(Me) Then Exit Sub

        RefreshText()
        NotifySelected()

    End Sub

    ''' <summary>
    ''' Re-texts every node keyed with the changed workingstep or tolerance id, since one entity may
    ''' appear under several tools.
    ''' </summary>
    Private Sub StpDataChange(ByVal sender As Object, ByVal id As Long) Handles oStp.ExecChange, oStp.ToleranceChange

        If sender.Equals(Me) Or NeedsReload Or NeedsRefreshText Then Exit Sub

        Dim n As TreeNode

        For Each n In treeVals.Nodes.Find("#" & CStr(id), True)
            RefreshNodeText(n)
        Next

    End Sub
    ''' <summary>
    ''' A change to a workingstep's faces rebuilds the whole tree.
    ''' </summary>
    Private Sub StpExecChangeFaces(ByVal sender As Object, ByVal id As Long) Handles oStp.ExecChangeFaces

        If sender.Equals(Me) Then Exit Sub

        Reload()

    End Sub


    ''' <summary>
    ''' Removes every copy of the entity's node. Find returns an array, so removing nodes does not
    ''' disturb the loop. Nothing is removed while a full reload is pending, since that reload
    ''' replaces the nodes.
    ''' </summary>
    Private Sub StpDataDelete(ByVal sender As Object, ByVal id As Long) Handles oStp.ExecDelete, oStp.ToleranceDelete

        If sender.Equals(Me) Or NeedsReload Then Exit Sub

        Dim n As TreeNode

        For Each n In treeVals.Nodes.Find("#" & CStr(id), True)
            n.Remove()
        Next
    End Sub

    ''' <summary>
    ''' Focus set elsewhere moves this tree's selection. Focus echoed from this control is ignored,
    ''' which keeps the notification from looping.
    ''' </summary>
    Private Sub oStp_FocusOn(ByVal sender As Object, ByVal e As STEPNCExplorer.StpData.FocusOnEventArgs) Handles oStp.FocusOn

        If sender.Equals(Me) Then Exit Sub

        RefreshFocusItem(e.on_type)

    End Sub

#End Region

#Region "Document unit support routines"

    ''' <summary>
    ''' Always updates the menu label, but rebuilds only when the unit actually changes and the
    ''' control is visible. A change made while hidden is stored in eUnit without setting
    ''' NeedsReload.
    ''' </summary>
    Private Sub RefreshUnit(ByVal newval As UnitType)
        Select Case newval
            Case UnitType.UnitUnknown
                tb_unit.Text = "Unit: File"
            Case UnitType.UnitInch
                tb_unit.Text = "Unit: inch"
            Case UnitType.UnitMM
                tb_unit.Text = "Unit: mm"
        End Select

        If eUnit = newval Then Exit Sub
        eUnit = newval

        If Visible Then Reload()

    End Sub

    ''' <summary>
    ''' Each time the menu opens, only the entry matching the current unit is checked.
    ''' </summary>
    Private Sub Unit_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_unit.DropDownOpening
        tb_unit_asis.Checked = (eUnit = UnitType.UnitUnknown)
        tb_unit_in.Checked = (eUnit = UnitType.UnitInch)
        tb_unit_mm.Checked = (eUnit = UnitType.UnitMM)
    End Sub

    Private Sub UnitFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_unit_asis.Click
        RefreshUnit(UnitType.UnitUnknown)
    End Sub

    Private Sub UnitIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_unit_in.Click
        RefreshUnit(UnitType.UnitInch)
    End Sub

    Private Sub UnitMM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_unit_mm.Click
        RefreshUnit(UnitType.UnitMM)
    End Sub

    ''' <summary>
    ''' Maps eUnit to the unit string passed to the ISO 13399 queries: 'asis' for file units, 'in',
    ''' 'mm', and an empty string for any other value.
    ''' </summary>
    Private Function UnitAsString() As String
        Select Case eUnit
            Case UnitType.UnitUnknown
                Return "asis"
            Case UnitType.UnitInch
                Return "in"
            Case UnitType.UnitMM
                Return "mm"
        End Select

        Return ""
    End Function

#End Region

#End Region

End Class
