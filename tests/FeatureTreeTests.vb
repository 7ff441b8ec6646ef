''' <summary>
''' The Features tree and the "for WS" lists on the plate sample: browsing features, feature
''' properties and probe results.
''' </summary>
Public Class FeatureTreeTests
    ''' <summary>
    ''' Ties the feature list and the tree together both ways: the node selected in the tree decides
    ''' which features the list holds, and an item selected in the list moves the explorer's focus
    ''' feature and the tree's selection.
    ''' </summary>
    <Fact>
    Public Sub FeaturePickedInTheListIsSelectedInTheTree()
        UI.OnSample("plate.stpnc", Sub(m)
                                       Dim tree = UI.ShowTab(m, "treeFeatureProp"), tv As TreeView = UI.Member(tree, "treeVals")
                                       Dim list As ListView = UI.Member(UI.ShowTab(m, "lstFeats"), "lstFeats")
                                       ' With #11 selected, the list must hold exactly one item,
                                       ' #51; comparing the whole sequence to a one-element array
                                       ' also fails on any extra item.
                                       tv.SelectedNode = UI.NodeOf(tree, "#11")
                                       Assert.Equal({"#51"}, list.Items.Cast(Of ListViewItem)().Select(Function(i) i.Name))
                                       ' Selecting the list item, not the tree node, is what must
                                       ' set the focus feature to 51 and select the #51 node,
                                       ' whose Tag reads FEATURE.
                                       list.Items(0).Selected = True
                                       Assert.Equal(51L, m.ctlExplore.Data.FocusFeature)
                                       Assert.Equal({"#51", "FEATURE"}, {tv.SelectedNode.Name, CStr(tv.SelectedNode.Tag)})
                                       ' The list keeps the workingstep's features.
                                       Assert.Equal(1, list.Items.Count)

                                       ' Browsing on to another feature leaves the list with no workingstep to show.
                                       tv.SelectedNode = UI.NodeOf(tree, "#52")
                                       ' The focus feature still follows the tree here, so it
                                       ' reads 52 even though the list is emptied.
                                       Assert.Equal(52L, m.ctlExplore.Data.FocusFeature)
                                       Assert.Equal(0, list.Items.Count)
                                   End Sub)
    End Sub

    ''' <summary>
    ''' Opens the feature info dialog twice, once by double-clicking a list item and once through
    ''' the tree's context menu, and checks the name and first position row each time.
    ''' </summary>
    <Fact>
    Public Sub FeaturePropertiesFromTheListAndTheTree()
        UI.OnSample("plate.stpnc", Sub(m)
                                       Dim tree = UI.ShowTab(m, "treeFeatureProp")
                                       Dim list As ListView = UI.Member(UI.ShowTab(m, "lstFeats"), "lstFeats")
                                       UI.Member(tree, "treeVals").SelectedNode = UI.NodeOf(tree, "#6")
                                       ' FocusedItem is set before the double click so the event
                                       ' has an item to work on; OnDoubleClick is a protected
                                       ' Control method, hence the private call.
                                       list.FocusedItem = list.Items(0)
                                       UI.CallPrivate(list, "OnDoubleClick", EventArgs.Empty)
                                       ' Single() fails when no dialog or more than one is open,
                                       ' which is why this one is closed before the context menu
                                       ' opens the next.
                                       Dim info = Application.OpenForms.OfType(Of DlgFeatureInfo)().Single()
                                       Assert.Equal("#51 (SLOT)", UI.Member(info, "lblName").Text)
                                       Assert.Equal("center slot", UI.Member(info, "grid_pos").Rows(0).Cells(1).Value)
                                       info.Close()

                                       UI.PopClick(tree, UI.NodeOf(tree, "#52"), "pop_properties")
                                       Assert.False(UI.Member(tree, "pop_edit").Visible)
                                       info = Application.OpenForms.OfType(Of DlgFeatureInfo)().Single()
                                       Assert.Equal("#52 (ROUND_HOLE)", UI.Member(info, "lblName").Text)
                                       Assert.Equal("spot", UI.Member(info, "grid_pos").Rows(0).Cells(1).Value)
                                   End Sub)
    End Sub

    <Fact>
    Public Sub EvaluatesProbeResults()
        UI.OnSample("plate.stpnc", Sub(m)
                                       Dim plans = UI.ShowTab(m, "treeWorkplans")
                                       UI.Member(plans, "treeVals").SelectedNode = UI.NodeOf(plans, "#11")
                                       Dim probe = UI.ShowTab(m, "lstProbe")
                                       Dim ops = DirectCast(UI.Member(probe, "lstOps"), ListView).Items.Cast(Of ListViewItem)()
                                       ' Skip(1) drops the first cell and the filter drops cells
                                       ' starting with "(", which leaves the name and the two
                                       ' values in column order.
                                       Assert.Equal({"probe slot width", "0.502", "0.5"}, ops.Single().SubItems.Cast(Of ListViewItem.ListViewSubItem)().Skip(1).Where(Function(c) Not c.Text.StartsWith("(")).Select(Function(c) c.Text))
                                       Dim tol = DirectCast(UI.Member(UI.Member(probe, "lstTols"), "lstTols"), ListView).Items.Cast(Of ListViewItem)().Single()
                                       Assert.Equal("#73", tol.Name)
                                       ' The colour is checked before the click, so the green
                                       ' below can only come from cmdEvalTol.
                                       Assert.False(tol.ForeColor = Drawing.Color.Green)
                                       UI.Member(probe, "cmdEvalTol").PerformClick()
                                       Assert.Equal(Drawing.Color.Green, tol.ForeColor)
                                       Assert.True(tol.Font.Bold)
                                   End Sub)
    End Sub
End Class
