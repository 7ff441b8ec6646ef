''' <summary>
''' Tests the main window's View, toolbar, Simulate and design menu items on the one shared UI
''' thread through UI.Run. Items are driven with UI.Click, so the handlers the program joins to them
''' run. Each test then checks the state those handlers change on the main form, its explore control
''' or its 3D view. The window and the user settings carry over from test to test, so a test that
''' toggles an item undoes its toggle or compares against the value it read first.
''' </summary>
Public Class ViewTests
    <Fact>
    Public Sub ViewItemsToggleTheirStripsAndPalettes()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   m.OpenFile(FileTests.Sample("bracket.stpnc"))
                   Dim toolbar = CType(UI.Member(m, "mnu_view_toolbar"), ToolStripMenuItem)
                   ' Clicked twice so both directions are checked and the toolbar is left shown
                   ' for later tests; reopening the menu lets its opening handlers and item paint
                   ' set Checked before it is read.
                   UI.Click(m, "mnu_view_toolbar")
                   UI.Open(toolbar.OwnerItem)
                   Assert.False(toolbar.Checked)
                   UI.Click(m, "mnu_view_toolbar")
                   UI.Open(toolbar.OwnerItem)
                   Assert.True(toolbar.Checked)
                   ' The start value depends on the shared window, so only a change is asserted.
                   Dim shown As Boolean = m.ctlExplore.ShowNCFuncs
                   UI.Click(m, "mnu_view_ncfuncs")
                   Assert.NotEqual(shown, m.ctlExplore.ShowNCFuncs)
                   ' The first pass shows the four palettes and the second hides them again, so
                   ' the asserts below hold only if all four start hidden.
                   For Each pal In {"mnu_view_feeds", "mnu_view_cross_section", "mnu_view_execprops", "mnu_view_toolpos"}
                       UI.Click(m, pal)
                   Next
                   Assert.True(m.FeedPalette.Visible AndAlso m.CrossSectionPalette.Visible AndAlso m.ExecPropsPalette.Visible AndAlso m.PositionPalette.Visible)
                   For Each pal In {"mnu_view_feeds", "mnu_view_cross_section", "mnu_view_execprops", "mnu_view_toolpos"}
                       UI.Click(m, pal)
                   Next
                   Assert.False(m.FeedPalette.Visible OrElse m.CrossSectionPalette.Visible OrElse m.ExecPropsPalette.Visible OrElse m.PositionPalette.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub MouseModesZoomAndViewStyle()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   ' The asserts check that choosing the pick-face mode leaves orbit unchecked.
                   UI.Click(m, "tb_pickface")
                   Assert.True(CType(UI.Member(m, "tb_pickface"), ToolStripButton).Checked)
                   Assert.False(CType(UI.Member(m, "tb_orbit"), ToolStripButton).Checked)
                   UI.Click(m, "tb_orbit")
                   Assert.True(CType(UI.Member(m, "tb_orbit"), ToolStripButton).Checked)
                   ' Zoom is set first so the step is known: from 2.5, one zoom-in gives 3.0,
                   ' compared to six decimals.
                   m.ctlExplore.ViewCtl.Zoom = 2.5
                   UI.Click(m, "tb_zoomin")
                   Assert.Equal(3.0, m.ctlExplore.ViewCtl.Zoom, 6)
                   UI.Click(m, "tb_view_wire")
                   Assert.True(m.ctlExplore.ViewCtl.Wireframe)
                   ' The style is also kept in the user settings, where False is read when the key
                   ' is absent.
                   Assert.True(UserSettings.QueryBoolean("Settings", "Wireframe", False))
                   UI.Click(m, "tb_view_shade")
                   Assert.False(m.ctlExplore.ViewCtl.Wireframe)
                   ' Perspective is forced on so the ortho button has something to change.
                   m.ctlExplore.ViewCtl.Perspective = True
                   UI.Click(m, "tb_view_ortho")
                   Assert.False(m.ctlExplore.ViewCtl.Perspective)
               End Sub)
    End Sub

    <Fact>
    Public Sub SimulateItemsWorkOnTheVolume()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   m.OpenFile(FileTests.Sample("bracket.stpnc"))
                   UI.Click(m, "mnu_sim_reset_volume")
                   Assert.True(m.ctlExplore.ViewCtl.DisplayInProcessShell)
                   UI.Click(m, "mnu_sim_show_volume")
                   Assert.False(m.ctlExplore.ViewCtl.DisplayInProcessShell)
                   Dim transparent As Boolean = m.ctlExplore.ViewCtl.TransparentInProcessShell
                   UI.Click(m, "mnu_sim_transparent")
                   Assert.NotEqual(transparent, m.ctlExplore.ViewCtl.TransparentInProcessShell)
                   Dim offered As String = Nothing
                   ' The file name offered is read from the topmost plain ComboBox, the box
                   ' Choosing fills. Cancel then closes the dialog, so no STL file is written.
                   UI.Answering(Sub(f)
                                    offered = UI.AllControls(f).OfType(Of ComboBox)().Where(Function(c) c.GetType() Is GetType(ComboBox)).OrderBy(Function(c) c.Top).First().Text
                                    UI.Choosing("Cancel")(f)
                                End Sub, Sub() UI.Click(m, "mnu_sim_save_stl"))
                   Assert.Equal("bracket-ip.stl", offered)
               End Sub)
    End Sub

    <Fact>
    Public Sub DesignItemsAreEnabledFromTheDesign()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   m.OpenFile(FileTests.Sample("bracket.stpnc"))
                   Dim show = CType(UI.Member(m, "mnu_setup_sheet_show"), ToolStripMenuItem)
                   Dim fixture = CType(UI.Member(m, "mnu_setup_placement_fixture"), ToolStripMenuItem)
                   ' Left wrong, so that only the items' paint sets them as the menus show.
                   show.Enabled = False
                   ' Set to the opposite of the design's fixture state, so the assert below passes
                   ' only if the menu's paint corrects it.
                   fixture.Enabled = Not m.ctlExplore.HasFixture()
                   UI.Open(show.OwnerItem)
                   UI.Open(fixture.OwnerItem)
                   Assert.True(show.Enabled)
                   Assert.Equal(m.ctlExplore.HasFixture(), fixture.Enabled)
               End Sub)
    End Sub
End Class
