Public Class ImportExportTests
    Private Shared Function Sample(ByVal name As String) As String
        Return Path.Combine(Path.GetDirectoryName(GetType(ImportExportTests).Assembly.Location), "samples", name)
    End Function

    ' A new empty folder for the files a test writes or reads.
    Private Shared Function NewDir() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "impexp-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    ' Opens a sample design in place of the one open, unsaved.
    Private Shared Function Open(ByVal sample As String) As STEPNCExplorer.Main
        Dim m = UI.MainForm()
        UI.Answering(UI.Choosing("No"), Sub() m.OpenFile(ImportExportTests.Sample(sample)))
        Return m
    End Function

    ' Shows a tree (treeWorkplans or treeToolProp) and points its context menu at an entity's
    ' node, as a right click on it does.
    Private Shared Function Tree(ByVal m As STEPNCExplorer.Main, ByVal name As String, ByVal nId As Long) As Object
        Dim ctl = UI.Member(m.ctlExplore, name)
        Dim page As Control = ctl
        While Not TypeOf page Is TabPage
            page = page.Parent
        End While
        CType(page.Parent, TabControl).SelectedTab = page
        Dim node As TreeNode = ctl.FindNodeForID(nId)
        Assert.NotNull(node)
        ctl.GetType().GetField("ContextNode", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(ctl, node)
        Return ctl
    End Function

    <Fact>
    Public Sub ExportsWriteTheShapeOrDataAsked()
        UI.Run(Sub()
                   Dim m = Open("bracket.stpnc")
                   Dim dir = NewDir()
                   UI.Answering(UI.Choosing(Path.Combine(dir, "part.stp")), Sub() UI.Click(m, "ExportWorkpiece_Click"))
                   Assert.StartsWith("40 | workpiece | part | 1 | Bracket |", File.ReadAllLines(Path.Combine(dir, "part.stp"))(1))
                   Dim tools = Tree(m, "treeToolProp", 20)
                   UI.Answering(UI.Choosing(Path.Combine(dir, "tool.stp")), Sub() UI.Click(tools, "pop_export_tool_Click"))
                   Assert.StartsWith("43 | workpiece | tool | 1 | EM10 shape |", File.ReadAllLines(Path.Combine(dir, "tool.stp"))(1))
                   UI.Answering(UI.Choosing(Path.Combine(dir, "cc1.stpnc")), Sub() UI.Click(m, "mnu_export_ap238cc1_Click"))
                   m.OpenFile(Path.Combine(dir, "cc1.stpnc"))
                   Assert.Contains("Roughing", UI.Names(m.ctlExplore.Data))
                   UserSettings.SaveString("ISO 13399 Tool Data", "Database Path", dir)
                   UI.Answering(UI.Choosing("OK"), Sub() UI.Click(m, "Export13399_Click"))
                   Assert.Contains("| DR6.8 HSS |", File.ReadAllText(Path.Combine(dir, "iso13399-tools.txt")))
               End Sub)
    End Sub

    <Fact>
    Public Sub ShapeImportsPutTheShapeInItsRole()
        UI.Run(Sub()
                   Dim m = Open("bracket.stpnc")
                   Dim d = m.ctlExplore.Data, dir = NewDir()
                   Dim stock = Path.Combine(dir, "new stock.stp"), cutter = Path.Combine(dir, "drill.stp")
                   File.WriteAllText(stock, "")
                   File.WriteAllText(cutter, "")
                   UI.Answering(UI.Choosing(stock), Sub() UI.Click(m, "ImportRawpiece_Click"))
                   Assert.Equal("new stock", d.oFind.GetWorkpieceName(d.oFind.GetExecutableWorkpieceAsIs(13)))
                   Dim plans = Tree(m, "treeWorkplans", 13)
                   UI.Answering(UI.Choosing(cutter), Sub() UI.Click(plans, "ImportToolShape_Click"))
                   Assert.Equal("drill", d.oFind.GetWorkpieceName(d.oFind.GetToolProductID(21)))
                   UI.Click(Tree(m, "treeToolProp", 20), "pop_generate_tool_Click")
                   Assert.Equal("EM10 carbide", d.oFind.GetWorkpieceName(d.oFind.GetToolProductID(20)))
                   Assert.True(d.HasChanges())
               End Sub)
    End Sub

    <Fact>
    Public Sub ShapeImportCancelledOrUnreadLeavesTheDesign()
        UI.Run(Sub()
                   Dim m = Open("bracket.stpnc")
                   Dim d = m.ctlExplore.Data, plans = Tree(m, "treeWorkplans", 2)
                   Dim cancel = Sub(f As Form) UI.AllControls(f).OfType(Of Button)().First(Function(b) b.Text = "Cancel").PerformClick()
                   UI.Answering(cancel, Sub() UI.Click(plans, "ImportFixture_Click"))
                   ' A file that is not there is refused by the dialog, which is then cancelled.
                   Dim dialogs As New List(Of Form), missing = Path.Combine(NewDir(), "gone.stp")
                   UI.Answering(Sub(f)
                                    dialogs.Add(f)
                                    If dialogs.Count = 1 Then
                                        f.BeginInvoke(New Action(Sub() UI.Choosing(missing)(f)))
                                    Else
                                        UI.Choosing("OK")(f)
                                        dialogs(0).BeginInvoke(New Action(Sub() cancel(dialogs(0))))
                                    End If
                                End Sub, Sub() UI.Click(plans, "ImportFixture_Click"))
                   Assert.Equal({"Import Fixture", "Open"}, dialogs.Select(Function(f) f.Text))
                   Assert.Equal("Vise jaws", d.oFind.GetWorkpieceName(d.oApt.GetExecutableWorkpieceFixture(2)))
                   Assert.False(d.HasChanges())
               End Sub)
    End Sub

    <Fact>
    Public Sub ProgramImportsReadTheFileOrFolderChosenAndReload()
        UI.Run(Sub()
                   Dim m = Open("bracket.stpnc")
                   Dim d = m.ctlExplore.Data, dir = NewDir()
                   Dim nc = Path.Combine(dir, "part.nc")
                   File.WriteAllText(nc, "")
                   UI.Answering(UI.Choosing(nc), Sub() UI.Click(m, "ImportFanuc_Click"))
                   Assert.True(d.HasChanges())
                   Assert.Contains("Roughing", UI.Names(d))
                   UserSettings.SaveString("ISO 13399 Tool Data", "Database Path", dir)
                   UI.Answering(UI.Choosing("OK"), Sub() UI.Click(m, "Import13399_Click"))
                   Assert.Equal(dir, d.strISO13399Dir)
               End Sub)
    End Sub

    <Fact>
    Public Sub StrlImportsCopyFromTheLinkedDesign()
        UI.Run(Sub()
                   ' Plate's "Mill slot" (#6) links to bracket's "Finish pocket" (#11).
                   Dim m = Open("plate.stpnc")
                   Dim d = m.ctlExplore.Data, has As Boolean
                   UI.Click(Tree(m, "treeWorkplans", 6), "pop_import_workpieces_Click")
                   Assert.Equal("Bracket", d.oFind.GetWorkpieceName(d.oFind.GetExecutableWorkpieceToBe(6)))
                   Assert.Equal("Vise jaws", d.oFind.GetWorkpieceName(d.oApt.GetExecutableWorkpieceFixture(6)))
                   UI.Click(Tree(m, "treeWorkplans", 6), "pop_get_strl_toolparams_Click")
                   Assert.Equal(10.0, d.oFind.GetToolDiameter(20, has))
                   Assert.Equal("10", d.oFind.GetToolNumber(20, has))
                   d.oFind.GetToolTaperAngle(20, has)
                   Assert.False(has)
                   Assert.Equal("EM10 shape", d.oFind.GetWorkpieceName(d.oFind.GetToolProductID(20)))
                   UI.Click(Tree(m, "treeWorkplans", 6), "pop_import_workstep_Click")
                   Assert.Equal("EM10 carbide", d.oFind.GetToolIdentifier(d.oFind.GetWorkingstepTool(6)))
                   Assert.Equal("pocket", d.oFind.GetFeatureName(d.oFind.GetWorkingstepProcessFeature(6)))
                   Assert.Equal(1L, d.oFind.GetWorkingstepPathCount(6))
                   Assert.True(d.HasChanges())
               End Sub)
    End Sub

    <Fact>
    Public Sub StrlImportOfALinkNotThereLeavesTheDesign()
        UI.Run(Sub()
                   Dim m = Open("plate.stpnc")
                   Dim d = m.ctlExplore.Data
                   d.oApt.SetNameSTRL(6, "gone.stpnc?wp=2&ws=11")
                   Dim shown As String = Nothing
                   UI.Answering(Sub(f)
                                    shown = f.Text
                                    UI.Choosing("OK")(f)
                                End Sub, Sub() UI.Click(Tree(m, "treeWorkplans", 6), "pop_import_workstep_Click"))
                   Assert.Equal("Import from STRL", shown)
                   Assert.Equal(20L, d.oFind.GetWorkingstepTool(6))
                   Assert.False(d.HasChanges())
               End Sub)
    End Sub

End Class
