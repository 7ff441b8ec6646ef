''' <summary>
''' File > Import and Export other, and the import and export items of the workplan and tool
''' trees' context menus, run on fresh copies of the sample designs.
''' </summary>
Public Class ImportExportTests
    ' A new empty folder for the files a test writes or reads.
    Private Shared Function NewDir() As String
        ' The "N" format writes the Guid as 32 hex digits without hyphens, so each call makes a
        ' different folder under the temp path.
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "impexp-" & Guid.NewGuid().ToString("N"))).FullName
    End Function

    ''' <summary>
    ''' Runs a test on the UI thread on a fresh copy of a sample (beside a copy of the other, as an
    ''' STRL link names one from the other); the copy is saved at the end, so that the next test
    ''' to open a design is not asked whether to save this one.
    ''' </summary>
    Private Shared Sub OnDesign(ByVal name As String, ByVal work As Action(Of Main, String))
        UI.Run(Sub()
                   Dim dir = NewDir(), m = UI.MainForm()
                   For Each s In Directory.GetFiles(Path.Combine(Path.GetDirectoryName(GetType(Main).Assembly.Location), "samples"))
                       File.Copy(s, Path.Combine(dir, Path.GetFileName(s)))
                   Next
                   ' Opening is wrapped in an answer of "No", which declines a save prompt about a
                   ' design already loaded rather than letting it block the test.
                   UI.Answering(UI.Choosing("No"), Sub() m.OpenFile(Path.Combine(dir, name)))
                   Try
                       work(m, dir)
                   Finally
                       m.ctlExplore.Data.Save()
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' Shows a tree (treeWorkplans or treeToolProp) in its tab, right-clicks the node of an entity
    ''' and clicks an item of the context menu that shows.
    ''' </summary>
    Private Shared Sub MenuClick(ByVal m As Main, ByVal tree As String, ByVal nId As Long, ByVal item As String)
        ' Walks up from the tree's control to the TabPage that holds it and selects that page in
        ' its TabControl; the control must lie inside a TabPage.
        Dim ctl As Control = UI.Member(m.ctlExplore, tree), page As Control = ctl
        While Not TypeOf page Is TabPage
            page = page.Parent
        End While
        CType(page.Parent, TabControl).SelectedTab = page
        ' DoEvents lets the tab switch take effect, so the node bounds read below belong to a
        ' shown tree.
        Application.DoEvents()
        ' FindNodeForID is called late-bound by name, with the entity id as its only argument.
        Dim node As TreeNode = CallByName(ctl, "FindNodeForID", CallType.Method, nId)
        ' EnsureVisible scrolls and expands the tree so the node's Bounds lie in the visible area
        ' where the click is placed.
        node.EnsureVisible()
        Dim b = node.Bounds
        ' Raises a right mouse-down through Control's protected OnMouseDown, 4 pixels in from the
        ' node's left edge and at its vertical middle. For example, bounds at (20, 40) with height
        ' 16 give the point (24, 48); with \ as integer division, a height of 17 also adds 8.
        GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
            Invoke(UI.Member(ctl, "treeVals"), New Object() {New MouseEventArgs(MouseButtons.Right, 1, b.X + 4, b.Y + b.Height \ 2, 0)})
        Dim it As ToolStripItem = UI.Member(ctl, item)
        ' Available is false for an item hidden for this node, so the message names the missing
        ' item before any click happens.
        Assert.True(it.Available, item & " is shown")
        it.PerformClick()
        ' Closing mnu_pop afterwards keeps the menu from staying open into the next MenuClick.
        CType(UI.Member(ctl, "mnu_pop"), ContextMenuStrip).Close()
    End Sub

    ''' <summary>
    ''' Each export is answered with a path in the test folder, and the second line of the written
    ''' file, index 1, is checked; the CC1 export is then reopened to show that it still holds
    ''' Roughing.
    ''' </summary>
    <Fact>
    Public Sub ExportsWriteTheShapeOrDataAsked()
        OnDesign("bracket.stpnc", Sub(m, dir)
                                      UI.Answering(UI.Choosing(Path.Combine(dir, "part.stp")), Sub() UI.Click(m, "mnu_export_workpiece"))
                                      Assert.StartsWith("40 | workpiece | part | 1 | Bracket |", File.ReadAllLines(Path.Combine(dir, "part.stp"))(1))
                                      UI.Answering(UI.Choosing(Path.Combine(dir, "tool.stp")), Sub() MenuClick(m, "treeToolProp", 20, "pop_export_tool"))
                                      Assert.StartsWith("43 | workpiece | tool | 1 | EM10 shape |", File.ReadAllLines(Path.Combine(dir, "tool.stp"))(1))
                                      ' Points the ISO 13399 setting at the test folder, so that
                                      ' the export's iso13399-tools.txt is read from there.
                                      UserSettings.SaveString("ISO 13399 Tool Data", "Database Path", dir)
                                      UI.Answering(UI.Choosing("OK"), Sub() UI.Click(m, "mnu_export_iso13399"))
                                      Assert.Contains("| DR6.8 HSS |", File.ReadAllText(Path.Combine(dir, "iso13399-tools.txt")))
                                      UI.Answering(UI.Choosing(Path.Combine(dir, "cc1.stpnc")), Sub() UI.Click(m, "mnu_export_ap238cc1"))
                                      Assert.True(File.Exists(Path.Combine(dir, "cc1.stpnc")))
                                      m.OpenFile(Path.Combine(dir, "cc1.stpnc"))
                                      Assert.Contains("Roughing", UI.Names(m.ctlExplore.Data))
                                  End Sub)
    End Sub

    ''' <summary>
    ''' Imports empty files as executable 13's rawpiece and tool 21's shape, each named from its
    ''' file name without the .stp extension; generating the shape of tool 20 gives it the name EM10
    ''' carbide.
    ''' </summary>
    <Fact>
    Public Sub ShapeImportsPutTheShapeInItsRole()
        OnDesign("bracket.stpnc", Sub(m, dir)
                                      Dim d = m.ctlExplore.Data
                                      Dim stock = Path.Combine(dir, "new stock.stp"), cutter = Path.Combine(dir, "drill.stp")
                                      File.WriteAllText(stock, "")
                                      File.WriteAllText(cutter, "")
                                      UI.Answering(UI.Choosing(stock), Sub() UI.Click(m, "mnu_import_rawpiece"))
                                      Assert.Equal("new stock", d.oFind.GetWorkpieceName(d.oFind.GetExecutableWorkpieceAsIs(13)))
                                      UI.Answering(UI.Choosing(cutter), Sub() MenuClick(m, "treeWorkplans", 13, "pop_import_toolshape"))
                                      Assert.Equal("drill", d.oFind.GetWorkpieceName(d.oFind.GetToolProductID(21)))
                                      MenuClick(m, "treeToolProp", 20, "pop_generate_tool")
                                      Assert.Equal("EM10 carbide", d.oFind.GetWorkpieceName(d.oFind.GetToolProductID(20)))
                                      Assert.True(d.HasChanges())
                                  End Sub)
    End Sub

    <Fact>
    Public Sub ShapeImportCancelledOrOfAFileGoneLeavesTheDesign()
        OnDesign("bracket.stpnc", Sub(m, dir)
                                      Dim d = m.ctlExplore.Data
                                      ' cancel presses the first button whose text is Cancel on
                                      ' whatever form comes up.
                                      Dim cancel = Sub(f As Form) UI.AllControls(f).OfType(Of Button)().First(Function(b) b.Text = "Cancel").PerformClick()
                                      UI.Answering(cancel, Sub() MenuClick(m, "treeWorkplans", 2, "pop_fixture_shape"))
                                      ' A file no longer there once chosen is not read, and the program says so.
                                      Dim gone = Path.Combine(dir, "gone.stp"), shown As New List(Of String)
                                      File.WriteAllText(gone, "")
                                      UI.Answering(Sub(f)
                                                       shown.Add(f.Text)
                                                       ' The first form, the file dialog, is answered with
                                                       ' gone, and the file is deleted straight after, so
                                                       ' the second form is the message about it, closed
                                                       ' with OK. File.Delete does not throw for a missing
                                                       ' file, so running it again after the second form
                                                       ' does no harm.
                                                       UI.Choosing(If(shown.Count = 1, gone, "OK"))(f)
                                                       File.Delete(gone)
                                                   End Sub, Sub() MenuClick(m, "treeWorkplans", 2, "pop_fixture_shape"))
                                      Assert.Equal({"Import Fixture", "Import Fixture"}, shown)
                                      ' Neither the cancelled dialog nor the deleted file replaced
                                      ' the fixture of executable 2, and no change was recorded.
                                      Assert.Equal("Vise jaws", d.oFind.GetWorkpieceName(d.oApt.GetExecutableWorkpieceFixture(2)))
                                      Assert.False(d.HasChanges())
                                  End Sub)
    End Sub

    ''' <summary>
    ''' A Fanuc import of an empty file marks the design as changed while Roughing remains; the ISO
    ''' 13399 import copies the saved folder setting into strISO13399Dir.
    ''' </summary>
    <Fact>
    Public Sub ProgramImportsReadTheFileOrFolderChosenAndReload()
        OnDesign("bracket.stpnc", Sub(m, dir)
                                      Dim d = m.ctlExplore.Data, nc = Path.Combine(dir, "part.nc")
                                      File.WriteAllText(nc, "")
                                      UI.Answering(UI.Choosing(nc), Sub() UI.Click(m, "mnu_import_fanuc"))
                                      Assert.True(d.HasChanges())
                                      Assert.Contains("Roughing", UI.Names(d))
                                      UserSettings.SaveString("ISO 13399 Tool Data", "Database Path", dir)
                                      UI.Answering(UI.Choosing("OK"), Sub() UI.Click(m, "mnu_import_iso13399"))
                                      Assert.Equal(dir, d.strISO13399Dir)
                                  End Sub)
    End Sub

    <Fact>
    Public Sub StrlImportsCopyFromTheLinkedDesign()
        ' Plate's "Mill slot" (#6) links to bracket's "Finish pocket" (#11).
        OnDesign("plate.stpnc", Sub(m, dir)
                                    Dim d = m.ctlExplore.Data, has As Boolean
                                    MenuClick(m, "treeWorkplans", 6, "pop_import_workpieces")
                                    Assert.Equal("Bracket", d.oFind.GetWorkpieceName(d.oFind.GetExecutableWorkpieceToBe(6)))
                                    Assert.Equal("Vise jaws", d.oFind.GetWorkpieceName(d.oApt.GetExecutableWorkpieceFixture(6)))
                                    MenuClick(m, "treeWorkplans", 6, "pop_import_toolparams")
                                    ' has is set by each getter; the taper angle comes back with
                                    ' has False, so it stays unset after the tool parameters
                                    ' import.
                                    Assert.Equal(10.0, d.oFind.GetToolDiameter(20, has))
                                    Assert.Equal("10", d.oFind.GetToolNumber(20, has))
                                    d.oFind.GetToolTaperAngle(20, has)
                                    Assert.False(has)
                                    Assert.Equal("EM10 shape", d.oFind.GetWorkpieceName(d.oFind.GetToolProductID(20)))
                                    MenuClick(m, "treeWorkplans", 6, "pop_import_workstep")
                                    Assert.Equal("EM10 carbide", d.oFind.GetToolIdentifier(d.oFind.GetWorkingstepTool(6)))
                                    Assert.Equal("pocket", d.oFind.GetFeatureName(d.oFind.GetWorkingstepProcessFeature(6)))
                                    Assert.Equal(1L, d.oFind.GetWorkingstepPathCount(6))
                                    Assert.True(d.HasChanges())
                                End Sub)
    End Sub

    <Fact>
    Public Sub StrlImportOfALinkNotThereLeavesTheDesign()
        OnDesign("plate.stpnc", Sub(m, dir)
                                    Dim d = m.ctlExplore.Data
                                    ' Points executable 6's STRL at gone.stpnc, a file name that
                                    ' is not in the test folder, so the link cannot be followed.
                                    d.oApt.SetNameSTRL(6, "gone.stpnc?wp=2&ws=11")
                                    Dim shown As String = Nothing
                                    UI.Answering(Sub(f)
                                                     shown = f.Text
                                                     UI.Choosing("OK")(f)
                                                 End Sub, Sub() MenuClick(m, "treeWorkplans", 6, "pop_import_workstep"))
                                    ' The failed import shows an "Import from STRL" message and
                                    ' leaves workingstep 6's tool at 20 with no changes recorded.
                                    Assert.Equal("Import from STRL", shown)
                                    Assert.Equal(20L, d.oFind.GetWorkingstepTool(6))
                                    Assert.False(d.HasChanges())
                                End Sub)
    End Sub
End Class
