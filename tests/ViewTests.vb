Public Class ViewTests
    Private Shared Sub Paint(ByVal m As Main, ByVal handler As String, ByVal item As ToolStripItem)
        m.GetType().GetMethod(handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(m, New Object() {item, Nothing})
    End Sub

    <Fact>
    Public Sub ViewItemsToggleTheirStripsAndPalettes()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   m.OpenFile(FileTests.Sample("bracket.stpnc"))
                   UI.Click(m, "ViewToolbar_Click")
                   Paint(m, "ViewToolbar_Paint", CType(UI.Member(m, "mnu_view_toolbar"), ToolStripMenuItem))
                   Assert.False(CType(UI.Member(m, "mnu_view_toolbar"), ToolStripMenuItem).Checked)
                   UI.Click(m, "ViewToolbar_Click")
                   Paint(m, "ViewToolbar_Paint", CType(UI.Member(m, "mnu_view_toolbar"), ToolStripMenuItem))
                   Assert.True(CType(UI.Member(m, "mnu_view_toolbar"), ToolStripMenuItem).Checked)
                   Dim shown As Boolean = m.ctlExplore.ShowNCFuncs
                   UI.Click(m, "ViewNCFuncs_Click")
                   Assert.NotEqual(shown, m.ctlExplore.ShowNCFuncs)
                   For Each pal In {"Feed", "CSect", "ExecProps", "ToolPos"}
                       UI.Click(m, "View" & pal & "_Click")
                   Next
                   Assert.True(m.FeedPalette.Visible AndAlso m.CrossSectionPalette.Visible AndAlso m.ExecPropsPalette.Visible AndAlso m.PositionPalette.Visible)
                   For Each pal In {"Feed", "CSect", "ExecProps", "ToolPos"}
                       UI.Click(m, "View" & pal & "_Click")
                   Next
                   Assert.False(m.FeedPalette.Visible OrElse m.CrossSectionPalette.Visible OrElse m.ExecPropsPalette.Visible OrElse m.PositionPalette.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub MouseModesZoomAndViewStyle()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   UI.Click(m, "PickFace_Click")
                   Assert.True(CType(UI.Member(m, "tb_pickface"), ToolStripButton).Checked)
                   Assert.False(CType(UI.Member(m, "tb_orbit"), ToolStripButton).Checked)
                   UI.Click(m, "Orbit_Click")
                   Assert.True(CType(UI.Member(m, "tb_orbit"), ToolStripButton).Checked)
                   Dim zoom As Double = m.ctlExplore.ViewCtl.Zoom
                   UI.Click(m, "ZoomIn_Click")
                   Assert.Equal(zoom * 1.2, m.ctlExplore.ViewCtl.Zoom, 6)
                   UI.Click(m, "WireView_Click")
                   Assert.True(m.ctlExplore.ViewCtl.Wireframe)
                   Assert.True(UserSettings.QueryBoolean("Settings", "Wireframe", False))
                   UI.Click(m, "ShadeView_Click")
                   UI.Click(m, "OrthoView_Click")
                   Assert.False(m.ctlExplore.ViewCtl.Perspective)
               End Sub)
    End Sub

    <Fact>
    Public Sub SimulateItemsWorkOnTheVolume()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   m.OpenFile(FileTests.Sample("bracket.stpnc"))
                   UI.Click(m, "ResetProcessVolumeToolStripMenuItem_Click")
                   Assert.True(m.ctlExplore.ViewCtl.DisplayInProcessShell)
                   UI.Click(m, "mnu_sim_toggle_Click")
                   Assert.False(m.ctlExplore.ViewCtl.DisplayInProcessShell)
                   Dim transparent As Boolean = m.ctlExplore.ViewCtl.TransparentInProcessShell
                   UI.Click(m, "mnu_sim_transparent_Click")
                   Assert.NotEqual(transparent, m.ctlExplore.ViewCtl.TransparentInProcessShell)
                   Dim offered As String = Nothing
                   UI.Answering(Sub(f)
                                    offered = UI.AllControls(f).OfType(Of ComboBox)().Where(Function(c) c.GetType() Is GetType(ComboBox)).OrderBy(Function(c) c.Top).First().Text
                                    UI.Choosing("Cancel")(f)
                                End Sub, Sub() UI.Click(m, "SaveProcessVolumeAsSTLToolStripMenuItem_Click"))
                   Assert.Equal("bracket-ip.stl", offered)
               End Sub)
    End Sub

    <Fact>
    Public Sub DesignItemsAreEnabledFromTheDesign()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   m.OpenFile(FileTests.Sample("bracket.stpnc"))
                   Paint(m, "NeedsData_Paint", CType(UI.Member(m, "mnu_setup_sheet_show"), ToolStripMenuItem))
                   Paint(m, "PlaceFix_Paint", CType(UI.Member(m, "mnu_setup_placement_fixture"), ToolStripMenuItem))
                   Assert.True(CType(UI.Member(m, "mnu_setup_sheet_show"), ToolStripMenuItem).Enabled)
                   Assert.Equal(m.ctlExplore.HasFixture(), CType(UI.Member(m, "mnu_setup_placement_fixture"), ToolStripMenuItem).Enabled)
               End Sub)
    End Sub
End Class
