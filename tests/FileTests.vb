''' <summary>
''' Exercises the main window's File menu, refresh, back and forward, and unit items by clicking
''' them by name, then checks the window title and the loaded design. Each test runs its body in
''' UI.Run with its own main form. Sample maps a file name to the samples folder beside the test
''' assembly, and tests that write files do so under the temp path. The title is the design's file
''' name without its extension plus " - STEP-NC Machine", so most tests read which design is open
''' from m.Text.
''' </summary>
Public Class FileTests
    ''' <summary>
    ''' Resolves against the test assembly's location rather than the working directory, so the
    ''' samples are found however the runner is started.
    ''' </summary>
    Friend Shared Function Sample(ByVal name As String) As String
        Return Path.Combine(Path.GetDirectoryName(GetType(FileTests).Assembly.Location), "samples", name)
    End Function

    <Fact>
    Public Sub NewMakesAnEmptyProject()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   UI.Click(m, "mnu_file_new")
                   Assert.Equal("New Project - STEP-NC Machine", m.Text)
                   Assert.True(m.ctlExplore.Data.IsNewProject())
                   ' A new project already has a main workplan, so its id is not zero.
                   Assert.NotEqual(0L, m.ctlExplore.Data.oFind.GetMainWorkplan())
               End Sub)
    End Sub

    <Fact>
    Public Sub OpenShowsTheDesignInTheTrees()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   UI.Answering(UI.Choosing(Sample("bracket.stpnc")), Sub() UI.Click(m, "mnu_file_open"))
                   Assert.Equal("bracket - STEP-NC Machine", m.Text)
                   Dim tree As TreeView = UI.Member(UI.Member(m.ctlExplore, "treeWorkplans"), "treeVals")
                   Assert.Contains("Roughing", UI.AllNodes(tree).Select(Function(n) n.Text))
                   Dim tabs As TabControl = UI.Member(m.ctlExplore, "tabsProg")
                   ' The tool tree sits on another tab; selecting that tab and pumping messages
                   ' with DoEvents lets the tab change take effect before the nodes are read.
                   tabs.SelectedTab = UI.Member(m.ctlExplore, "tabToolProp")
                   Application.DoEvents()
                   Dim tools As TreeView = UI.Member(UI.Member(m.ctlExplore, "treeToolProp"), "treeVals")
                   Assert.NotEmpty(UI.AllNodes(tools))
               End Sub)
    End Sub

    <Fact>
    Public Sub OpenOfAFileThatIsNoDesignKeepsTheOldOne()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   m.OpenFile(Sample("bracket.stpnc"))
                   ' GetTempFileName makes a new empty file; the text then written into it is not
                   ' a design, which is what triggers the load problem.
                   Dim bad As String = Path.GetTempFileName()
                   File.WriteAllText(bad, "not a design")
                   ' shown keeps the title of the message that comes up, and the message is then
                   ' closed with OK.
                   Dim shown As String = Nothing
                   UI.Answering(Sub(f)
                                    shown = f.Text
                                    UI.Choosing("OK")(f)
                                End Sub, Sub() m.OpenFile(bad))
                   Assert.Equal("Problems loading", shown)
                   Assert.Contains("Roughing", UI.Names(m.ctlExplore.Data))
                   ' still under its own name, so File > Save does not write over the other file
                   Assert.Equal(Sample("bracket.stpnc"), m.ctlExplore.Data.strFileName)
                   Assert.Equal("bracket - STEP-NC Machine", m.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveAsWritesTheDesignUnderTheNewName()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   m.OpenFile(Sample("bracket.stpnc"))
                   Dim target As String = Path.Combine(Path.GetTempPath(), "saved-bracket.stpnc")
                   ' Deleting first means File.Exists below can only pass if Save As wrote the
                   ' file.
                   File.Delete(target)
                   UI.Answering(UI.Choosing(target), Sub() UI.Click(m, "mnu_file_saveas"))
                   Assert.True(File.Exists(target))
                   Assert.Equal("saved-bracket - STEP-NC Machine", m.Text)
                   Assert.Equal(target, m.ctlExplore.Data.strFileName)
                   ' Refresh reads the file again: a name changed in it shows.
                   File.WriteAllText(target, File.ReadAllText(target).Replace("| Roughing |", "| Roughing again |"))
                   UI.Click(m, "RefreshToolStripMenuItem")
                   Assert.Contains("Roughing again", UI.Names(m.ctlExplore.Data))
               End Sub)
    End Sub

    <Fact>
    Public Sub BackAndForwardFollowTheDesignsOpened()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   ' Fresh copies: a design opened again keeps its place among those other tests opened.
                   Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
                   ' Because they are opened in this order, back returns to bracket and forward
                   ' returns to plate.
                   For Each f In {"bracket.stpnc", "plate.stpnc"}
                       File.Copy(Sample(f), Path.Combine(dir, f))
                       m.OpenFile(Path.Combine(dir, f))
                   Next
                   UI.Click(m, "nav_back")
                   Assert.Equal("bracket - STEP-NC Machine", m.Text)
                   UI.Click(m, "nav_fwd")
                   Assert.Equal("plate - STEP-NC Machine", m.Text)
                   UI.Open(m.nav_designs)
                   Dim items = m.nav_designs.DropDownItems.Cast(Of ToolStripMenuItem)()
                   ' Single fails if more than one item is checked, so exactly the current design,
                   ' plate.stpnc, must be marked.
                   Assert.Equal("plate.stpnc", items.Single(Function(i) i.Checked).Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub ExitAndNewAskToSaveAChangedDesignAndCancelKeepsIt()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   Dim copy As String = Path.Combine(Path.GetTempPath(), "exit-bracket.stpnc")
                   File.Copy(Sample("bracket.stpnc"), copy, True)
                   m.OpenFile(copy)
                   ' Changed marks the design as modified, so both exit and new must ask to save;
                   ' answering Cancel each time keeps the form open and keeps the title and the
                   ' changes.
                   m.ctlExplore.Data.Changed()
                   Dim said = UI.Said(UI.Choosing("Cancel"), Sub()
                                                                 UI.Click(m, "mnu_file_exit")
                                                                 UI.Click(m, "mnu_file_new")
                                                             End Sub)
                   Assert.True(m.Visible)
                   Assert.Equal("exit-bracket - STEP-NC Machine", m.Text)
                   Assert.True(m.ctlExplore.Data.HasChanges())
                   m.ctlExplore.Data.Save()
                   ' Two identical questions show that exit and new each asked once.
                   Assert.Equal({"Do you want to save your current project?", "Do you want to save your current project?"}, said)
               End Sub)
    End Sub

    <Fact>
    Public Sub DefaultUnitsAreSetOnTheDesign()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   m.OpenFile(Sample("bracket.stpnc"))
                   UI.Click(m, "mnu_dflt_unit_inch")
                   Assert.Equal(Utilities.UnitType.UnitInch, m.ctlExplore.Data.GetActiveUnits())
                   UI.Click(m, "mnu_dflt_unit_mm")
                   Assert.Equal(Utilities.UnitType.UnitMM, m.ctlExplore.Data.GetActiveUnits())
               End Sub)
    End Sub
End Class
