''' <summary>
''' The Lorvelio palette (View > Lorvelio Tracking): its controller is not on this machine, so the
''' code's own checks report it as not connected; its Configure dialog and Load still run.
''' </summary>
Public Class LorvelioTests
    ''' <summary>
    ''' Settings section that every test here reads and writes. Preset keys are built from it as a
    ''' prefix, so "Lorvelio Export Offset B" holds the name shown on the Offset B radio button.
    ''' </summary>
    Private Const Section As String = "Lorvelio Export"

    ''' <summary>The palette shown through the View menu item, as the user opens it.</summary>
    Private Shared Function OpenPalette(ByVal m As Main) As PalLorvelio
        ' The View menu item toggles the palette, so it is clicked only while the palette is
        ' hidden; clicking it on a palette already shown would hide it instead.
        If Not m.LorvelioPalette.Visible Then m.TestingToolStripMenuItem.PerformClick()
        Return m.LorvelioPalette
    End Function

    ''' <summary>
    ''' Searches the dialog's whole control tree by name. Single throws when the name is missing or
    ''' appears more than once, so a renamed or duplicated control fails the test at once rather
    ''' than acting on the wrong control.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal dlg As Form, ByVal name As String) As T
        Return CType(dlg.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>Picks a folder in Mono's folder browser, down from its file system root, and presses OK.</summary>
    Private Shared Sub PickFolder(ByVal dlg As Form, ByVal folder As String)
        ' The dialog must hold exactly one tree view. The walk starts at the children of its first
        ' root node and goes through the one labelled "My Computer".
        Dim tv = UI.AllControls(dlg).OfType(Of TreeView)().Single()
        Dim node = tv.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "My Computer")
        node.Expand()
        ' The first child under "My Computer" is taken as the file system root, and each path part
        ' below it is matched by exact node text.
        node = node.Nodes(0)
        ' Empty entries are dropped, so a path such as "/tmp/lorvelio-dir/programs" gives three
        ' parts and the leading slash adds no step. Each node is expanded before its children are
        ' searched, so that its subfolders are listed.
        For Each part In folder.Split({"/"c}, StringSplitOptions.RemoveEmptyEntries)
            node.Expand()
            node = node.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = part)
        Next
        ' The selected node is the folder the dialog returns when OK is pressed.
        tv.SelectedNode = node
        UI.AllControls(dlg).OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
    End Sub

    <Fact>
    Public Sub ViewMenuTogglesPaletteNotConnected()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   Dim pal = OpenPalette(m)
                   Assert.True(pal.Visible)
                   ' The palette is open, but the controller check still reports no connection, as
                   ' on a machine without one.
                   Assert.False(ConnectLorvelio.IsConnected())
                   ' The Offset B button takes its label from the saved preset name and falls back
                   ' to "Offset B" when no name is stored.
                   Assert.Equal(UserSettings.QueryString(Section & " Offset B", "Name", "Offset B"), pal.rbOfsB.Text)
                   ' Offline, tracking steps at the offline rate.
                   pal.btTrack.PerformClick()
                   ' The first click starts tracking. The private timer field is read by
                   ' reflection, and its 20 ms interval is the offline step rate. The next click
                   ' stops tracking, so the timer does not keep running after the check.
                   Assert.Equal(20, CType(UI.Member(pal, "simtime"), Windows.Forms.Timer).Interval)
                   pal.btTrack.PerformClick()
                   ' A second click on the same menu item hides the palette again.
                   m.TestingToolStripMenuItem.PerformClick()
                   Assert.False(pal.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub ConfigureSavesAndReadsBack()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   Dim pal = OpenPalette(m)
                   ' The stored flag is inverted, so the test writes a value that differs from the
                   ' one already saved. The later read-back can then only pass if the dialog saved
                   ' it.
                   Dim blknums = Not UserSettings.QueryBoolean(Section, "Use Block Numbers")
                   ' The setting starts at the parent folder, and the browser is driven down to
                   ' its "programs" child. The text box must therefore change from dir to picked,
                   ' which proves the browse took effect.
                   Dim dir = Path.Combine(Path.GetTempPath(), "lorvelio-dir"), picked = Path.Combine(dir, "programs"), txtDir = ""
                   Directory.CreateDirectory(picked)
                   UserSettings.SaveString(Section, "Program Directory", dir)
                   ' The handler receives both the Configure dialog and the folder browser that
                   ' its pick button opens. Any form that is not the Configure dialog is treated
                   ' as the browser.
                   UI.Answering(Sub(dlg)
                                    If Not TypeOf dlg Is DlgExportLorvelio Then
                                        PickFolder(dlg, picked)
                                        Return
                                    End If
                                    ' Index 4 of the comments list is the choice stored as
                                    ' CodeComment.EachPoint and shown as "each movement point"
                                    ' when the dialog is reopened below.
                                    Find(Of ComboBox)(dlg, "pickComments").SelectedIndex = 4
                                    Find(Of CheckBox)(dlg, "chkBlknums").Checked = blknums
                                    ' The browsed directory shows in its box.
                                    Find(Of Button)(dlg, "bnDirPick").PerformClick()
                                    txtDir = Find(Of TextBox)(dlg, "txtDir").Text
                                    ' ValidateChildren runs the validation handlers before OK is
                                    ' pressed, so values committed only on validation are in place
                                    ' when the dialog saves.
                                    dlg.ValidateChildren()
                                    Find(Of Button)(dlg, "OKButton").PerformClick()
                                End Sub, Sub() pal.bnConfig.PerformClick())
                   ' txtDir was captured inside the handler while the dialog was open, and it is
                   ' checked here after the dialog has closed.
                   Assert.Equal(picked, txtDir)
                   Assert.Equal(picked, UserSettings.QueryString(Section, "Program Directory"))
                   Assert.Equal(CInt(CNCExport.CodeComment.EachPoint), UserSettings.QueryDword(Section, "Comments"))
                   Assert.Equal(blknums, UserSettings.QueryBoolean(Section, "Use Block Numbers"))
                   ' The dialog is reopened and cancelled, so what it shows comes only from the
                   ' stored settings and nothing is written.
                   Dim shown As Object() = Nothing
                   UI.Answering(Sub(dlg)
                                    shown = {Find(Of ComboBox)(dlg, "pickComments").Text, Find(Of CheckBox)(dlg, "chkBlknums").Checked}
                                    Find(Of Button)(dlg, "btnCancel").PerformClick()
                                End Sub, Sub() pal.bnConfig.PerformClick())
                   ' Both values come back as saved: the comment choice by its display text, and
                   ' the block-number flag exactly as it was written.
                   Assert.Equal(New Object() {"each movement point", blknums}, shown)
                   pal.ClosePalette()
               End Sub)
    End Sub

    <Fact>
    Public Sub LoadExportsWithThePresetBeforeAskingTheController()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   Dim prog = Path.Combine(Path.GetTempPath(), "lorvelio-load-test.min")
                   ' The output file is deleted first, so the read after Load can only see a
                   ' program that this Load wrote.
                   File.Delete(prog)
                   Dim pal = OpenPalette(m)
                   ' Preset B set in the Configure dialog: its tab shows the saved name.
                   UI.Answering(Sub(dlg)
                                    Find(Of CheckBox)(dlg, "cbLoadCNC").Checked = True
                                    Dim tabs = Find(Of TabControl)(dlg, "alltabs")
                                    ' Tab index 2 holds the Offset B preset. Its table keeps the
                                    ' preset name in cell (1,0), the program path in (1,1) and a
                                    ' work offset list in (1,2).
                                    tabs.SelectedIndex = 2
                                    Dim preset = DirectCast(tabs.SelectedTab.Controls(0), TableLayoutPanel)
                                    Assert.Equal(pal.rbOfsB.Text, preset.GetControlFromPosition(1, 0).Text)
                                    preset.GetControlFromPosition(1, 1).Text = prog
                                    ' Selecting value 2 in the offset list is what appears as
                                    ' "Workoffset=2" in the exported program checked below.
                                    DirectCast(preset.GetControlFromPosition(1, 2), ComboBox).SelectedValue = 2
                                    dlg.ValidateChildren()
                                    Find(Of Button)(dlg, "OKButton").PerformClick()
                                End Sub, Sub() pal.bnConfig.PerformClick())
                   ' With Offset B checked, Load uses that preset's path and offset. The program
                   ' file is written even though the controller check reports no connection.
                   pal.rbOfsB.Checked = True
                   pal.bnLoad.PerformClick()
                   ' The status text names only the file, not its full path.
                   Assert.Equal("Loaded lorvelio-load-test.min", pal.txtStatus.Text)
                   Dim code = File.ReadAllText(prog)
                   Assert.Contains("style lorvelio", code)
                   Assert.Contains("Workoffset=2", code)
                   ' The button of the preset that was just loaded turns lime.
                   Assert.Equal(Drawing.Color.Lime, pal.rbOfsB.BackColor)
                   pal.ClosePalette()
               End Sub)
    End Sub
End Class
