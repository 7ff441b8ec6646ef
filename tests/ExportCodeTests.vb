''' <summary>
''' Machine code export: the Export code submenu, its settings dialog, the full options dialog,
''' the reminder, custom tools and the CNC plug-in palette; then the rules the export rests on.
''' </summary>
Public Class ExportCodeTests
    ''' <summary>
    ''' All exports in these tests are written into this one temporary directory, which
    ''' ClearExportSettings creates.
    ''' </summary>
    Private Shared ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "export-code")

    ''' <summary>
    ''' Forgets the saved export and plug-in settings (the machine URL too), so each test starts from the defaults.
    ''' </summary>
    Private Shared Sub ClearExportSettings()
        For Each sec In {"CNC Export", "CNC Export Offset A", "CNC Export Offset B", "CNC Export Offset C", "CNC Export Default Work Offset", "CNC Plugin Export", "MT Connect"}
            ' The values go, not the keys: Mono's registry loses later writes to a deleted key.
            Using k = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(UserSettings.KeyName(sec), True)
                ' A section never saved has no key, and OpenSubKey then returns Nothing.
                If k IsNot Nothing Then
                    For Each v In k.GetValueNames()
                        k.DeleteValue(v)
                    Next
                End If
            End Using
        Next
        ' Recreated on every clear; CreateDirectory does nothing when the directory already
        ' exists.
        Directory.CreateDirectory(dir)
    End Sub

    ''' <summary>
    ''' Opens the plate sample as File > Open Sample Files does, with the reminder turned off.
    ''' </summary>
    Private Shared Function OpenPlate() As Main
        ' Saved before the form opens, so no reminder dialog interrupts the exports of tests that
        ' do not answer it.
        UserSettings.SaveBoolean("CNC Export", "Show Verify Reminder", False)
        Dim m = UI.MainForm()
        m.OpenFile(Path.Combine(Path.GetDirectoryName(GetType(ExportCodeTests).Assembly.Location), "samples", "plate.stpnc"))
        Return m
    End Function

    ''' <summary>
    ''' File > Export code, opened so that its items are enabled as the user sees them.
    ''' </summary>
    Private Shared Function ExportMenu(ByVal m As Main) As ToolStripMenuItem
        ' The menu strip is found by name, searching nested controls, and the File item's Export
        ' code submenu is looked up by item name.
        Dim menu = DirectCast(m.Controls.Find("MenuStrip1", True)(0), MenuStrip)
        Dim item = DirectCast(DirectCast(menu.Items("mnu_file"), ToolStripMenuItem).DropDownItems("mnu_export"), ToolStripMenuItem)
        UI.Open(item)
        Return item
    End Function

    Private Shared Function Item(ByVal m As Main, ByVal text As String) As ToolStripItem
        ' Items are matched by their display text, so a renamed menu entry breaks the lookup.
        Return ExportMenu(m).DropDownItems.Cast(Of ToolStripItem)().First(Function(i) i.Text = text)
    End Function

    ''' <summary>
    ''' Checks that a written program holds each workingstep of the design, as the Finder names
    ''' them, and returns its text.
    ''' </summary>
    Private Shared Function HoldsWorkingsteps(ByVal file As String, ByVal m As Main) As String
        Dim text = IO.File.ReadAllText(file)
        ' An explicit stack walks the workplan tree depth-first from the main workplan, pushing
        ' each executable's nested ones. An executable with no nested ones adds nothing, because
        ' the loop runs from 0 to -1.
        Dim find = m.ctlExplore.Data.oFind, todo As New Stack(Of Long)({find.GetMainWorkplan()}), n = 0
        While todo.Count > 0
            Dim id = todo.Pop()
            For i = 0L To find.GetNestedExecutableCount(id) - 1
                todo.Push(find.GetNestedExecutableNext(id, i))
            Next
            If find.IsWorkingstep(id) Then
                ' Each workingstep's name must appear between "| " and " |" in the written text.
                Assert.Contains("| " & find.GetExecutableName(id) & " |", text)
                n += 1
            End If
        End While
        ' At least one workingstep must be found, so an empty design cannot pass.
        Assert.True(n > 0)
        Return text
    End Function

    <Fact>
    Public Sub EachStyleItemExportsTheDesign()
        UI.Run(Sub()
                   ClearExportSettings()
                   Dim m = OpenPlate()
                   ' Only the style items carry a Tag; Quick Export, Settings and Other Style are
                   ' left out by that test.
                   Dim styles = ExportMenu(m).DropDownItems.Cast(Of ToolStripItem)().Where(Function(i) i.Tag IsNot Nothing).ToList()
                   ' One item a known style at start: Text the display name, Tag the key.
                   Assert.Equal(CNCExport.KnownStyles.Take(15).Select(Function(k) k.Key & "=" & k.Value), styles.Select(Function(i) CStr(i.Tag) & "=" & i.Text))
                   For Each itm In styles
                       Dim file = Path.Combine(dir, "style." & CStr(itm.Tag))
                       ' Each style item writes to the file named in the default work offset's
                       ' settings. Setting that file per item gives each style its own output,
                       ' named after its tag.
                       UserSettings.SaveString("CNC Export Default Work Offset", "File", file)
                       itm.PerformClick()
                       Assert.Equal("Wrote " & Path.GetFileName(file), m.ctlExplore.StatusLabel.Text)
                       ' The program's first line names the style by its key.
                       Assert.StartsWith("// STEPNC-STANDIN NC code, style " & CStr(itm.Tag) & ";", HoldsWorkingsteps(file, m))
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub QuickExportUsesTheSavedSettingsAndACancelledSaveWritesNothing()
        ' The settings are saved before the form opens, so the quick export reads them rather than
        ' the defaults.
        ClearExportSettings()
        Dim cfg As New CNCExport.ExportConfig()
        cfg.GetReg()
        cfg.ProgDir = dir
        cfg.ProgStyle = "heidenhain"
        cfg.UseUnits = CNCExport.CodeUnit.AlwaysMM
        cfg.UseDigits = True
        cfg.NumDigits = 4
        cfg.UseOptStop = True
        ' The file name has no directory, so it is joined to ProgDir: the export lands at
        ' dir\quick.i.
        cfg.DfltOfs.File = "quick.i"
        cfg.DfltOfs.Wkofs = 2
        cfg.SaveReg()
        UI.Run(Sub()
                   Dim m = OpenPlate()
                   Item(m, "Quick Export").PerformClick()
                   Dim text = HoldsWorkingsteps(Path.Combine(dir, "quick.i"), m)
                   ' Each saved setting shows up as an option in the output. AlwaysMM gives
                   ' Units=millimeter, NumDigits 4 gives NumberOfDigits=4, default offset 2 gives
                   ' Workoffset=2, and UseOptStop gives InsertStopAfterWorkingstep=1.
                   For Each opt In {"style heidenhain;", "Units=millimeter", "NumberOfDigits=4", "Workoffset=2", "InsertStopAfterWorkingstep=1"}
                       Assert.Contains(opt, text)
                   Next

                   ' With no file in the settings the save dialog asks; cancelled, nothing is written.
                   UserSettings.SaveString("CNC Export Default Work Offset", "File", "")
                   ' The status is blanked so that it staying empty proves no "Wrote" message
                   ' followed the cancel.
                   m.ctlExplore.StatusLabel.Text = ""
                   Dim before = Directory.GetFiles(dir).Length, title As String = Nothing
                   UI.Answering(Sub(f)
                                    title = f.Text
                                    ' Closing the save dialog without a choice is the cancel.
                                    f.Close()
                                End Sub, Sub() Item(m, "Quick Export").PerformClick())
                   Assert.Equal("Export Code As", title)
                   Assert.Equal(before, Directory.GetFiles(dir).Length)
                   Assert.Equal("", m.ctlExplore.StatusLabel.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub FullOptionsDialogExportsAnotherStyleWithItsOptions()
        UI.Run(Sub()
                   ClearExportSettings()
                   Dim m = OpenPlate()
                   Dim file = Path.Combine(dir, "full.txt")
                   ' The handler serves two forms. One without lblStyle is the program's message,
                   ' answered OK; the other is the options dialog, filled in below.
                   Dim said = UI.Said(Sub(f)
                                          Dim ctl = Function(name As String) f.Controls.Find(name, True).FirstOrDefault()
                                          If ctl("lblStyle") Is Nothing Then
                                              UI.Choosing("OK")(f)
                                              Return
                                          End If
                                          Assert.Equal("Specify Export Style", ctl("lblStyle").Text)
                                          ctl("txtPath").Text = file
                                          ' The third unit option is inch, as the Units=inch
                                          ' output and the AlwaysInch read back below show.
                                          DirectCast(ctl("optUnit_2"), RadioButton).Checked = True
                                          ' With no style the message shows, and the dialog stays open with what was entered.
                                          Dim closing = False
                                          ' The flag only turns True if the form starts to close,
                                          ' so it staying False proves the first OK, with no
                                          ' style, kept the dialog open.
                                          AddHandler f.FormClosing, Sub() closing = True
                                          DirectCast(ctl("OKButton"), Button).PerformClick()
                                          Assert.False(closing)
                                          ctl("lblStyle").Text = "mill5"
                                          DirectCast(ctl("OKButton"), Button).PerformClick()
                                      End Sub, Sub() Item(m, "Other Style ...").PerformClick())
                   Assert.Contains("Please specify an export style", said)
                   Dim text = HoldsWorkingsteps(file, m)
                   Assert.StartsWith("// STEPNC-STANDIN NC code, style mill5;", text)
                   Assert.Contains("Units=inch", text)
                   ' The style typed into the dialog is saved as the custom style, exactly as
                   ' written.
                   Assert.Equal("mill5", UserSettings.QueryString("CNC Export", "Custom Style"))
                   ' The units chosen there are the ones the quick export reads back.
                   Dim cfg As New CNCExport.ExportConfig()
                   cfg.GetReg()
                   Assert.Equal(CNCExport.CodeUnit.AlwaysInch, cfg.UseUnits)
               End Sub)
    End Sub

    <Fact>
    Public Sub ReminderShowsBeforeEachExportUntilTurnedOff()
        ClearExportSettings()
        UserSettings.SaveString("CNC Export Default Work Offset", "File", Path.Combine(dir, "remind.fanuc"))
        UI.Run(Sub()
                   Dim m = OpenPlate()
                   ' The reminder is turned back on after OpenPlate turned it off, so only the
                   ' three exports below can show it.
                   UserSettings.SaveBoolean("CNC Export", "Show Verify Reminder", True)
                   Dim shown = 0
                   UI.Answering(Sub(f)
                                    Dim w = DirectCast(f, DlgWarnCode)
                                    shown += 1
                                    ' The box must start checked every time the reminder shows,
                                    ' including the second time, after it was kept.
                                    Assert.True(w.chk_show_at_startup.Checked)
                                    ' kept the first time, turned off the second
                                    w.chk_show_at_startup.Checked = (shown = 1)
                                    w.OKButton.PerformClick()
                                End Sub, Sub()
                                             For i = 1 To 3
                                                 Item(m, "FANUC").PerformClick()
                                             Next
                                         End Sub)
                   Assert.Equal(2, shown)
                   Assert.False(STEPNCExplorer.My.MyProject.Forms.DlgWarnCode.ShowAtStartup())
               End Sub)
    End Sub

    <Fact>
    Public Sub CustomToolFlutesReachTheExport()
        ClearExportSettings()
        UserSettings.SaveString("CNC Export Default Work Offset", "File", Path.Combine(dir, "tools.fanuc"))
        UI.Run(Sub()
                   Dim m = OpenPlate()
                   ' The first tool in the Finder's list; the dialog's first row matches it, and
                   ' the second row matches GetToolAllNext(1).
                   Dim tool = m.ctlExplore.Data.oFind.GetToolAllNext(0)
                   UI.Answering(Sub(f)
                                    If TypeOf f Is DlgCustomTools Then
                                        Dim rows = DirectCast(f, DlgCustomTools).toolprops.Rows
                                        ' FM2 plans 5 flutes; the actual count starts from it
                                        Assert.Equal(5, CInt(rows(0).Cells("act_flutes").Value))
                                        rows(0).Cells("act_flutes").Value = 4
                                        ' a cell left empty keeps that tool's count
                                        rows(1).Cells("act_flutes").Value = DBNull.Value
                                        DirectCast(f.Controls.Find("OKButton", True)(0), Button).PerformClick()
                                    Else
                                        Dim d = DirectCast(f, DlgExportPlugin)
                                        d.chkToolFeeds.Checked = True
                                        ' The tool settings button opens the custom tools dialog
                                        ' from inside the plug-in dialog, and the same handler
                                        ' answers both by their type.
                                        d.cmdToolSettings.PerformClick()
                                        d.OKButton.PerformClick()
                                    End If
                                End Sub, Sub() Item(m, "Settings ...").PerformClick())
                   ' The count is stored on the design through oApt, not in the settings, which is
                   ' why the export below can read it.
                   Assert.Equal(4L, m.ctlExplore.Data.oApt.GetCNCexportActualFlutes(tool))
                   Assert.Equal(0L, m.ctlExplore.Data.oApt.GetCNCexportActualFlutes(m.ctlExplore.Data.oFind.GetToolAllNext(1)))
                   Item(m, "Quick Export").PerformClick()
                   ' ToolOpts=1 comes from the tool feeds box checked in the plug-in dialog.
                   Assert.Contains("ToolOpts=1", HoldsWorkingsteps(Path.Combine(dir, "tools.fanuc"), m))
                   Assert.Contains("ActualFlutes=4", File.ReadAllText(Path.Combine(dir, "tools.fanuc")))
               End Sub)
    End Sub

    <Fact>
    Public Sub PaletteLoadsEachPresetAndTracks()
        ClearExportSettings()
        Dim cfg As New CNCExport.ExportConfig()
        cfg.GetReg()
        cfg.ProgDir = dir
        ' Preset i writes preset<i>.nc with work offset i + 1, so the output's Workoffset tells
        ' which preset was loaded.
        For i = 0 To 2
            cfg.Presets(i).File = "preset" & i & ".nc"
            cfg.Presets(i).Wkofs = i + 1
        Next
        cfg.SaveReg()
        UI.Run(Sub()
                   ' the plug-in found beside the program, as the settings dialog saves it
                   ConnectCNCPlugin.ActivePlugin = ConnectCNCPlugin.ScanPlugins()(0)
                   ConnectCNCPlugin.SaveReg()
                   Dim m = OpenPlate()
                   m.CNCTrackingPluginToolStripMenuItem.PerformClick()
                   Dim pal = m.CNCPluginPalette
                   ' The palette's simulate box is disabled here, like the toolbar's simulate
                   ' button.
                   Assert.False(pal.cbSimulate.Enabled)
                   For Each rb In {pal.rbOfsA, pal.rbOfsB, pal.rbOfsC}
                       rb.Checked = True
                       pal.bnLoad.PerformClick()
                       ' The checked radio button maps to preset index 0, 1 or 2 for offsets A, B
                       ' and C.
                       Dim n = pal.ActivePresetIndex()
                       Dim text = HoldsWorkingsteps(Path.Combine(dir, "preset" & n & ".nc"), m)
                       ' the preset's offset; block numbers, since the plug-in reports N labels
                       Assert.Contains("Workoffset=" & (n + 1), text)
                       Assert.Contains("UsingBlocknumbers=1", text)
                       Assert.Equal("Exported preset" & n & ".nc", pal.txtStatus.Text)
                       ' Lime marks the preset whose export was just loaded.
                       Assert.Equal(System.Drawing.Color.Lime, rb.BackColor)
                   Next

                   ' Offline, tracking steps through the program's blocks and focuses each one
                   ' with a toolpath, the last being "Mill slot".
                   pal.btTrack.PerformClick()
                   Assert.Equal("Stop Tracking", pal.btTrack.Text)
                   ' Offline replay advances on the palette's private timer every 20 ms.
                   Assert.Equal(20, CType(UI.Member(pal, "simtime"), Windows.Forms.Timer).Interval)
                   Dim till = Date.Now.AddSeconds(5)
                   ' This loop pumps messages without sleeping and stops after 5 s; the assert
                   ' after it reports a failure.
                   While m.ctlExplore.Data.oFind.GetExecutableName(m.ctlExplore.Data.FocusExec) <> "Mill slot" AndAlso Date.Now < till
                       Application.DoEvents()
                   End While
                   Assert.Equal("Mill slot", m.ctlExplore.Data.oFind.GetExecutableName(m.ctlExplore.Data.FocusExec))
                   pal.btTrack.PerformClick()
                   Assert.Equal("Start Tracking", pal.btTrack.Text)
                   pal.ClosePalette()
               End Sub)
    End Sub

    <Fact>
    Public Sub SettingsDialogIsSavedAndReadBackByThePalette()
        UI.Run(Sub()
                   ClearExportSettings()
                   Dim m = UI.MainForm()
                   UI.Answering(Sub(f)
                                    Dim d = DirectCast(f, DlgExportPlugin)
                                    ' These are the defaults after the settings are cleared: the
                                    ' FANUC style and the built-in MTConnect reader.
                                    Assert.Equal("FANUC", d.pickStyle.Text)
                                    Assert.Equal("stepnc_plugin.MTConnectBuiltin", d.pickPlugin.Text)
                                    ' The style is picked by its display name "Haas" and saved by
                                    ' its key "haas".
                                    d.pickStyle.Text = "Haas"
                                    d.txtDir.Text = dir
                                    d.pickUnits.SelectedValue = CNCExport.CodeUnit.AlwaysInch
                                    d.pickComments.SelectedValue = CNCExport.CodeComment.MaxComments
                                    d.chkDigits.Checked = True
                                    d.pickDigits.SelectedValue = 5
                                    d.chkStop.Checked = True
                                    ' Tab 1 is the first preset's page; column 1 of its table
                                    ' holds the name, file and work offset controls in rows 0, 1
                                    ' and 2.
                                    d.alltabs.SelectedIndex = 1
                                    Dim presetA = DirectCast(d.alltabs.SelectedTab.Controls(0), TableLayoutPanel)
                                    presetA.GetControlFromPosition(1, 0).Text = "Left vise"
                                    presetA.GetControlFromPosition(1, 1).Text = "left.nc"
                                    DirectCast(presetA.GetControlFromPosition(1, 2), ComboBox).SelectedValue = 2
                                    d.OKButton.PerformClick()
                               End Sub, Sub() Item(m, "Settings ...").PerformClick())
                   Dim cfg As New CNCExport.ExportConfig()
                   cfg.GetReg()
                   ' The last value, UseBlkNums, was never touched in the dialog and stays False.
                   Assert.Equal(New Object() {"haas", dir, CNCExport.CodeUnit.AlwaysInch, CNCExport.CodeComment.MaxComments, True, 5, True, False},
                                New Object() {cfg.ProgStyle, cfg.ProgDir, cfg.UseUnits, cfg.UseComments, cfg.UseDigits, cfg.NumDigits, cfg.UseOptStop, cfg.UseBlkNums})
                   ' The second preset was not edited, so its name stays the default "Offset B".
                   Assert.Equal(New Object() {"Left vise", "left.nc", 2, "Offset B"}, New Object() {cfg.Presets(0).Name, cfg.Presets(0).File, cfg.Presets(0).Wkofs, cfg.Presets(1).Name})

                   ' The palette shows the renamed preset and loads the plug-in the dialog picked.
                   m.CNCTrackingPluginToolStripMenuItem.PerformClick()
                   Dim pal = m.CNCPluginPalette
                   Assert.Equal("Left vise", pal.rbOfsA.Text)
                   ' The palette creates the plug-in object from the class the dialog picked.
                   Assert.IsType(Of stepnc_plugin.MTConnectBuiltin)(ConnectCNCPlugin.ActivePluginObj)
                   Assert.False(pal.cbSimulate.Enabled)
                   pal.ClosePalette()
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveDialogFilterFollowsTheStyle()
        UI.Run(Sub()
                   ' Style key to the expected save-dialog pattern; several styles share one
                   ' extension.
                   Dim expect As New Dictionary(Of String, String) From {
                       {"fanuc", "*.fanuc"}, {"siemens", "*.mpf"}, {"siemens-810", "*.mpf"}, {"siemens-traori", "*.mpf"},
                       {"lorvelio", "*.min"}, {"mdsi", "*.mdsi"}, {"haas", "*.nc"}, {"heidenhain", "*.i"},
                       {"heidenhain-ac", "*.i"}, {"heidenhain-bc", "*.i"}, {"dmis", "*.dmi"}, {"dmis-cnc", "*.txt"},
                       {"dmis-manual", "*.dmi"}, {"esab", "*.cnc"}, {"apt", "*.cls"}, {"mill5", "*.txt"}}
                   Using dlg As New SaveFileDialog
                       For Each kv In expect
                           CNCExport.ConfigFileSave(dlg, kv.Key)
                           ' Filter is "description|pattern|...", so part 1 is the first entry's
                           ' pattern. Both sides are prefixed with the key so a failure names the
                           ' style.
                           Assert.Equal(kv.Key & " " & kv.Value, kv.Key & " " & dlg.Filter.Split("|"c)(1))
                       Next
                       Assert.Equal("Export Code As", dlg.Title)
                       ' A third argument replaces the default "Export Code As" title.
                       CNCExport.ConfigFileSave(dlg, "apt", "Export APT")
                       Assert.Equal("Export APT", dlg.Title)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub ExportConfigReadsBackWhatItSavedAndFallsBack()
        UI.Run(Sub()
                   ClearExportSettings()
                   Dim cfg As New CNCExport.ExportConfig()
                   cfg.GetReg()
                   ' With nothing saved: ProgDir is the user's documents folder, the style fanuc,
                   ' digits off with a count of 3, comments on each workingstep and units as in
                   ' the file.
                   Assert.Equal(New Object() {Environment.GetFolderPath(Environment.SpecialFolder.Personal), "fanuc", False, 3, CNCExport.CodeComment.EachWorkingstep, CNCExport.CodeUnit.AsIsFile},
                                New Object() {cfg.ProgDir, cfg.ProgStyle, cfg.UseDigits, cfg.NumDigits, cfg.UseComments, cfg.UseUnits})
                   Assert.Equal(New Object() {"Offset A", "Offset B", "Offset C", "Default Work Offset", 0},
                                New Object() {cfg.Presets(0).Name, cfg.Presets(1).Name, cfg.Presets(2).Name, cfg.DfltOfs.Name, cfg.DfltOfs.Wkofs})

                   cfg.ProgStyle = "apt"
                   cfg.UseComments = CNCExport.CodeComment.EachPoint
                   cfg.UseUnits = CNCExport.CodeUnit.AsIsMachine
                   cfg.UseForceBase = True
                   cfg.UseToolFeeds = True
                   ' An empty preset name reads back as that preset's default, "Offset B".
                   cfg.Presets(1).Name = ""
                   cfg.Presets(2).File = "c.nc"
                   ' A work offset of -1 is kept as is when read back.
                   cfg.DfltOfs.Wkofs = -1
                   cfg.SaveReg()
                   Dim back As New CNCExport.ExportConfig()
                   back.GetReg()
                   Assert.Equal(New Object() {"apt", CNCExport.CodeComment.EachPoint, CNCExport.CodeUnit.AsIsMachine, True, True, "Offset B", "c.nc", -1},
                                New Object() {back.ProgStyle, back.UseComments, back.UseUnits, back.UseForceBase, back.UseToolFeeds, back.Presets(1).Name, back.Presets(2).File, back.DfltOfs.Wkofs})

                   ' Numbers outside the enums fall back: comments to none, units to the file's units.
                   UserSettings.SaveDword("CNC Export", "Comments", 9)
                   ' Raw numbers are written under the same names GetReg reads, to show that
                   ' out-of-range values are not taken as they stand.
                   UserSettings.SaveDword("CNC Export", "Units", 4)
                   back.GetReg()
                   Assert.Equal(CNCExport.CodeComment.None, back.UseComments)
                   Assert.Equal(CNCExport.CodeUnit.AsIsFile, back.UseUnits)
               End Sub)
    End Sub

    <Fact>
    Public Sub AddCustomStyleFindsKnownStylesAndAddsOthersOnce()
        UI.Run(Sub()
                   ' The count is taken first, so the only change expected below is the one custom
                   ' style added.
                   Dim n As Integer = CNCExport.KnownStyles.Count
                   ' A display name, in any case, finds the known style's key ("FANUC" gives
                   ' "fanuc"), and a key finds its display name.
                   Assert.Equal("fanuc", CNCExport.AddCustomStyle("FANUC").Key)
                   Assert.Equal("Heidenhain AC", CNCExport.AddCustomStyle("heidenhain-ac").Value)
                   Dim c = CNCExport.AddCustomStyle("rules-custom")
                   ' An unknown style is added with " (custom)" after its name.
                   Assert.Equal("rules-custom (custom)", c.Value)
                   ' Passing that display form back returns the same entry rather than adding a
                   ' second, so the count grows by exactly one.
                   Assert.Equal(c, CNCExport.AddCustomStyle("rules-custom (custom)"))
                   Assert.Equal(n + 1, CNCExport.KnownStyles.Count)
               End Sub)
    End Sub
End Class
