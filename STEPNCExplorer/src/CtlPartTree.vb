''' <summary>
''' Shows a STEP-NC project's workpieces as a tree of parts, subcomponents, tolerances, datums,
''' datum targets, callouts and tools, and turns tree selection and context-menu actions into events
''' and edits on the shared StpData object. Reload rebuilds the whole tree through the TreeInsert
''' functions, which give each entity node a "#id" key and a string Tag. NotifySelected, the menu
''' handlers and the label-edit handlers read that key and Tag back to decide what to raise or
''' change. Change notifications from StpData come back through the oStp handlers, which skip those
''' this control sent and otherwise reload, retext or remove nodes. Work requested while the control
''' is hidden is flagged and done when it becomes visible, and Initialize must run before anything
''' else.
''' </summary>
Public Class CtlPartTree

#Region "Event definitions"
    ''' <summary>
    ''' These selection events are raised by NotifySelected from the selected node's Tag, and each
    ''' id is the entity number read from that node's key.
    ''' </summary>
    Public Event SelectNone(ByVal sender As Object)
    Public Event SelectTolerance(ByVal sender As Object, ByVal id As Long)
    Public Event SelectCallout(ByVal sender As Object, ByVal id As Long)
    Public Event SelectDatum(ByVal sender As Object, ByVal id As Long)
    Public Event SelectDatumTarget(ByVal sender As Object, ByVal id As Long)
    Public Event SelectTool(ByVal sender As Object, ByVal id As Long)
    Public Event SelectExec(ByVal sender As Object, ByVal id As Long)
    Public Event SelectPart(ByVal sender As Object, ByVal id As Long)
    Public Event SelectCategory(ByVal sender As Object)
    ''' <summary>
    ''' Raised each time the control becomes visible, before any deferred reload or text refresh is
    ''' done.
    ''' </summary>
    Public Event ShowingTree(ByVal sender As Object)
#End Region

#Region "Internal variables"
    ''' <summary>
    ''' Shared project data, whose events drive the reload, refresh and delete handlers near the end
    ''' of the class.
    ''' </summary>
    Private WithEvents oStp As STEPNCExplorer.StpData
    ''' <summary>
    ''' True while Reload rebuilds the tree, so the AfterSelect events fired by clearing and
    ''' reselecting nodes do not reach NotifySelected.
    ''' </summary>
    Private bUpdating As Boolean
    ''' <summary>
    ''' Node under the last right-click, which the popup menu handlers act on; most of them reset it
    ''' to Nothing when they finish.
    ''' </summary>
    Private ContextNode As TreeNode
    ''' <summary>
    ''' Set when Reload or RefreshText is asked for while the control is hidden; DoVisibleChanged
    ''' does the deferred work and the calls clear the flags.
    ''' </summary>
    Private NeedsReload As Boolean
    Private NeedsRefreshText As Boolean
    Private ShowTools As Boolean
    ''' <summary>
    ''' Entity id of the workpiece whose voxel model is displayed, or 0 when no voxel model is
    ''' shown; a nonzero value makes NotifySelected follow the selection.
    ''' </summary>
    Private VoxelShowing As Long
    ''' <summary>
    ''' Voxel resolution passed to DisplayProductVoxel, changed only through the resolution dialog.
    ''' </summary>
    Private VoxelRes As Double
    ''' <summary>
    ''' Built once from the control's font and shared by every highlighted node, so highlighting
    ''' does not create a new font for each node.
    ''' </summary>
    Private BoldFont As Font
    ''' <summary>
    ''' Entity id of the workpiece whose working shell is displayed, or 0 when no shell is shown.
    ''' </summary>
    Private ShellShowing As Long
#End Region

#Region "External constructors and properties"
    ''' <summary>
    ''' Has to be called before the control is used, because every other member reads oStp, BoldFont
    ''' and the tree settings made here.
    ''' </summary>
    Public Sub Initialize(ByRef data As StpData)
        oStp = data
        bUpdating = False
        treeVals.ShowNodeToolTips = True
        treeVals.ImageList = Icons.GetList()
        NeedsReload = False
        NeedsRefreshText = False
        ShowTools = False
        VoxelShowing = 0
        VoxelRes = 1.0
        BoldFont = New Font(Me.Font, FontStyle.Bold)
        ShellShowing = 0
        ' Only the label text is owner-drawn, so the shared handler can paint the highlight while
        ' the tree still draws icons and lines.
        treeVals.DrawMode = TreeViewDrawMode.OwnerDrawText
        AddHandler treeVals.DrawNode, AddressOf Utilities.DrawTreeNodeTextWithProperHighlight
    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree from oStp and tries to put the selection back on the same entity
    ''' afterwards.
    ''' </summary>
    Public Sub Reload()
        ' A hidden control only records the request; DoVisibleChanged calls Reload again once the
        ' control is shown.
        If Not Me.Visible Then
            NeedsReload = True
            Return
        End If
        Dim oParent As TreeNode = Nothing
        ' The selected entity id is read before Nodes.Clear, which discards the selection it comes
        ' from.
        Dim id As Long = SelectedID()
        ' Any runtime error jumps to clean, so EndUpdate, the status line, the cursor and
        ' bUpdating are still reset after a partial build.
        On Error GoTo clean

        Main.Cursor = Cursors.WaitCursor
        Main.DoStatus("Refreshing tolerances ...")
        NeedsReload = False
        NeedsRefreshText = False
        bUpdating = True
        treeVals.BeginUpdate()
        treeVals.Nodes.Clear()
        ' With no data the tree is left holding only the placeholder node that is added at clean.
        If oStp Is Nothing Then GoTo clean

        'Find the root assembly, workingpiece and rawpiece
        Dim nWP, nRP, nFixture As Long
        nWP = oStp.oFind.GetWorkpieceToBeOfMain()
        nRP = oStp.oFind.GetWorkpieceAsIsOfMain()
        nFixture = oStp.oFind.GetWorkpieceFixtureOfMain()

        'Add the main workingpiece and rawpiece at the top
        oParent = TreeInsertWorkpiece(nWP, "Workpiece - " & oStp.oFind.GetWorkpieceName(nWP), Nothing)
        oParent = TreeInsertWorkpiece(nRP, "Rawpiece - " & oStp.oFind.GetWorkpieceName(nRP), Nothing)

        Dim i, w As Long, ent_type As String
        Dim oCategory As TreeNode

        'Add any additional sub-part workpieces
        oCategory = Nothing
        ' The first of four passes over the same workpiece list; each pass puts one type into its
        ' own category, which is created only when its first member is found, so empty categories
        ' never appear.
        For i = 0 To oStp.oFind.GetWorkpieceCount - 1
            w = oStp.oFind.GetWorkpieceNext(i)
            ' The main workpiece and rawpiece are already root nodes, so each pass skips them to
            ' avoid a second copy.
            If (w = nWP) Or (w = nRP) Then Continue For
            ent_type = oStp.oFind.GetWorkpieceType(w)
            ' The tool, fixture and measurement branches are empty on purpose: those types get
            ' their own categories in the passes below, and this pass keeps only the remaining
            ' types.
            If ent_type = "tool" Then
            ElseIf ent_type = "fixture" Then
            ElseIf ent_type = "measurement" Then
            Else
                If (oCategory Is Nothing) Then oCategory = TreeInsertCategory("Other Workpieces", "other-wp", Nothing)
                oParent = TreeInsertWorkpiece(w, oStp.oFind.GetWorkpieceName(w), oCategory)
            End If
        Next
        ' Only this category is expanded; the Fixtures, Tool Shapes and Measurements categories
        ' start collapsed.
        If Not (oCategory Is Nothing) Then oCategory.Expand()

        'Add any fixture workpieces
        oCategory = Nothing
        For i = 0 To oStp.oFind.GetWorkpieceCount - 1
            w = oStp.oFind.GetWorkpieceNext(i)
            If (w = nWP) Or (w = nRP) Then Continue For
            ent_type = oStp.oFind.GetWorkpieceType(w)
            If ent_type = "fixture" Then
                If (oCategory Is Nothing) Then oCategory = TreeInsertCategory("Fixtures", "fixture-wp", Nothing)
                oParent = TreeInsertWorkpiece(w, oStp.oFind.GetWorkpieceName(w), oCategory)
            End If
        Next

        'Add any sub-part workpieces
        oCategory = Nothing
        For i = 0 To oStp.oFind.GetWorkpieceCount - 1
            w = oStp.oFind.GetWorkpieceNext(i)
            If (w = nWP) Or (w = nRP) Then Continue For
            ent_type = oStp.oFind.GetWorkpieceType(w)
            If ent_type = "tool" Then
                If (oCategory Is Nothing) Then oCategory = TreeInsertCategory("Tool Shapes", "tool-wp", Nothing)
                oParent = TreeInsertWorkpiece(w, oStp.oFind.GetWorkpieceName(w), oCategory)
            End If
        Next

        'Add any separate measurment-model workpieces
        oCategory = Nothing
        For i = 0 To oStp.oFind.GetWorkpieceCount - 1
            w = oStp.oFind.GetWorkpieceNext(i)
            If (w = nWP) Or (w = nRP) Then Continue For
            ent_type = oStp.oFind.GetWorkpieceType(w)
            If ent_type = "measurement" Then
                If (oCategory Is Nothing) Then oCategory = TreeInsertCategory("Measurements", "measure-wp", Nothing)
                oParent = TreeInsertWorkpiece(w, oStp.oFind.GetWorkpieceName(w), oCategory)
            End If
        Next


clean:
        ' The placeholder has no Tag and no "#" key, so NotifySelected and the context menu ignore
        ' it.
        If treeVals.Nodes.Count = 0 Then treeVals.Nodes.Add("<no workpieces present>")
        treeVals.EndUpdate()
        ' An id found before the rebuild is searched for again, and ShowNodeWithID falls back to
        ' the first root if it is gone; with no earlier selection the first part holding PMI is
        ' opened.
        If (id <> 0) Then
            ShowNodeWithID(id)
        Else
            OpenFirstSignificantPart()
        End If
        Debug.WriteLine("CtlPartTree.OpenStp: No more problems")
        ' Cleared only after the selection is restored, so the AfterSelect fired by that restore
        ' does not raise a selection event.
        bUpdating = False

        Main.DoStatus("")
        Main.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Rebuilds the labels of existing nodes without changing the tree's structure, deferring the
    ''' work like Reload when the control is hidden.
    ''' </summary>
    Public Sub RefreshText()
        Dim ent As TreeNode
        If Not Me.Visible Then
            NeedsRefreshText = True
            Return
        End If
        NeedsRefreshText = False
        ' The loop passes each root to RefreshRecursiveNodes, which refreshes only the children,
        ' so root labels such as "Workpiece - name" keep their text.
        For Each ent In treeVals.Nodes
            RefreshRecursiveNodes(ent)
        Next
    End Sub

    ''' <summary>
    ''' Depth-first walk that updates each descendant's label and then its own subtree.
    ''' </summary>
    Private Sub RefreshRecursiveNodes(ByVal n As TreeNode)
        Dim ent As TreeNode
        For Each ent In n.Nodes
            Call RefreshNodeText(ent)
            Call RefreshRecursiveNodes(ent)
        Next
    End Sub


    ''' <summary>
    ''' Reads the tolerance from the current selection through Utilities, not from ContextNode.
    ''' </summary>
    Public Function SelectedTolerance() As Long
        Return Utilities.GetTreeNodeTolerance(treeVals.SelectedNode)
    End Function

    ''' <summary>
    ''' Walks from the node up to the root and keeps overwriting oPartNode at each PART it passes,
    ''' so the result is the outermost PART ancestor. For example, with Workpiece #10 &gt;
    ''' Subcomponents &gt; #20 selected, it returns the node for #10 and not #20. It returns Nothing
    ''' when no ancestor is a PART.
    ''' </summary>
    Public Function SelectedWorkpieceNode(Optional ByVal node As TreeNode = Nothing) As TreeNode
        Dim oPartNode As TreeNode = Nothing
        If node Is Nothing Then node = treeVals.SelectedNode

        Do Until node Is Nothing
            If CType(node.Tag, String) = "PART" Then oPartNode = node
            node = node.Parent
        Loop

        Return oPartNode

    End Function
    ''' <summary>
    ''' Gives the entity id of the outermost enclosing part node, or 0 when the node is not inside a
    ''' part.
    ''' </summary>
    Public Function SelectedWorkpiece(Optional ByVal node As TreeNode = Nothing) As Long

        Dim oPartNode As TreeNode = SelectedWorkpieceNode(node)
        If oPartNode IsNot Nothing Then
            Return Utilities.EntityStringToNumber(oPartNode.Name)
        End If
        Return 0

    End Function

    Public Function SelectedNode() As TreeNode
        Return treeVals.SelectedNode
    End Function

    ''' <summary>
    ''' Returns the id of the nearest node, starting at the selection and moving up, whose key
    ''' converts to a nonzero number, or 0 if none does.
    ''' </summary>
    Public Function SelectedID() As Long
        Dim oNode As TreeNode
        Dim id As Long
        oNode = treeVals.SelectedNode
        Do Until oNode Is Nothing
            id = Utilities.EntityStringToNumber(oNode.Name)
            If id <> 0 Then Return id
            oNode = oNode.Parent
        Loop
        Return 0
    End Function

    ''' <summary>
    ''' Selects and scrolls to the first node, in depth-first order over the roots, whose key holds
    ''' nId; if none matches, the first root is selected instead.
    ''' </summary>
    Public Sub ShowNodeWithID(ByVal nId As Long)

        Dim oNode As TreeNode, oFoundNode As TreeNode

        'Loop over all the entries trying to find Tolerance with a valid ID and then
        For Each oNode In treeVals.Nodes
            'Recursively call function to process all nodes and find the node with the ID nID

            oFoundNode = FindNodeWithID(oNode, nId)
            If Not (oFoundNode Is Nothing) Then
                'Found the node refered to by the ID, now show that node and exit
                oFoundNode.EnsureVisible()
                treeVals.SelectedNode = oFoundNode
                Return
            End If
        Next

        'Couldn't find a node with a matching ID, default to first item
        If treeVals.Nodes.Count <> 0 Then
            treeVals.SelectedNode = treeVals.Nodes.Item(0)
        End If

    End Sub

    Private Function FindNodeWithID(ByVal n As TreeNode, ByVal nId As Long) As TreeNode

        Dim oNode As TreeNode, oReturn As TreeNode

        ' Nothing converted to Long is 0, so a zero id matches no node.
        If nId = Nothing Then Return Nothing
        'If the node matches the requested ID then return it
        If nId = Utilities.EntityStringToNumber(n.Name) Then Return n

        'If the node's children contain the requested ID then return the one if it
        For Each oNode In n.Nodes
            oReturn = FindNodeWithID(oNode, nId)
            If Not (oReturn Is Nothing) Then Return oReturn
        Next

        'No match found, return Nothing
        Return Nothing

    End Function

    ''' <summary>
    ''' Expects at least one root node, which Reload always leaves through its placeholder.
    ''' </summary>
    Public Sub ShowDefault()
        treeVals.SelectedNode = treeVals.Nodes.Item(0)
    End Sub
#End Region

#Region "Internal object access"

    ''' <summary>
    ''' Only tolerance and part labels are rebuilt from the data; category, datum and other nodes
    ''' keep their current text.
    ''' </summary>
    Private Sub RefreshNodeText(ByVal n As TreeNode)
        Dim nID As Long
        Select Case CType(n.Tag, String)
            Case "CATEGORY"
            Case "TOLERANCE"
                nID = Utilities.EntityStringToNumber(n.Name)
                n.Text = Utilities.ToleranceAsString(oStp, nID)
            Case "DATUM"
            Case "PART"
                nID = Utilities.EntityStringToNumber(n.Name)
                n.Text = oStp.oFind.GetWorkpieceName(nID)
        End Select
    End Sub


    ''' <summary>
    ''' Adds a part node keyed "#id" under oParent, or at the root when oParent is Nothing, and
    ''' fills it with subcomponents, tolerances, datums and unused callouts. Subcomponents are added
    ''' by calling this function again, so nested assemblies come out as nested trees of the same
    ''' shape.
    ''' </summary>
    Private Function TreeInsertWorkpiece( _
        ByVal nWP As Long, _
        ByVal sName As String, _
        ByRef oParent As TreeNode _
    ) As TreeNode

        Dim oNodes As TreeNodeCollection = treeVals.Nodes
        ' An id of 0 means no workpiece, and the Nothing returned here tells callers that no node
        ' was added.
        If nWP = Nothing Then Return Nothing
        If oParent IsNot Nothing Then oNodes = oParent.Nodes
        Dim oThis As TreeNode = oNodes.Add("#" & nWP, sName, Icons.ICON_PART, Icons.ICON_PART)
        Dim n_executables As Long
        ' The "PART" tag is what SelectedWorkpieceNode, NotifySelected and the context menu test
        ' for.
        oThis.Tag = "PART"

        ' The node already belongs to the tree, so a failure below still leaves it in place with
        ' an error child added by the Catch.
        Try

            ' The variable first holds the subassembly count and is later reused for the
            ' executable count shown in the tooltip.
            n_executables = oStp.oFind.GetWorkpieceImmediateSubAssemblyCount(nWP)
            If (n_executables > 0) Then
                Dim subcomponentsNode As TreeNode
                Dim i As Long
                subcomponentsNode = TreeInsertCategory("Subcomponents", "part-components", oThis)
                For i = 0 To n_executables - 1
                    Dim subAssyNdx As Long = oStp.oFind.GetWorkpieceImmediateSubAssemblyNext(nWP, i)
                    TreeInsertWorkpiece(subAssyNdx, oStp.oFind.GetWorkpieceName(subAssyNdx), subcomponentsNode)
                Next
            End If

            'Add any Tolerances attached to the actual part
            If oStp.oTol.GetWorkpieceToleranceCount(nWP) > 0 Then
                Dim oCategory As TreeNode, i As Long
                oCategory = TreeInsertCategory("Part Tolerances", "part-tolerances", oThis)
                For i = 0 To oStp.oTol.GetWorkpieceToleranceCount(nWP) - 1
                    TreeInsertTolerance(oStp.oTol.GetWorkpieceToleranceNext(nWP, i), oCategory)
                Next
                oCategory.Expand()
            End If
            If oStp.oTol.GetWorkpieceDatumCount(nWP) > 0 Then
                Dim oCategory As TreeNode, i As Long
                oCategory = TreeInsertCategory("Part Datums", "part-datums", oThis)
                For i = 0 To oStp.oTol.GetWorkpieceDatumCount(nWP) - 1
                    TreeInsertDatum(oStp.oTol.GetWorkpieceDatumNext(nWP, i), oCategory)
                Next
                oCategory.Expand()
            End If
            ' Only callouts that the data layer counts as unused are listed here; c_name is filled
            ' by reference for each callout and may be empty.
            If oStp.oTol.GetWorkpieceUnusedCalloutCount(nWP) > 0 Then
                Dim oCategory As TreeNode, i As Long, n_id As Long
                Dim c_name As String = ""
                oCategory = TreeInsertCategory("Part Callouts", "part-callouts", oThis)
                For i = 0 To oStp.oTol.GetWorkpieceUnusedCalloutCount(nWP) - 1
                    n_id = oStp.oTol.GetWorkpieceUnusedCalloutNext(nWP, i, c_name)
                    TreeInsertCallout(n_id, c_name, oCategory)
                Next
                oCategory.Expand()
            End If
            oThis.Expand()

            'Show if the part is an anchor
            n_executables = oStp.oApt.GetWorkpieceExecutableCount(nWP)
            If n_executables = 0 Then
                oThis.ToolTipText = String.Format("#{0} Not used by any workingsteps", nWP)
            Else
                oThis.ToolTipText = String.Format("#{0} Used by {1} workingsteps", nWP, n_executables)
            End If

        Catch ex As Exception
            oThis.Nodes.Add(String.Format("Exceptions finding workpiece #{0} details", nWP))
        End Try

        Return oThis
    End Function

    ''' <summary>
    ''' The category's key is strID, not a "#id", so lookups by entity id never match categories;
    ''' NotifySelected checks the "part-datums" key by name.
    ''' </summary>
    Private Function TreeInsertCategory( _
        ByVal strName As String, _
        ByVal strID As String, _
        ByRef oParent As TreeNode _
    ) As TreeNode

        Dim oNodes As TreeNodeCollection = treeVals.Nodes
        Dim oThis As TreeNode
        If oParent IsNot Nothing Then oNodes = oParent.Nodes
        oThis = oNodes.Add(strID, strName, Icons.ICON_CATEGORY, Icons.ICON_CATEGORY)
        oThis.Tag = "CATEGORY"
        Return oThis

    End Function

    ''' <summary>
    ''' Adds a datum node keyed "#id" whose label comes from DatumAsString, and its tooltip holds
    ''' the datum type and key.
    ''' </summary>
    Private Function TreeInsertDatum( _
        ByRef nId As Long, _
        ByRef oParent As TreeNode _
    ) As TreeNode

        Dim oNodes As TreeNodeCollection = treeVals.Nodes
        Dim oThis As TreeNode, nIcon As Integer
        Dim sName As String = "#" & CStr(nId)
        Dim sValue As String
        Dim sType As String = oStp.oTol.GetDatumType(nId)

        sValue = Utilities.DatumAsString(oStp, nId)
        nIcon = Icons.ICON_DATUM

        If oParent IsNot Nothing Then oNodes = oParent.Nodes
        oThis = oNodes.Add(sName, sValue, nIcon, nIcon)
        oThis.Tag = "DATUM"
        oThis.ToolTipText = sType & vbCrLf & sName

        Dim oChild As TreeNode
        Dim i As Long, sDetail As String, nTarg As Long
        Dim d1 As Double, d2 As Double, d3 As Double
        Dim d4 As Double, d5 As Double, d6 As Double
        Dim d7 As Double, d8 As Double
        Dim plx As Double, ply As Double, plz As Double

        ' Only datums defined by targets get child nodes, one per target, each keyed by the
        ' target's own id and tagged "DATUM TARGET".
        If sType = "DATUM_DEFINED_BY_TARGETS" Then
            For i = 0 To oStp.oTol.GetDatumTargetCount(nId) - 1
                nTarg = oStp.oTol.GetDatumTargetNext(nId, i)
                sDetail = String.Empty
                nIcon = Icons.ICON_DATUMTARGET
                Select Case oStp.oTol.GetDatumTargetType(nTarg)
                    Case "TARGET_CIRCLE"
                        ' The out parameters are filled as diameter, location x, y, z, then normal
                        ' x, y, z, which is the order the label prints them in.
                        oStp.oTol.GetDatumTargetCircle(nTarg, d1, plx, ply, plz, d4, d5, d6)
                        sDetail = "Target circle, diam=" & CStr(d1) & " at ("
                        sDetail &= CStr(plx) & ","
                        sDetail &= CStr(ply) & ","
                        sDetail &= CStr(plz) & ") normal ("
                        sDetail &= CStr(d4) & ","
                        sDetail &= CStr(d5) & ","
                        sDetail &= CStr(d6) & ")"
                        oChild = oThis.Nodes.Add("#" & CStr(nTarg), sDetail, nIcon, nIcon)
                        oChild.Tag = "DATUM TARGET"
                    Case "TARGET_POINT"
                        oStp.oTol.GetDatumTargetPoint(nTarg, plx, ply, plz)
                        sDetail = "Target point, at ("
                        sDetail &= CStr(plx) & ","
                        sDetail &= CStr(ply) & ","
                        sDetail &= CStr(plz) & ")"
                        oChild = oThis.Nodes.Add("#" & CStr(nTarg), sDetail, nIcon, nIcon)
                        oChild.Tag = "DATUM TARGET"
                    Case "TARGET_RECTANGLE"
                        ' The rectangle call fills length, width, location, normal, then reference
                        ' direction into d3, d7 and d8, and the label prints them in that order.
                        oStp.oTol.GetDatumTargetRectangle( _
                                nTarg, d1, d2, plx, ply, plz, d4, d5, d6, d3, d7, d8 _
                        )
                        sDetail = "Target rectangle, L=" & CStr(d1)
                        sDetail &= " W=" & CStr(d2)
                        sDetail &= " at ("
                        sDetail &= CStr(plx) & ","
                        sDetail &= CStr(ply) & ","
                        sDetail &= CStr(plz) & ")"
                        sDetail &= " normal ("
                        sDetail &= CStr(d4) & ","
                        sDetail &= CStr(d5) & ","
                        sDetail &= CStr(d6) & ")"
                        sDetail &= " refdir ("
                        sDetail &= CStr(d3) & ","
                        sDetail &= CStr(d7) & ","
                        sDetail &= CStr(d8) & ")"
                        oChild = oThis.Nodes.Add("#" & CStr(nTarg), sDetail, nIcon, nIcon)
                        oChild.Tag = "DATUM TARGET"
                    Case "TARGET_STRAIGHT_LINE"
                        oStp.oTol.GetDatumTargetStraightLine(nTarg, d1, plx, ply, plz, d4, d5, d6)
                        sDetail = "Target line, length =" & CStr(d1)
                        sDetail &= " at ("
                        sDetail &= CStr(plx) & ","
                        sDetail &= CStr(ply) & ","
                        sDetail &= CStr(plz) & ")"
                        sDetail &= " direction ("
                        sDetail &= CStr(d4) & ","
                        sDetail &= CStr(d5) & ","
                        sDetail &= CStr(d6) & ")"
                        oChild = oThis.Nodes.Add("#" & CStr(nTarg), sDetail, nIcon, nIcon)
                        oChild.Tag = "DATUM TARGET"
                    ' An unrecognised target type still gets a node, and its label shows the raw
                    ' type string.
                    Case Else
                        sDetail = "Unknown target type ("
                        sDetail &= oStp.oTol.GetDatumTargetType(nTarg) & ")"
                        oChild = oThis.Nodes.Add("#" & CStr(nTarg), sDetail, nIcon, nIcon)
                        oChild.Tag = "DATUM TARGET"
                End Select
            Next
        End If

        Return oThis
    End Function

    ''' <summary>
    ''' Adds a tolerance node whose icon is chosen from its type and whose children are its datums
    ''' and, only when ShowTools is True, its tools.
    ''' </summary>
    Private Function TreeInsertTolerance( _
        ByRef nId As Long, _
        ByRef oParent As TreeNode _
    ) As TreeNode

        Dim oNodes As TreeNodeCollection = treeVals.Nodes
        Dim oThis As TreeNode, nIcon As Integer
        Dim sName As String = "#" & CStr(nId)
        Dim sValue As String
        Dim sType As String = oStp.oTol.GetToleranceType(nId)
        Dim i As Long, j As Long

        sValue = Utilities.ToleranceAsString(oStp, nId)
        nIcon = Icons.GetIdxForTolType(sType)

        If oParent IsNot Nothing Then oNodes = oParent.Nodes
        oThis = oNodes.Add(sName, sValue, nIcon, nIcon)
        oThis.Tag = "TOLERANCE"
        oThis.ToolTipText = sType & vbCrLf & sName

        If oStp.oTol.GetToleranceDatumCount(nId) > 0 Then
            For i = 0 To oStp.oTol.GetToleranceDatumCount(nId) - 1
                ' A datum used by several tolerances gets a copy under each of them with the same
                ' "#id" key, which is why the Find calls below handle multiple matches.
                TreeInsertDatum(oStp.oTol.GetToleranceDatumNext(nId, i), oThis)
            Next
        End If
        If ShowTools Then
            For j = 0 To oStp.oTol.NavigateToleranceToToolCount(nId) - 1
                TreeInsertTool(oStp.oTol.NavigateToleranceToToolNext(nId, j), oThis)
            Next
        End If
        Return oThis

    End Function

    ''' <summary>
    ''' Adds a callout leaf, labelled with its name or, when the name is empty, with "Callout #id",
    ''' for example "Callout #57".
    ''' </summary>
    Private Function TreeInsertCallout( _
        ByRef nId As Long, _
        ByRef nName As String, _
        ByRef oParent As TreeNode _
    ) As TreeNode

        Dim oNodes As TreeNodeCollection = treeVals.Nodes
        Dim oThis As TreeNode, nIcon As Integer
        Dim sName As String = "#" & CStr(nId)
        Dim sValue As String = nName
        nIcon = Icons.ICON_CALLOUT
        If String.IsNullOrEmpty(nName) Then
            sValue = "Callout " & sName
        End If

        If oParent IsNot Nothing Then oNodes = oParent.Nodes
        oThis = oNodes.Add(sName, sValue, nIcon, nIcon)
        oThis.Tag = "CALLOUT"

        Return oThis
    End Function

    Private Function TreeInsertTool(ByVal nId As Long, ByRef oParent As TreeNode) As TreeNode

        Dim oNodes As TreeNodeCollection = treeVals.Nodes
        Dim oThis As TreeNode
        Dim sName As String = "#" & CStr(nId)
        Dim sValue As String = Utilities.ToolAsString(oStp, nId)
        If oParent IsNot Nothing Then oNodes = oParent.Nodes
        oThis = oNodes.Add(sName, sValue, Icons.ICON_TOOL, Icons.ICON_TOOL)
        oThis.Tag = "TOOL"
        Return oThis

    End Function

    ''' <summary>
    ''' Category nodes switch between closed and open folder icons as they collapse and expand;
    ''' other node types keep their icons.
    ''' </summary>
    Private Sub treeWorkplans_BeforeCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles treeVals.BeforeCollapse
        If CType(e.Node.Tag, String) = "CATEGORY" Then
            e.Node.ImageIndex = Icons.ICON_CATEGORY
            e.Node.SelectedImageIndex = Icons.ICON_CATEGORY
        End If
    End Sub

    Private Sub treeWorkplans_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles treeVals.BeforeExpand
        If CType(e.Node.Tag, String) = "CATEGORY" Then
            e.Node.ImageIndex = Icons.ICON_CATEGORY_OPEN
            e.Node.SelectedImageIndex = Icons.ICON_CATEGORY_OPEN
        End If
    End Sub

    Private Sub TreeAfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeVals.AfterSelect
        NotifySelected()
    End Sub

    ''' <summary>
    ''' Deferred work is done before NotifySelected, so listeners receive the selection of the tree
    ''' as it stands after the reload.
    ''' </summary>
    Private Sub DoVisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If CType(sender, UserControl).Visible Then
            RaiseEvent ShowingTree(Me)
            If NeedsReload Then Reload()
            If NeedsRefreshText Then RefreshText()
            ' NotifySelected ignores calls while the control is hidden, so the current selection
            ' is reported again here when it is shown.
            NotifySelected()
        End If
    End Sub

    ''' <summary>
    ''' Turns the selected node into one selection event according to its Tag, telling oStp first
    ''' for tolerances and tools; it does nothing while updating, while hidden, or without data.
    ''' </summary>
    Public Sub NotifySelected()
        If (bUpdating Or Not Me.Visible) Then Return
        If oStp Is Nothing Then Return
        If (treeVals.SelectedNode Is Nothing) Then
            RaiseEvent SelectNone(Me)
            Return
        End If

        Dim oNode As TreeNode
        Dim Id As Long
        oNode = treeVals.SelectedNode
        ' Category nodes have non-numeric keys; only the "part-datums" category uses this, as a
        ' datum selection with id 0.
        Id = Utilities.EntityStringToNumber(oNode.Name)
        Select Case CType(oNode.Tag, String)
            Case "CATEGORY"
                If oNode.Name = "part-datums" Then
                    RaiseEvent SelectDatum(Me, 0)
                Else
                    RaiseEvent SelectCategory(Me)
                End If
            Case "TOLERANCE"
                oStp.NotifyFocusOnTolerance(Me, Id)
                RaiseEvent SelectTolerance(Me, Id)
            Case "CALLOUT"
                RaiseEvent SelectCallout(Me, Id)
            Case "TOOL"
                oStp.NotifyFocusOnTool(Me, Id)
                RaiseEvent SelectTool(Me, Id)
            Case "PART"
                ' n keeps the clicked part's own id while Id is replaced by its outermost
                ' enclosing part. A root part gives Id = n, while subcomponent #20 under workpiece
                ' #10 gives Id = 10 and n = 20.
                Dim n, i As Long
                n = Id
                Id = SelectedWorkpiece(treeVals.SelectedNode)
                RaiseEvent SelectPart(Me, Id)

                'If showing the voxel model, then update to the correct shape as well
                If VoxelShowing <> 0 Then
                    Main.ctlExplore.DoWaitCursor()
                    Main.ctlExplore.ViewCtl.DisplayProductVoxel(Id, VoxelRes)
                    Main.ctlExplore.DoDefaultCursor()
                    VoxelShowing = Id
                End If

                'If showing the test shell, then update to the correct shape as well
                If ShellShowing <> 0 Then
                    Main.ctlExplore.DoWaitCursor()
                    Main.ctlExplore.ViewCtl.DisplayWorkingShell(Id)
                    Main.ctlExplore.DoDefaultCursor()
                    ShellShowing = Id
                End If

                'Highlight all the geometry related to the selected part
                Main.ctlExplore.ViewCtl.ClearSelection()
                ' Shapes are highlighted only for a nested subcomponent, so selecting a root part
                ' just clears the 3D selection.
                If Id <> n Then
                    For i = 0 To oStp.oApt.GetWorkpieceShapeCount(n) - 1
                        Main.ctlExplore.ViewCtl.AddToSelection(oStp.oApt.GetWorkpieceShapeNext(n, i))
                    Next
                End If
            Case "DATUM"
                RaiseEvent SelectDatum(Me, Id)
            Case "DATUM TARGET"
                RaiseEvent SelectDatumTarget(Me, Id)
        End Select


    End Sub

    ''' <summary>
    ''' On right-click every menu item is hidden first and then only the ones that apply to the
    ''' clicked node's Tag are shown.
    ''' </summary>
    Private Sub CtlTree_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles treeVals.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ContextNode = treeVals.GetNodeAt(e.Location)
            If (ContextNode Is Nothing) Then Return
            Dim item As ToolStripItem
            For Each item In mnu_pop.Items
                item.Visible = False
            Next

            'Turn on any common menu items
            If Me.SelectedWorkpiece(ContextNode) <> 0 Then
                pop_workpieceprops.Visible = True
            End If
            ' The clicked node is selected before the menu opens, so handlers that read the
            ' selection see the same node as ContextNode.
            treeVals.SelectedNode = ContextNode

            Select Case CType(ContextNode.Tag, String)
                Case "TOLERANCE"
                    pop_edit_val.Visible = True
                    pop_edit_faces.Visible = True
                    pop_delete.Visible = True
                    pop_delete.Text = "Delete Tolerance"
                Case "DATUM"
                    pop_edit_val.Visible = True
                    pop_edit_faces.Visible = True
                    pop_delete.Visible = True
                    pop_delete.Text = "Delete Datum"
                Case "PART"
                    pop_edit_place.Visible = True
                    pop_depth.Visible = True
                    pop_delete.Visible = True
                    pop_delete.Text = "Delete Workpiece"
                    pop_delete_unused.Visible = True
                    pop_export.Visible = True
                    pop_show_voxel.Visible = True
                    pop_voxel_tol.Visible = True
                    pop_show_shell.Visible = True
                Case "CATEGORY"
                    pop_delete_unused.Visible = True
                ' Nodes with any other Tag, such as callouts, tools and datum targets, get no menu
                ' at all.
                Case Else
                    Return
            End Select
            mnu_pop.Show(Me, e.Location)
        End If
    End Sub

    Private Sub TolEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pop_edit_val.Click
        If ContextNode Is Nothing Then Return
        If oStp Is Nothing Then Return

        ' BeginToleranceEdit returns at once unless the node is tagged TOLERANCE.
        BeginToleranceEdit(ContextNode)
    End Sub

    Private Sub TolFace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pop_edit_faces.Click
        Dim dlgPM As DlgFaceManage
        Dim dlgPD As DlgFaceManage
        If ContextNode Is Nothing Then Return
        If oStp Is Nothing Then Return

        If CType(ContextNode.Tag, String) = "TOLERANCE" Then
            dlgPM = New DlgFaceManage
            dlgPM.Initialize(Main.ctlExplore)
            ' SelectedTolerance reads the selection, which MouseDown set to ContextNode before the
            ' menu opened.
            dlgPM.ManageTolerance(SelectedTolerance)
            dlgPM.Show(Me)
        ElseIf CType(ContextNode.Tag, String) = "DATUM" Then
            dlgPD = New DlgFaceManage
            dlgPD.Initialize(Main.ctlExplore)
            dlgPD.ManageDatum(SelectedID)
            dlgPD.Show(Me)
        End If
    End Sub

    Private Sub Delete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pop_delete.Click
        If ContextNode Is Nothing Then Return
        If oStp Is Nothing Then Return

        ' Each branch deletes through the data layer and then notifies with Me as sender, so this
        ' control's own handlers skip the notice and Reload rebuilds the tree directly.
        If CType(ContextNode.Tag, String) = "TOLERANCE" Then

            oStp.oTol.DeleteTolerance(Utilities.EntityStringToNumber(ContextNode.Name))
            oStp.NotifyToleranceDelete(Me, Utilities.EntityStringToNumber(ContextNode.Name))
            Reload()
            NotifySelected()

        ElseIf CType(ContextNode.Tag, String) = "DATUM" Then

            oStp.oTol.DeleteDatum(Utilities.EntityStringToNumber(ContextNode.Name))
            oStp.NotifyToleranceDelete(Me, Utilities.EntityStringToNumber(ContextNode.Name))
            Reload()
            NotifySelected()

        ElseIf CType(ContextNode.Tag, String) = "PART" Then

            ' For workpieces the geometry-changing notice comes before the delete and the geometry
            ' reload after it, bracketing the change for the listeners.
            oStp.NotifyGeometryChanging(Me)
            oStp.oApt.DeleteWorkpiece(Utilities.EntityStringToNumber(ContextNode.Name))
            oStp.NotifyGeometryReload(Me, True)
            Reload()
            NotifySelected()

        End If
        ContextNode = Nothing
    End Sub

    ''' <summary>
    ''' Removes unused workpieces across the whole project, not only those under the clicked
    ''' category, and then rebuilds the tree.
    ''' </summary>
    Private Sub pop_delete_unused_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pop_delete_unused.Click

        If oStp Is Nothing Then Return
        oStp.NotifyGeometryChanging(Me)
        oStp.oApt.DeleteAllUnusedWorkpieces()
        oStp.NotifyGeometryReload(Me, True)
        Reload()
        NotifySelected()

    End Sub

    Private Sub CtlTree_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles treeVals.KeyPress
        If oStp Is Nothing Or treeVals.SelectedNode Is Nothing Then Return
        ' Enter starts a rename for parts or a value edit for tolerances; Handled stops the
        ' TreeView from processing the key further.
        If e.KeyChar = ChrW(Keys.Enter) Then
            Select Case CType(treeVals.SelectedNode.Tag, String)
                Case "PART"
                    BeginNameEdit(treeVals.SelectedNode)
                Case "TOLERANCE"
                    BeginToleranceEdit(treeVals.SelectedNode)
            End Select
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The label is set to the bare workpiece name before editing, so prefixes such as "Workpiece -
    ''' " on root nodes are not part of the edited text.
    ''' </summary>
    Private Sub BeginNameEdit(ByRef node As TreeNode)
        If node Is Nothing Then Return

        Dim sNew As String = String.Empty
        Dim nId As Long = Utilities.EntityStringToNumber(node.Name)

        Select Case CType(node.Tag, String)
            Case "PART"
                sNew = oStp.oFind.GetWorkpieceName(nId)
                treeVals.SelectedNode = node
                ' Label editing is turned on only for this edit, and TolEdit_AfterLabelEdit turns
                ' it off again.
                treeVals.LabelEdit = True
                If Not node.IsEditing Then
                    node.Text = sNew
                    node.BeginEdit()
                End If
        End Select

    End Sub

    ''' <summary>
    ''' The label is blanked so the user types a new measured value instead of editing the formatted
    ''' tolerance text.
    ''' </summary>
    Private Sub BeginToleranceEdit(ByRef node As TreeNode)
        If node Is Nothing Then Return

        If Not CType(node.Tag, String) = "TOLERANCE" Then Return

        treeVals.SelectedNode = node
        treeVals.LabelEdit = True
        If Not node.IsEditing Then
            node.Text = String.Empty
            node.BeginEdit()
        End If

    End Sub


    ''' <summary>
    ''' Applies a finished label edit to the data, then cancels the TreeView's own label change and
    ''' rebuilds the text with RefreshNodeText, so the node always shows the value stored in the
    ''' data.
    ''' </summary>
    Private Sub TolEdit_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles treeVals.AfterLabelEdit
        Dim bCancel As Boolean, nValue As Double = 0, nId As Long
        nId = Utilities.EntityStringToNumber(e.Node.Name)
        ' A cancelled edit and an empty label are both treated as no change.
        bCancel = e.CancelEdit OrElse String.IsNullOrEmpty(e.Label)

        Select Case CType(e.Node.Tag, String)
            Case "TOLERANCE"
                If Not bCancel Then
                    ' Text that does not parse as a number is ignored without a message. For
                    ' example, typing "0.02" stores a measured value of 0.02, and the label is
                    ' then regenerated by ToleranceAsString.
                    If Utilities.IsStringToDoubleValid(e.Label, nValue) Then
                        oStp.oTol.PutToleranceMeasuredValue(nId, nValue)
                        oStp.NotifyToleranceChange(Me, nId)
                    End If
                End If
                RefreshNodeText(e.Node)
                e.CancelEdit = True
                treeVals.LabelEdit = False
                ' SelectTolerance is raised even when nothing changed, so views showing the
                ' tolerance update after the edit ends.
                RaiseEvent SelectTolerance(Me, nId)
            Case "PART"
                If Not bCancel And Not e.Label = "" Then
                    oStp.oApt.SetName(nId, e.Label)
                    oStp.Changed()
                End If
                RefreshNodeText(e.Node)
                e.CancelEdit = True
                treeVals.LabelEdit = False
        End Select
    End Sub

    Private Sub EstimateDepth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_depth.Click
        If ContextNode Is Nothing Then Return
        If oStp Is Nothing Then Return

        ' The depth dialog is modeless, so ContextNode can be cleared while it stays open.
        If CType(ContextNode.Tag, String) = "PART" Then
            Dim dlgDepth As New DlgFaceDepth()
            dlgDepth.Initialize(Main.ctlExplore)
            dlgDepth.EstimateDepth(Utilities.EntityStringToNumber(ContextNode.Name))
            dlgDepth.Show(Me)
        End If
        ContextNode = Nothing

    End Sub
    Private Sub EditPlacement_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pop_edit_place.Click

        Dim nWP As Long
        If ContextNode Is Nothing Then Return
        If oStp Is Nothing Then Return

        nWP = Utilities.EntityStringToNumber(ContextNode.Name)
        If CType(ContextNode.Tag, String) = "PART" And nWP <> 0 Then
            Dim dlg As New DlgPlacement
            dlg.InitializeWorkpiece(oStp, nWP)
            ' The placement dialog is modal, and only an OK result triggers the geometry reload
            ' and the renewed selection events.
            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                oStp.NotifyGeometryReload(Me, True)
                NotifySelected()
            End If
            dlg.Dispose()
        End If

        ContextNode = Nothing
    End Sub

    Private Sub ExportShape_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pop_export.Click
        If ContextNode Is Nothing Then Return
        If oStp Is Nothing Then Return


        ' The part's own id from the clicked node is exported, not the id of its enclosing part.
        Dim nWP As Long = Utilities.EntityStringToNumber(ContextNode.Name)
        If CType(ContextNode.Tag, String) = "PART" And nWP <> 0 Then
            Dim dlg As New SaveFileDialog
            Utilities.ConfigSave(dlg, "step", "Save Workpiece as STEP File")
            ' The save dialog opens with the workpiece name as the suggested file name, and any
            ' export error is shown in a message box without being rethrown.
            dlg.FileName = oStp.oFind.GetWorkpieceName(nWP)
            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Try
                    oStp.oApt.ExportWorkpiece(nWP, dlg.FileName)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Export Workpiece", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If

        ContextNode = Nothing
    End Sub

    Private Sub WorkpieceProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pop_workpieceprops.Click
        If ContextNode Is Nothing Then Return
        Dim dlgProps As DlgPropsWorkpiece
        ' SelectedWorkpiece returns the outermost enclosing part, so the properties dialog for a
        ' subcomponent node opens for the top-level workpiece.
        Dim nWP As Long = SelectedWorkpiece(ContextNode)
        dlgProps = New DlgPropsWorkpiece
        dlgProps.Initialize(oStp, nWP)
        dlgProps.ShowDialog(FindForm)
        dlgProps.Dispose()
    End Sub

    Private Sub ShowVoxel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pop_show_voxel.Click
        If ContextNode Is Nothing Then Return
        If oStp Is Nothing Then Return

        Dim nWP As Long = Utilities.EntityStringToNumber(ContextNode.Name)
        ' The menu item toggles: while any voxel model is shown a click hides them all, whichever
        ' node was clicked, and otherwise it shows the clicked part.
        If VoxelShowing <> 0 Then
            'Hide the models when shown already
            Main.ctlExplore.ViewCtl.HideAllProductVoxels()
            VoxelShowing = 0
        Else
            If CType(ContextNode.Tag, String) = "PART" And nWP <> 0 Then
                Main.ctlExplore.DoWaitCursor()
                Main.ctlExplore.ViewCtl.DisplayProductVoxel(nWP, VoxelRes)
                Main.ctlExplore.DoDefaultCursor()
                VoxelShowing = nWP
            End If
        End If
        ContextNode = Nothing
    End Sub

    Private Sub VoxelTol_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pop_voxel_tol.Click

        Dim dlgVox As New DlgVoxelRes
        dlgVox.Initialize(VoxelRes)
        ' A new resolution redraws the voxel model that is currently shown; with none shown it is
        ' only stored for the next display.
        If dlgVox.ShowDialog() = Windows.Forms.DialogResult.OK Then
            VoxelRes = dlgVox.resolution
            If VoxelShowing <> 0 Then
                Main.ctlExplore.DoWaitCursor()
                Main.ctlExplore.ViewCtl.DisplayProductVoxel(VoxelShowing, VoxelRes)
                Main.ctlExplore.DoDefaultCursor()
            End If
        End If
    End Sub

    Private Sub ShowShell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pop_show_shell.Click
        If ContextNode Is Nothing Then Return
        If oStp Is Nothing Then Return

        Dim nWP As Long = Utilities.EntityStringToNumber(ContextNode.Name)
        ' The same toggle as ShowVoxel_Click, applied to the working shell and the ShellShowing
        ' id.
        If ShellShowing <> 0 Then
            'Hide the shell when shown already
            Main.ctlExplore.ViewCtl.HideWorkingShells()
            ShellShowing = 0
        Else
            If CType(ContextNode.Tag, String) = "PART" And nWP <> 0 Then
                Main.ctlExplore.DoWaitCursor()
                Main.ctlExplore.ViewCtl.DisplayWorkingShell(nWP)
                Main.ctlExplore.DoDefaultCursor()
                ShellShowing = nWP
            End If
        End If
        ContextNode = Nothing
    End Sub

    ''' <summary>
    ''' The selection is cleared first, so SelectedID in Reload returns 0 and the new file opens at
    ''' its first part with PMI instead of at an id from the old file.
    ''' </summary>
    Private Sub StpDataFileLoad(ByVal sender As Object) Handles oStp.FileLoaded
        If sender.Equals(Me) Then Return
        treeVals.SelectedNode = Nothing
        Reload()
    End Sub

    ''' <summary>
    ''' Every handler in this group returns when the sender is this control, because the action that
    ''' sent the notice has already updated the tree.
    ''' </summary>
    Private Sub StpDataReload(ByVal sender As Object) Handles oStp.PartsReload, oStp.ExecReload, oStp.ToleranceReload
        If sender.Equals(Me) Then Return
        Reload()
    End Sub

    Private Sub StpDataRefreshValues(ByVal sender As Object) Handles oStp.ExecRefreshValues, oStp.ToleranceRefreshValues
        If sender.Equals(Me) Then Return
        RefreshText()
        NotifySelected()
    End Sub

    ''' <summary>
    ''' Only labels are updated, on every node keyed "#id" at any depth, since one entity can appear
    ''' under several parents; with a reload or refresh pending the update is skipped because that
    ''' work rebuilds the labels anyway.
    ''' </summary>
    Private Sub StpDataChange(ByVal sender As Object, ByVal id As Long) Handles oStp.ExecChange, oStp.ToleranceChange
        Dim nodes() As TreeNode
        Dim node As TreeNode
        If sender.Equals(Me) Or NeedsReload Or NeedsRefreshText Then Return

        nodes = treeVals.Nodes.Find("#" & CStr(id), True)
        Dim i As Integer
        For i = 0 To nodes.Length - 1
            node = nodes(i)
            RefreshNodeText(node)
        Next
    End Sub

    Private Sub StpExecChangeFaces(ByVal sender As Object, ByVal id As Long) Handles oStp.ExecChangeFaces
        If sender.Equals(Me) Then Return
        Reload()
    End Sub

    ''' <summary>
    ''' Every copy of the deleted entity's node is removed; with a reload pending there is nothing
    ''' to do because the tree is rebuilt anyway.
    ''' </summary>
    Private Sub StpDataDelete(ByVal sender As Object, ByVal id As Long) Handles oStp.ExecDelete, oStp.ToleranceDelete
        Dim nodes() As TreeNode
        Dim node As TreeNode
        If sender.Equals(Me) Or NeedsReload Then Return

        nodes = treeVals.Nodes.Find("#" & CStr(id), True)
        Dim i As Integer
        For i = 0 To nodes.Length - 1
            node = nodes(i)
            node.Remove()
        Next
    End Sub

    ''' <summary>
    ''' Face picks are ignored while hidden, and a pick expands the tree down to every match.
    ''' </summary>
    Private Sub HilightPickedFace(ByVal sender As Object, ByVal e As STEPNCLib.GeomView.PickGeomEventArgs) Handles oStp.PickFace
        If Not Me.Visible Then Return
        HighlightFacePMI(e.eid, True)
    End Sub

    ''' <summary>
    ''' Clears all bold highlights and then bolds every callout and tolerance node linked to the
    ''' face; a face id of 0 only clears. The updates are batched between BeginUpdate and EndUpdate,
    ''' and Refresh repaints the owner-drawn labels.
    ''' </summary>
    Public Sub HighlightFacePMI(ByVal nFaceID As Long, ByVal expand_all As Boolean)
        Dim i, nTol, nCallout As Long
        treeVals.BeginUpdate()
        ClearHighlight()
        If (nFaceID <> 0) Then
            For i = 0 To oStp.oTol.NavigateFaceToCalloutCount(nFaceID) - 1
                nCallout = oStp.oTol.NavigateFaceToCalloutNext(nFaceID, i)
                HighlightPMINode(nCallout, expand_all)
            Next
            For i = 0 To oStp.oTol.NavigateFaceToToleranceCount(nFaceID) - 1
                nTol = oStp.oTol.NavigateFaceToToleranceNext(nFaceID, i)
                HighlightPMINode(nTol, expand_all)
            Next
        End If
        If (Not treeVals.SelectedNode Is Nothing) Then treeVals.SelectedNode.EnsureVisible()

        treeVals.EndUpdate()
        treeVals.Refresh()
    End Sub

    Public Sub HighlightPMINode(ByVal nId As Long, ByVal expand As Boolean)
        Dim nodes() As TreeNode
        Dim node As TreeNode, oParent As TreeNode
        Dim s As String = "#" & CStr(nId)
        Dim f As Font = Me.BoldFont
        Dim i As Integer
        nodes = treeVals.Nodes.Find(s, True)
        For i = 0 To nodes.Length - 1
            node = nodes(i)
            node.NodeFont = f
            ' The trailing spaces widen the label so the bold text, measured with the tree's
            ' regular font, is not clipped; TrimEnd first stops repeated highlights from piling up
            ' spaces.
            node.Text = node.Text.TrimEnd() & "     "
            ' Expanding walks from the match up to its root, so every node on the path is opened
            ' and the match can be seen.
            If expand Then
                oParent = node
                Do Until oParent Is Nothing
                    If Not oParent.IsExpanded Then oParent.Expand()
                    oParent = oParent.Parent
                Loop
            End If
        Next
    End Sub

    ''' <summary>
    ''' Bolds the tolerances related to tolerance nID, in the same way as HighlightFacePMI does for
    ''' a face.
    ''' </summary>
    Public Sub HighlightRelatedPMI(ByVal nID As Long, ByVal expand_all As Boolean)
        treeVals.BeginUpdate()
        ClearHighlight()
        If (nID <> 0) Then
            Dim i, s As Long
            For i = 0 To oStp.oTol.GetToleranceRelatedToleranceCount(nID) - 1
                s = oStp.oTol.GetToleranceRelatedToleranceNext(nID, i)
                HighlightPMINode(s, expand_all)
            Next
        End If
        If (Not treeVals.SelectedNode Is Nothing) Then treeVals.SelectedNode.EnsureVisible()
        treeVals.EndUpdate()
        treeVals.Refresh()
    End Sub

    ''' <summary>
    ''' Restores every node to the control's font; the padding spaces stay on the labels, and
    ''' HighlightPMINode trims them the next time.
    ''' </summary>
    Public Sub ClearHighlight()
        Dim n As TreeNode
        For Each n In treeVals.Nodes
            ClearHighlightRecursive(n)
        Next
    End Sub

    Private Sub ClearHighlightRecursive(ByVal tv As TreeNode)
        Dim child As TreeNode
        tv.NodeFont = Me.Font
        For Each child In tv.Nodes
            ClearHighlightRecursive(child)
        Next
    End Sub

    ''' <summary>
    ''' For each root in turn, looks depth-first for a tolerance, then a datum, then a callout, and
    ''' selects the outermost part above the first match after expanding its ancestors; if no root
    ''' holds any of these, the selection is left unchanged.
    ''' </summary>
    Public Sub OpenFirstSignificantPart()
        Dim n_tm As TreeNode
        Dim n_ret As TreeNode
        Dim n_pt As TreeNode
        For Each n_tm In treeVals.Nodes
            n_ret = FindNestedTag(n_tm, "TOLERANCE")
            If n_ret Is Nothing Then n_ret = FindNestedTag(n_tm, "DATUM")
            If n_ret Is Nothing Then n_ret = FindNestedTag(n_tm, "CALLOUT")
            If Not n_ret Is Nothing Then
                n_pt = SelectedWorkpieceNode(n_ret)
                While Not n_ret.Parent Is Nothing
                    n_ret.Parent.Expand()
                    n_ret = n_ret.Parent
                End While
                n_pt.EnsureVisible()
                treeVals.SelectedNode = n_pt
                Return
            End If
        Next
    End Sub

    ''' <summary>
    ''' Pre-order depth-first search that returns the first node, the start node included, whose Tag
    ''' equals nm.
    ''' </summary>
    Private Function FindNestedTag(ByVal n As TreeNode, ByVal nm As String) As TreeNode
        If CType(n.Tag, String) = nm Then Return n
        For Each ns As TreeNode In n.Nodes
            Dim nRet As TreeNode = FindNestedTag(ns, nm)
            If Not (nRet Is Nothing) Then Return nRet
        Next
        Return Nothing
    End Function

#End Region

End Class
