''' <summary>
''' Drives Main's explorer control through its trees, tabs and play buttons. Tree fetches a named
''' panel's inner TreeView (treeVals). Workingsteps keeps the workplan tree's nodes whose Name, read
''' as an entity number, the Finder reports as a workingstep, in tree order. ShowsTab checks whether
''' a page is currently in tabsMain's TabPages, since pages are added and removed there rather than
''' hidden. The tests check that selection sets the focused executable, and how play, forward and
''' back move through the workingsteps.
''' </summary>
Public Class ExploreTests
    Private Shared Function Tree(ByVal m As Main, ByVal name As String) As TreeView
        Return UI.Member(UI.Member(m.ctlExplore, name), "treeVals")
    End Function

    Private Shared Function Workingsteps(ByVal m As Main) As List(Of TreeNode)
        Return UI.AllNodes(Tree(m, "treeWorkplans")).Where(Function(n) m.ctlExplore.Data.oFind.IsWorkingstep(Utilities.EntityStringToNumber(n.Name))).ToList()
    End Function

    Private Shared Function ShowsTab(ByVal m As Main, ByVal name As String) As Boolean
        Dim tabs As TabControl = UI.Member(m.ctlExplore, "tabsMain")
        Return tabs.TabPages.Contains(UI.Member(m.ctlExplore, name))
    End Function

    <Fact>
    Public Sub SelectingInTheTreesFocusesAndShowsTheTabs()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   m.OpenFile(FileTests.Sample("bracket.stpnc"))
                   ' The last workingstep is used so the focus visibly changes away from whatever
                   ' the file opened on.
                   Dim ws = Workingsteps(m).Last()
                   Tree(m, "treeWorkplans").SelectedNode = ws
                   Assert.Equal(Utilities.EntityStringToNumber(ws.Name), m.ctlExplore.Data.FocusExec)
                   Assert.True(ShowsTab(m, "tabTools"))
                   Dim tabs As TabControl = UI.Member(m.ctlExplore, "tabsProg")
                   tabs.SelectedTab = UI.Member(m.ctlExplore, "tabPartProp")
                   ' Tab changes only take effect once pending messages are pumped, so each switch
                   ' is followed by DoEvents.
                   Application.DoEvents()
                   Assert.False(ShowsTab(m, "tabTools"))
                   tabs.SelectedTab = UI.Member(m.ctlExplore, "tabWorkplans")
                   Application.DoEvents()
                   Assert.True(ShowsTab(m, "tabTools"))
               End Sub)
    End Sub

    <Fact>
    Public Sub PlayStopAndStepThroughTheWorkingsteps()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   m.OpenFile(FileTests.Sample("bracket.stpnc"))
                   Dim steps = Workingsteps(m)
                   Dim plans As TreeView = Tree(m, "treeWorkplans")
                   plans.SelectedNode = steps(0)
                   Dim fwd As Button = UI.Member(m.ctlExplore, "cmd_fwd")
                   UI.Click(m.ctlExplore, "cmd_play")
                   Assert.True(m.ctlExplore.MoveSimRunning())
                   ' Single stepping is disabled while the move simulation runs.
                   Assert.False(fwd.Enabled)
                   UI.Click(m.ctlExplore, "cmd_play")
                   Assert.False(m.ctlExplore.MoveSimRunning())
                   plans.SelectedNode = steps(0)
                   UI.Click(m.ctlExplore, "cmd_fwd")
                   Assert.Same(steps(1), plans.SelectedNode)
                   UI.Click(m.ctlExplore, "cmd_rev")
                   Assert.Same(steps(0), plans.SelectedNode)
                   ' Stepping with forward and back leaves the simulation check box disabled.
                   Assert.False(m.ctlExplore.chkSim.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub BackFromAWorkplanGoesToTheStepBeforeIt()
        ' "spot drill B" (#10) given a toolpath, so that the selective's own steps are ones Back
        ' could land on.
        UI.OnSample("plate.stpnc", Sub(m)
                                       Dim plans As TreeView = Tree(m, "treeWorkplans")
                                       ' Node names are entity references, so "#8" is the workplan
                                       ' selected and "#6" the workingstep Back is expected to
                                       ' land on.
                                       plans.SelectedNode = UI.AllNodes(plans).Single(Function(n) n.Name = "#8")
                                       UI.Click(m.ctlExplore, "cmd_rev")
                                       Assert.Equal("#6", plans.SelectedNode.Name)
                                   End Sub, "20 | path | CUTTER_LOCATION_TRAJECTORY | 10 | spot B" & vbLf)
    End Sub
End Class
