''' <summary>
''' The workplan tree (CtlExecTree) as the program holds it in the Workplans tab: its toolbar,
''' context menu and the dialogs they open, run on a sample design the stand-in keeps.
''' </summary>
Public Class WorkplanTreeTests
    Private Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic

    ''' <summary>Opens a design of the tests' folder as the program opens a file; returns its tree.</summary>
    Private Shared Function Open(ByVal sample As String) As CtlExecTree
        Dim m = UI.MainForm()
        m.ctlExplore.ShowNCFuncs = False
        Dim f = Path.Combine(Folder(), sample)
        ' A design left changed by an earlier test asks whether to save it: No.
        UI.Answering(Sub(d) Press(d, "No"), Sub() m.OpenFile(f))
        Dim t = CType(UI.Member(m.ctlExplore, "treeWorkplans"), CtlExecTree)
        Assert.Equal(f, m.ctlExplore.Data.strFileName)
        ' Locked, as the program starts.
        t.Editable = False
        Return t
    End Function

    ''' <summary>
    ''' Runs a test on the UI thread on a fresh copy of a design; the copy is saved at the end, so
    ''' that the next test to open a design is not asked whether to save this one.
    ''' </summary>
    Private Shared Sub OnDesign(ByVal name As String, ByVal work As Action(Of CtlExecTree))
        UI.Run(Sub()
                   Try
                       work(Open(name))
                   Finally
                       UI.MainForm().ctlExplore.ShowNCFuncs = False
                       Data().Save()
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' The folder the tests' designs are opened from, with copies of the samples in it (together,
    ''' as an STRL link names one from the other).
    ''' </summary>
    Private Shared Function Folder() As String
        Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "wptree")).FullName
        For Each s In Directory.GetFiles(Path.Combine(Path.GetDirectoryName(GetType(Main).Assembly.Location), "samples"))
            File.Copy(s, Path.Combine(dir, Path.GetFileName(s)), True)
        Next
        Return dir
    End Function

    Private Shared Function Item(ByVal t As CtlExecTree, ByVal name As String) As ToolStripItem
        Return CType(UI.Member(t, name), ToolStripItem)
    End Function

    Private Shared Function Tv(ByVal t As CtlExecTree) As TreeView
        Return CType(UI.Member(t, "treeVals"), TreeView)
    End Function

    Private Shared Function Data() As StpData
        Return UI.MainForm().ctlExplore.Data
    End Function

    ''' <summary>Selects the node of an executable as a click on it does.</summary>
    Private Shared Function SelectNode(ByVal t As CtlExecTree, ByVal id As Long) As TreeNode
        t.ShowNodeForID(id)
        Assert.Equal(id, t.SelectedExec())
        Return t.SelectedNode()
    End Function

    ''' <summary>Ids of the executables nested in a workplan, in their order.</summary>
    Private Shared Function Kids(ByVal wp As Long) As List(Of Long)
        Dim f = Data().oFind
        Return Enumerable.Range(0, CInt(f.GetNestedExecutableCount(wp))).Select(Function(i) f.GetNestedExecutableNext(wp, i)).ToList()
    End Function

    ''' <summary>The same, without the NC functions that the tree hides.</summary>
    Private Shared Function Steps(ByVal wp As Long) As List(Of Long)
        Return Kids(wp).Where(Function(x) Not Data().oFind.IsNcFunction(x)).ToList()
    End Function

    ''' <summary>Ids the nodes under a node stand for, in their order.</summary>
    Private Shared Function NodeIds(ByVal n As TreeNode) As List(Of Long)
        Return n.Nodes.Cast(Of TreeNode)().Select(Function(c) Utilities.EntityStringToNumber(c.Name)).ToList()
    End Function

    ''' <summary>The program's own modeless window of a type, opened by the last action.</summary>
    Private Shared Function Shown(Of T As Form)() As T
        Dim f = Application.OpenForms.OfType(Of T)().LastOrDefault()
        Assert.NotNull(f)
        Return f
    End Function

    ''' <summary>Clicks the button of a window that shows a text (a message box's Yes, No, OK).</summary>
    Private Shared Sub Press(ByVal f As Form, ByVal text As String)
        Dim b = UI.AllControls(f).OfType(Of Button)().First(Function(x) x.Text.Replace("&", "") = text)
        b.PerformClick()
    End Sub

    ''' <summary>Raises an event of the tree control as the user's mouse or key does.</summary>
    Private Shared Sub Raise(ByVal t As CtlExecTree, ByVal onEvent As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(onEvent, Flags).Invoke(Tv(t), New Object() {e})
    End Sub

    ''' <summary>Right-clicks a node: the context menu shows.</summary>
    Private Shared Function RightClick(ByVal t As CtlExecTree, ByVal id As Long) As ContextMenuStrip
        t.FindNodeForID(id).EnsureVisible()
        Dim b = t.FindNodeForID(id).Bounds
        Raise(t, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, b.X + 4, b.Y + b.Height \ 2, 0))
        Return CType(UI.Member(t, "mnu_pop"), ContextMenuStrip)
    End Function

    ''' <summary>Right-clicks a node and clicks an item of the context menu that shows.</summary>
    Private Shared Sub MenuClick(ByVal t As CtlExecTree, ByVal id As Long, ByVal itemName As String)
        Dim menu = RightClick(t, id)
        Assert.True(Item(t, itemName).Available, itemName & " is shown")
        Item(t, itemName).PerformClick()
        menu.Close()
    End Sub

    ''' <summary>Drags a node over another and drops it there; returns what the tree said over it.</summary>
    Private Shared Function Drop(ByVal t As CtlExecTree, ByVal id As Long, ByVal onto As Long) As DragDropEffects
        Dim target = t.FindNodeForID(onto)
        target.EnsureVisible()
        Dim at = Tv(t).PointToScreen(New Drawing.Point(target.Bounds.X + 4, target.Bounds.Y + target.Bounds.Height \ 2))
        Dim e = New DragEventArgs(New DataObject(t.FindNodeForID(id)), 0, at.X, at.Y, DragDropEffects.Move, DragDropEffects.None)
        Raise(t, "OnDragOver", e)
        Dim over = e.Effect
        Raise(t, "OnDragDrop", e)
        Return over
    End Function

    ''' <summary>The nine numbers of a placement getter: origin, Z axis, X axis.</summary>
    Private Delegate Sub Getter9(ByVal id As Long, ByRef a0 As Double, ByRef a1 As Double, ByRef a2 As Double, ByRef a3 As Double, ByRef a4 As Double, ByRef a5 As Double, ByRef a6 As Double, ByRef a7 As Double, ByRef a8 As Double)

    Private Shared Function Placement(ByVal getter As Getter9, ByVal id As Long) As Double()
        Dim a(8) As Double
        getter(id, a(0), a(1), a(2), a(3), a(4), a(5), a(6), a(7), a(8))
        Return a
    End Function

    ''' <summary>Types an origin into a placement dialog (CtlPlacement) and accepts it.</summary>
    Private Shared Sub PlaceAt(ByVal d As Form, ByVal x As String, ByVal y As String, ByVal z As String)
        Dim c = UI.Member(d, "ctlPlace")
        UI.Type(c, "txtStockLocationX", x) : UI.Type(c, "txtStockLocationY", y) : UI.Type(c, "txtStockLocationZ", z)
        UI.Type(c, "txtAxisZ", "1") : UI.Type(c, "txtRefX", "1")
        Press(d, "OK")
    End Sub

    <Fact>
    Public Sub InsertsGoWhereTheSelectionSays()
        OnDesign("plate.stpnc", Sub(t)
                   Dim f = Data().oFind
                   t.Editable = True
                   ' Insert Workplan after the selected step "Face plate" (#4) of "Side 1" (#3).
                   SelectNode(t, 4)
                   Item(t, "tb_new_wkplan").PerformClick()
                   Dim wp = Kids(3)(1)
                   Assert.Equal("WORKPLAN", f.GetExecutableType(wp))
                   Assert.Equal(Steps(3), NodeIds(t.FindNodeForID(3)))
                   Assert.Equal(wp, t.SelectedExec())
                   ' Insert Selective on the project: first in the main workplan.
                   Tv(t).SelectedNode = Tv(t).Nodes(0)
                   Item(t, "tb_new_selective").PerformClick()
                   Dim sel = Kids(2)(0)
                   Assert.Equal("SELECTIVE", f.GetExecutableType(sel))
                   Assert.Equal(Steps(2), NodeIds(t.FindNodeForID(2)))
                   ' Insert Workingstep on a workplan: first in it.
                   SelectNode(t, 3)
                   Item(t, "tb_new_ws").PerformClick()
                   Dim ws = Kids(3)(0)
                   Assert.Equal("New Workingstep", f.GetExecutableName(ws))
                   Assert.True(f.IsWorkingstep(ws))
                   Assert.Equal(Steps(3), NodeIds(t.FindNodeForID(3)))
                   ' Insert NC Function after "Mill slot" (#6), each kind: the tree then shows them.
                   Dim kinds = {"optPPrint", "optExtFn", "optOptStop", "optProgStop", "optHome"}
                   Dim types = {"DISPLAY_MESSAGE", "EXTENDED_NC_FUNCTION", "OPTIONAL_STOP", "PROGRAM_STOP", "RETURN_HOME"}
                   Dim fns As New List(Of Long)
                   For i = 0 To 4
                       SelectNode(t, 6)
                       Item(t, "tb_new_ncfunc").PerformClick()
                       Dim d = Shown(Of DlgMakeNCFunc)()
                       CType(UI.Member(d, kinds(i)), RadioButton).Checked = True
                       CType(UI.Member(d, "pickInsert"), ComboBox).SelectedIndex = 1
                       d.txtPPrint.Text = "Check the slot"
                       d.txtExtFn.Text = "M60"
                       d.OK_Button.PerformClick()
                       fns.Add(t.SelectedExec())
                       Assert.Equal(types(i), f.GetExecutableType(fns(i)))
                       Assert.Equal(Kids(3).IndexOf(6) + 1, Kids(3).IndexOf(fns(i)))
                   Next
                   Assert.Equal(Kids(3), NodeIds(t.FindNodeForID(3)))
                   Assert.Equal({"Check the slot", "M60", "OPTIONAL_STOP"}, fns.Take(3).Select(Function(x) t.FindNodeForID(x).Text))
                   ' No kind ticked: a message, and nothing is inserted.
                   SelectNode(t, 6)
                   Item(t, "tb_new_ncfunc").PerformClick()
                   Dim none = Shown(Of DlgMakeNCFunc)()
                   none.optHome.Checked = False
                   Dim before = Kids(3).Count
                   Dim msgs = UI.Said(Sub(d) Press(d, "OK"), Sub() none.OK_Button.PerformClick())
                   Assert.Contains("Unknown NC Function type - could not create", msgs.Single())
                   Assert.Equal(before, Kids(3).Count)
                   ' With no frame definition yet, the compensation dialog opens with an empty
                   ' reference list.
                   SelectNode(t, 4)
                   Item(t, "tb_new_compws").PerformClick()
                   Dim noFrame = Shown(Of DlgMakeCompWS)()
                   Assert.Equal(0, CType(UI.Member(noFrame, "cbRef"), ComboBox).Items.Count)
                   noFrame.Close()
                   ' Insert Frame Definition after "Face plate" (#4) from three picked faces, then a
                   ' compensation workingstep in the setup "Side 1" (#3) that refers to it.
                   SelectNode(t, 4)
                   Item(t, "tb_new_frame").PerformClick()
                   Dim c = Shown(Of DlgMakeCompWS)()
                   UI.PickFace(60) : UI.PickFace(61) : UI.PickFace(62)
                   CType(UI.Member(c, "OKButton"), Button).PerformClick()
                   Dim frame = t.SelectedExec()
                   Assert.Equal(Kids(3).IndexOf(4) + 1, Kids(3).IndexOf(frame))
                   Dim f1, f2, f3 As Long
                   Assert.Equal(3L, Data().oTol.CompensationWorkingstepGetMeasurementCornerNominalFaces(frame, f1, f2, f3))
                   Assert.Equal({60L, 61L, 62L}, {f1, f2, f3})
                   Item(t, "tb_new_compws").PerformClick()
                   c = Shown(Of DlgMakeCompWS)()
                   UI.PickFace(63) : UI.PickFace(61) : UI.PickFace(62)
                   CType(UI.Member(c, "OKButton"), Button).PerformClick()
                   Dim comp = t.SelectedExec()
                   Assert.Equal(Kids(3).IndexOf(frame) + 1, Kids(3).IndexOf(comp))
                   Assert.True(f.IsCompensationWorkingstep(comp))
                   Data().oTol.CompensationWorkingstepGetMeasurementCornerFrameNominalFaces(comp, f1, f2, f3)
                   Assert.Equal({60L, 61L, 62L}, {f1, f2, f3})
                   Assert.Equal(Kids(3), NodeIds(t.FindNodeForID(3)))
               End Sub)
    End Sub

    <Fact>
    Public Sub EditsReorderAndRename()
        OnDesign("plate.stpnc", Sub(t)
                   Dim f = Data().oFind
                   ' Edit Workplan unlocks the editing buttons and dropping.
                   Assert.False(Item(t, "tb_delete").Enabled)
                   Item(t, "tb_editable").PerformClick()
                   Assert.True(Item(t, "tb_delete").Enabled And Tv(t).AllowDrop)
                   ' Rename with Enter, and with the menu.
                   SelectNode(t, 4)
                   Raise(t, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
                   Dim edit = Tv(t).Controls.OfType(Of TextBox)().Single()
                   edit.Text = "Face top"
                   t.FindNodeForID(4).EndEdit(False)
                   MenuClick(t, 6, "pop_edit_name")
                   edit.Text = "Slot"
                   t.FindNodeForID(6).EndEdit(False)
                   Assert.Equal({"Face top", "Slot"}, {f.GetExecutableName(4), f.GetExecutableName(6)})
                   Assert.Equal({"Face top", "Slot"}, t.FindNodeForID(3).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
                   ' Move Up, then Down.
                   SelectNode(t, 6)
                   Item(t, "tb_up").PerformClick()
                   Assert.Equal({6L, 4L}, Kids(3))
                   Assert.Equal(Kids(3), NodeIds(t.FindNodeForID(3)))
                   Item(t, "tb_down").PerformClick()
                   Assert.Equal({4L, 6L}, Kids(3))
                   Assert.Equal(Kids(3), NodeIds(t.FindNodeForID(3)))
                   ' Drag the probing step (#11) on to "Side 1" (#3): it goes first in it.
                   Assert.Equal(DragDropEffects.Move, Drop(t, 11, 3))
                   Assert.Equal({11L, 4L, 6L}, Kids(3))
                   Assert.Equal(Kids(3), NodeIds(t.FindNodeForID(3)))
                   ' Nor into its own subtree: "Side 1" dropped on its step "Face plate" stays.
                   Drop(t, 3, 4)
                   Assert.Equal({11L, 4L, 6L}, Kids(3))
                   Assert.Equal(Steps(2), NodeIds(t.FindNodeForID(2)))
                   Assert.Equal(Kids(3), NodeIds(t.FindNodeForID(3)))
                   ' Enable/Disable: untick "Slot" (#6) as a click on its box does, then tick it.
                   Item(t, "tb_enable").PerformClick()
                   Assert.True(Tv(t).CheckBoxes)
                   For Each enabled In {False, True}
                       Dim n = t.FindNodeForID(6)
                       n.Checked = enabled
                       Dim check = GetType(CtlExecTree).GetMethod("EnableBox_AfterCheck", Flags)
                       check.Invoke(t, {Tv(t), New TreeViewEventArgs(n, TreeViewAction.ByMouse)})
                       Assert.Equal(enabled, Data().oApt.GetCNCexportExecIsEnabled(6))
                   Next
                   ' Merge Next on "spot drill A" (#9), Merge All on "Face top" (#4): the steps
                   ' after them are taken in, with their toolpaths.
                   SelectNode(t, 9)
                   Item(t, "tb_merge_next").PerformClick()
                   Assert.Equal({9L}, Kids(8))
                   SelectNode(t, 4)
                   Item(t, "tb_merge_all").PerformClick()
                   Assert.Equal({11L, 4L}, Kids(3))
                   Assert.Equal(2L, f.GetWorkingstepPathCount(4))
                   Assert.Equal(4L, t.SelectedExec())
                   Assert.Equal(Kids(3), NodeIds(t.FindNodeForID(3)))
                   ' Change to Selective, then back to Workplan, from the menu.
                   MenuClick(t, 3, "pop_to_selective")
                   Assert.True(f.IsSelective(3))
                   Assert.Equal("SELECTIVE", CStr(t.SelectedNode().Tag))
                   MenuClick(t, 3, "pop_to_workplan")
                   Assert.True(f.IsWorkplan(3))
                   Assert.Equal("WORKPLAN_WITH_SETUP", CStr(t.SelectedNode().Tag))
                   ' Delete from the toolbar and from the menu, each asking first.
                   SelectNode(t, 4)
                   Dim asked = UI.Said(Sub(d) Press(d, "Yes"), Sub() Item(t, "tb_delete").PerformClick())
                   Assert.Equal({"Delete executable 'Face top'?"}, asked)
                   Assert.Equal({11L}, Kids(3))
                   Assert.Equal(Kids(3), NodeIds(t.FindNodeForID(3)))
                   Assert.Equal(11L, t.SelectedExec())
                   UI.Answering(Sub(d) Press(d, "Yes"), Sub() MenuClick(t, 8, "pop_delete"))
                   Assert.False(f.IsSelective(8))
                   Assert.Null(t.FindNodeForID(8))
                   Assert.Equal(Steps(2), NodeIds(t.FindNodeForID(2)))
               End Sub)
    End Sub

    <Fact>
    Public Sub SetupToolpathAndFixturePlacements()
        OnDesign("bracket.stpnc", Sub(t)
                   Dim a = Data().oApt
                   t.Editable = True
                   ' Setup Placement of "Roughing" (#3): added from the menu, then modified and
                   ' deleted from the toolbar.
                   MenuClick(t, 3, "pop_edit_setup")
                   Dim s = Shown(Of DlgSetup)()
                   s.optCoords.Checked = True
                   UI.Type(s, "txtStockLocationX", "10")
                   Press(s, "Add")
                   Assert.Equal({10, 0, 0, 0, 0, 1, 1, 0, 0}, Placement(AddressOf a.WorkplanSetupGet, 3))
                   Assert.Equal("WORKPLAN_WITH_SETUP", CStr(t.FindNodeForID(3).Tag))
                   SelectNode(t, 3)
                   Item(t, "tb_edit_setup").PerformClick()
                   s = Shown(Of DlgSetup)()
                   s.optCoords.Checked = True
                   UI.Type(s, "txtStockLocationY", "5")
                   Press(s, "Modify")
                   Assert.Equal({10, 5, 0, 0, 0, 1, 1, 0, 0}, Placement(AddressOf a.WorkplanSetupGet, 3))
                   Item(t, "tb_edit_setup").PerformClick()
                   Press(Shown(Of DlgSetup)(), "Delete")
                   Assert.False(Data().oFind.IsWorkplanWithSetup(3))
                   Assert.Equal("WORKPLAN", CStr(t.FindNodeForID(3).Tag))
                   ' Toolpath Placement of "Face top" (#4).
                   MenuClick(t, 4, "pop_edit_pathplace")
                   Dim p = Shown(Of DlgPlacement)(), c = UI.Member(p, "ctlPlace")
                   ' Never placed: the origin with the standard axes.
                   Assert.Equal({"0", "0", "1", "1", "0", "0"}, {"txtAxisX", "txtAxisY", "txtAxisZ", "txtRefX", "txtRefY", "txtRefZ"}.Select(Function(b) CStr(UI.Member(c, b).Text)))
                   PlaceAt(p, "1", "2", "3")
                   Assert.Equal({1, 2, 3, 0, 0, 1, 1, 0, 0}, Placement(AddressOf Data().oFind.GetWorkingstepToolpathOrientation, 4))
                   ' The fixture's machine mount and workpiece mount references of the main workplan.
                   UI.Answering(Sub(d) PlaceAt(d, "4", "5", "6"), Sub() MenuClick(t, 2, "pop_fixture_mountref"))
                   UI.Answering(Sub(d) PlaceAt(d, "7", "8", "9"), Sub() MenuClick(t, 2, "pop_fixture_wkpcref"))
                   Assert.Equal({4, 5, 6, 0, 0, 1, 1, 0, 0}, Placement(AddressOf a.WorkplanSetupFixtureMountGet, 2))
                   Assert.Equal({7, 8, 9, 0, 0, 1, 1, 0, 0}, Placement(AddressOf a.WorkplanSetupFixtureWorkpieceGet, 2))
               End Sub)
    End Sub

    <Fact>
    Public Sub AssignmentsPropertiesFeedsAndStrl()
        OnDesign("plate.stpnc", Sub(t)
                   Dim f = Data().oFind
                   ' Workpiece and tool assignments of "Face plate" (#4).
                   MenuClick(t, 4, "pop_edit_execparts")
                   Dim parts = Shown(Of DlgExecParts)()
                   CType(UI.Member(parts, "lstToBe"), CtlWorkpiecePick).SelectedWorkpiece = 42
                   Press(parts, "OK")
                   Assert.Equal(42L, f.GetExecutableWorkpieceToBe(4))
                   MenuClick(t, 4, "pop_edit_exectool")
                   Dim tool = Shown(Of DlgExecTool)()
                   tool.chkCompat.Checked = False
                   CType(UI.Member(tool, "lstTool"), CtlToolPick).SelectedTool = 21
                   Press(tool, "OK")
                   Assert.Equal(21L, f.GetWorkingstepTool(4))
                   ' Workpiece properties and machine parameters of "Side 1" (#3).
                   UI.Answering(Sub(d)
                                 UI.Type(CType(d, DlgPropsExecWorkpiece).rawparams, "txtMaterial", "Brass")
                                 Press(d, "OK")
                             End Sub, Sub() MenuClick(t, 3, "pop_workpieceprops"))
                   Assert.Equal("Brass", f.GetMaterialName(f.GetExecutableWorkpieceAsIs(3)))
                   ' OK with nothing edited leaves the design unchanged.
                   Data().Save()
                   UI.Answering(Sub(d) Press(d, "OK"), Sub() MenuClick(t, 3, "pop_machparams"))
                   Assert.False(Data().HasChanges())
                   UI.Answering(Sub(d)
                                 UI.Type(d, "txtFeed", "250")
                                 Press(d, "OK")
                             End Sub, Sub() MenuClick(t, 3, "pop_machparams"))
                   Assert.Equal(250.0, f.GetMachineParametersFeedrate(3))
                   ' Feature Properties of a workingstep: its feature.
                   MenuClick(t, 4, "pop_properties")
                   Dim info = Shown(Of dlgFeatureInfo)()
                   Assert.Equal(50L, CLng(UI.Member(info, "nFeatureID")))
                   info.Close()
                   ' Optimize Feeds and Base Feed Only.
                   UI.Answering(Sub(d) Press(d, "OK"), Sub() MenuClick(t, 3, "pop_optimize_feeds"))
                   Assert.True(Data().HasChanges())
                   Dim active = Data().oApt.GetCNCexportExecSpeedprofileActive(6)
                   MenuClick(t, 6, "pop_base_feed")
                   Assert.NotEqual(active, Data().oApt.GetCNCexportExecSpeedprofileActive(6))
                   ' Edit STRL: the node shows as a link; then Follow STRL Link opens what it names.
                   UI.Answering(Sub(d)
                                 UI.Type(d, "txtVal", "bracket.stpnc?wp=2&ws=13&tp=0&t=0")
                                 Press(d, "OK")
                             End Sub, Sub() MenuClick(t, 4, "pop_edit_strl"))
                   Assert.Equal("bracket.stpnc?wp=2&ws=13&tp=0&t=0", Data().oApt.SetNameGetSTRL(4))
                   Assert.Equal(Drawing.Color.Blue, t.FindNodeForID(4).ForeColor)
                   ' Create Initial Shape of "Side 1": a block of its own.
                   MenuClick(t, 3, "pop_raw_create")
                   Dim raw = Shown(Of DlgCreateRawpiece)()
                   Dim asis = f.GetExecutableWorkpieceAsIs(3)
                   raw.XPadMax.Text = "seven"
                   Assert.Equal({"Invalid Value"}, UI.Said(Sub(d) Press(d, "OK"), Sub() raw.OK_Button.PerformClick()))
                   Assert.True(raw.Visible)
                   Assert.Equal(asis, f.GetExecutableWorkpieceAsIs(3))
                   raw.XPadMax.Text = "7"
                   raw.OK_Button.PerformClick()
                   Dim b(5) As Double
                   Assert.True(f.GetWorkpieceBlock(f.GetExecutableWorkpieceAsIs(3), b(0), b(1), b(2), b(3), b(4), b(5)))
                   Assert.Equal(7.0, b(0) + b(3))
                   ' Show NC Functions.
                   MenuClick(t, 3, "pop_ncfuncs")
                   Assert.Equal(Kids(2), NodeIds(t.FindNodeForID(2)))
                   MenuClick(t, 3, "pop_ncfuncs")
                   Assert.Equal(Steps(2), NodeIds(t.FindNodeForID(2)))
                   UI.Answering(Sub(d) Press(d, "No"), Sub() MenuClick(t, 4, "pop_follow_strl"))
                   Assert.Equal("Bracket", f.GetProjectName())
                   Assert.Equal(13L, t.SelectedExec())
               End Sub)
    End Sub

    <Fact>
    Public Sub CompensationAndFaces()
        ' A frame definition (#3) and a compensation workingstep (#4) measured on the machine:
        ' their evaluated faces come from the probe, so the design holds them.
        File.WriteAllLines(Path.Combine(Folder(), "comp.stpnc"), {"STEPNC-STANDIN 1",
            "1 | project | PROJECT | 0 | Comp | MainWorkplan=#2 | Units=mm",
            "2 | exec | WORKPLAN | 1 | Main Workplan | WorkpieceToBe=#40 | Setup=0,0,0,0,0,1,1,0,0",
            "3 | exec | COMPENSATION_WORKINGSTEP | 2 | Frame | IsFrameDefinition=1 | NominalFaces=#60,#61,#62 | EvaluatedFaces=#63,#64,#65",
            "4 | exec | COMPENSATION_WORKINGSTEP | 2 | Compensate | FrameDefinition=#3 | NominalFaces=#61,#62,#63 | EvaluatedFaces=#64,#65,#60",
            "5 | exec | MACHINING_WORKINGSTEP | 2 | Finish",
            "40 | workpiece | part | 1 | Part"})
        OnDesign("comp.stpnc", Sub(t)
                   Dim tol = Data().oTol
                   ' Apply Compensation, then Remove Compensation.
                   MenuClick(t, 4, "pop_apply_comp")
                   Assert.True(tol.CompensationWorkingstepIsApplied(4))
                   Assert.Equal(55, t.FindNodeForID(4).ImageIndex)
                   MenuClick(t, 4, "pop_apply_comp")
                   Assert.False(tol.CompensationWorkingstepIsApplied(4))
                   Assert.Equal(56, t.FindNodeForID(4).ImageIndex)
                   ' The four Highlight items name the faces they colour.
                   Dim status = UI.MainForm().ctlExplore.StatusLabel
                   For Each kind In {"nominal:61 62 63", "evaluated:64 65 60", "frame_nominal:60 61 62", "frame_evaluated:63 64 65"}
                       Dim faces = kind.Split(":"c)(1).Split(" "c)
                       MenuClick(t, 4, "pop_show_" & kind.Split(":"c)(0) & "_faces")
                       Assert.Equal(String.Format("Face1 = #{0}, Face2 = #{1}, Face3 = #{2}", faces), status.Text)
                   Next
                   ' Edit Faces of the compensation workingstep: its first corner face picked again.
                   MenuClick(t, 4, "pop_edit_faces")
                   Dim comp = Shown(Of DlgFaceManageComp)()
                   UI.PickFace(65)
                   Press(comp, "OK")
                   Dim f1, f2, f3 As Long
                   tol.CompensationWorkingstepGetMeasurementCornerNominalFaces(4, f1, f2, f3)
                   Assert.Equal({65L, 62L, 63L}, {f1, f2, f3})
                   ' Edit Faces of a workingstep: a picked face is added to it.
                   MenuClick(t, 5, "pop_edit_faces")
                   Dim manage = Shown(Of DlgFaceManage)()
                   UI.PickFace(61)
                   Press(manage, "Done")
                   Assert.Equal(61L, Data().oFind.GetFeatureFaceNext(5, 0))
               End Sub)
    End Sub

    ''' <summary>
    ''' Where Insert NC Function puts a stop (FindInsertBefore/After/AtStart/AtEnd), by what has
    ''' the focus: a step, a workplan, nothing, a step of a selective.
    ''' </summary>
    <Fact>
    Public Sub InsertPlacesFollowTheFocus()
        OnDesign("plate.stpnc", Sub(t)
                   t.Editable = True
                   ' focus | Before, After, at Start, at End | workplan | place: "before id", "after id", first, last
                   For Each c In {"6|0|3|before 6", "6|1|3|after 6", "6|2|3|first", "6|3|3|last",
                                  "3|0|2|before 3", "3|1|2|after 3", "3|2|3|first", "3|3|3|last",
                                  "0|0|2|first", "0|1|2|last", "0|2|2|first", "0|3|2|last",
                                  "9|0|8|before 9", "9|2|2|first"}
                       Dim v = c.Split("|"c)
                       If v(0) = "0" Then Tv(t).SelectedNode = Tv(t).Nodes(0) Else SelectNode(t, CLng(v(0)))
                       Item(t, "tb_new_ncfunc").PerformClick()
                       Dim d = Shown(Of DlgMakeNCFunc)()
                       d.optProgStop.Checked = True
                       CType(UI.Member(d, "pickInsert"), ComboBox).SelectedIndex = CInt(v(1))
                       d.OK_Button.PerformClick()
                       Dim h = t.SelectedExec()
                       Dim k = Kids(CLng(v(2)))
                       Dim place = v(3).Split(" "c)
                       Dim expect = If(place(0) = "first", 0, If(place(0) = "last", k.Count - 1, k.IndexOf(CLng(place(1))) + If(place(0) = "after", 1, -1)))
                       Assert.True(expect = k.IndexOf(h), c)
                   Next
               End Sub)
    End Sub

    ''' <summary>What may move, merge or be dropped, and what stays while the plan is locked.</summary>
    <Fact>
    Public Sub WhatMayMoveOrMerge()
        OnDesign("plate.stpnc", Sub(t)
                   ' Locked: the editing buttons are off and Delete shows but cannot be clicked.
                   Assert.False(Item(t, "tb_up").Enabled Or Item(t, "tb_down").Enabled Or Tv(t).AllowDrop)
                   RightClick(t, 4).Close()
                   Assert.True(Item(t, "pop_delete").Available And Not Item(t, "pop_delete").Enabled)
                   t.Editable = True
                   ' The main workplan, its first step going up and its last shown step going down stay.
                   Dim main = Kids(2)
                   For Each c In {"2|tb_up", "3|tb_up", "11|tb_down", "2|tb_down"}
                       SelectNode(t, CLng(c.Split("|"c)(0)))
                       Item(t, c.Split("|"c)(1)).PerformClick()
                       Assert.Equal(main, Kids(2))
                   Next
                   ' A first step going up, and a last step going down, leave their workplan.
                   SelectNode(t, 4)
                   Item(t, "tb_up").PerformClick()
                   Assert.Equal({4L, 3L}, Kids(2).Take(2))
                   SelectNode(t, 6)
                   Item(t, "tb_down").PerformClick()
                   Assert.Equal({4L, 3L, 6L}, Kids(2).Take(3))
                   Assert.Empty(Kids(3))
                   Assert.Equal(Steps(2), NodeIds(t.FindNodeForID(2)))
                   ' Merging starts from a workingstep only.
                   For Each c In {"3|tb_merge_next", "2|tb_merge_all"}
                       SelectNode(t, CLng(c.Split("|"c)(0)))
                       Dim told = UI.Said(Sub(d) Press(d, "OK"), Sub() Item(t, c.Split("|"c)(1)).PerformClick())
                       Assert.Equal({"Please select a workingstep to start the merge"}, told)
                   Next
                   Assert.Equal({9L, 10L}, Kids(8))
                   ' Nothing is dropped on the project, nor into a selective.
                   Assert.Equal(DragDropEffects.None, Drop(t, 4, 1))
                   Drop(t, 4, 10)
                   Assert.Equal({9L, 10L}, Kids(8))
                   Assert.Equal(Kids(8), NodeIds(t.FindNodeForID(8)))
                   Assert.Equal(4L, Kids(2)(0))
               End Sub)
    End Sub
End Class
