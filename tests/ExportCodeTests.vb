''' <summary>
''' Machine code export: the Export code submenu, its settings dialog, the full options dialog,
''' the reminder, custom tools and the CNC plug-in palette; then the rules the export rests on.
''' </summary>
Public Class ExportCodeTests
    Private Shared ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "issue10-export")

    ''' <summary>
    ''' Forgets the saved export and plug-in settings, so each test starts from the defaults.
    ''' </summary>
    Private Shared Sub ClearExportSettings()
        For Each sec In {"CNC Export", "CNC Export Offset A", "CNC Export Offset B", "CNC Export Offset C", "CNC Export Default Work Offset", "CNC Plugin Export"}
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(UserSettings.KeyName(sec), False)
        Next
        Directory.CreateDirectory(dir)
    End Sub

    <Fact>
    Public Sub SettingsDialogIsSavedAndReadBackByThePalette()
        ClearExportSettings()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   UI.Answering(Sub(f)
                                    Dim d = DirectCast(f, DlgExportPlugin)
                                    Assert.Equal("FANUC", d.pickStyle.Text)
                                    Assert.Equal("stepnc_plugin.MTConnectBuiltin", d.pickPlugin.Text)
                                    d.pickStyle.Text = "Haas"
                                    d.txtDir.Text = dir
                                    d.pickUnits.SelectedValue = CNCExport.CodeUnit.AlwaysInch
                                    d.pickComments.SelectedValue = CNCExport.CodeComment.MaxComments
                                    d.chkDigits.Checked = True
                                    d.pickDigits.SelectedValue = 5
                                    d.chkStop.Checked = True
                                    d.alltabs.SelectedIndex = 1
                                    Dim presetA = DirectCast(d.alltabs.SelectedTab.Controls(0), TableLayoutPanel)
                                    presetA.GetControlFromPosition(1, 0).Text = "Left vise"
                                    presetA.GetControlFromPosition(1, 1).Text = "left.nc"
                                    DirectCast(presetA.GetControlFromPosition(1, 2), ComboBox).SelectedValue = 2
                                    d.OKButton.PerformClick()
                               End Sub, Sub() UI.Click(m, "ExportCNCSettings_Click"))
                   Dim cfg As New CNCExport.ExportConfig()
                   cfg.GetReg()
                   Assert.Equal(New Object() {"haas", dir, CNCExport.CodeUnit.AlwaysInch, CNCExport.CodeComment.MaxComments, True, 5, True, False},
                                New Object() {cfg.ProgStyle, cfg.ProgDir, cfg.UseUnits, cfg.UseComments, cfg.UseDigits, cfg.NumDigits, cfg.UseOptStop, cfg.UseBlkNums})
                   Assert.Equal(New Object() {"Left vise", "left.nc", 2, "Offset B"}, New Object() {cfg.Presets(0).Name, cfg.Presets(0).File, cfg.Presets(0).Wkofs, cfg.Presets(1).Name})

                   ' The palette shows the renamed preset and loads the plug-in the dialog picked.
                   m.CNCTrackingPluginToolStripMenuItem.PerformClick()
                   Dim pal = m.CNCPluginPalette
                   Assert.Equal("Left vise", pal.rbOfsA.Text)
                   Assert.IsType(Of stepnc_plugin.MTConnectBuiltin)(ConnectCNCPlugin.ActivePluginObj)
                   Assert.False(pal.cbSimulate.Enabled)
                   pal.ClosePalette()
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveDialogFilterFollowsTheStyle()
        UI.Run(Sub()
                   Dim expect As New Dictionary(Of String, String) From {
                       {"fanuc", "*.fanuc"}, {"siemens", "*.mpf"}, {"siemens-810", "*.mpf"}, {"siemens-traori", "*.mpf"},
                       {"lorvelio", "*.min"}, {"mdsi", "*.mdsi"}, {"haas", "*.nc"}, {"heidenhain", "*.i"},
                       {"heidenhain-ac", "*.i"}, {"heidenhain-bc", "*.i"}, {"dmis", "*.dmi"}, {"dmis-cnc", "*.txt"},
                       {"dmis-manual", "*.dmi"}, {"esab", "*.cnc"}, {"apt", "*.cls"}, {"mill5", "*.txt"}}
                   Using dlg As New SaveFileDialog
                       For Each kv In expect
                           CNCExport.ConfigFileSave(dlg, kv.Key)
                           Assert.Equal(kv.Key & " " & kv.Value, kv.Key & " " & dlg.Filter.Split("|"c)(1))
                       Next
                       Assert.Equal("Export Code As", dlg.Title)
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
                   Assert.Equal(New Object() {Environment.GetFolderPath(Environment.SpecialFolder.Personal), "fanuc", False, 3, CNCExport.CodeComment.EachWorkingstep, CNCExport.CodeUnit.AsIsFile},
                                New Object() {cfg.ProgDir, cfg.ProgStyle, cfg.UseDigits, cfg.NumDigits, cfg.UseComments, cfg.UseUnits})
                   Assert.Equal(New Object() {"Offset A", "Offset B", "Offset C", "Default Work Offset", 0},
                                New Object() {cfg.Presets(0).Name, cfg.Presets(1).Name, cfg.Presets(2).Name, cfg.DfltOfs.Name, cfg.DfltOfs.Wkofs})

                   cfg.ProgStyle = "apt"
                   cfg.UseComments = CNCExport.CodeComment.EachPoint
                   cfg.UseUnits = CNCExport.CodeUnit.AsIsMachine
                   cfg.UseForceBase = True
                   cfg.UseToolFeeds = True
                   cfg.Presets(1).Name = ""
                   cfg.Presets(2).File = "c.nc"
                   cfg.DfltOfs.Wkofs = -1
                   cfg.SaveReg()
                   Dim back As New CNCExport.ExportConfig()
                   back.GetReg()
                   Assert.Equal(New Object() {"apt", CNCExport.CodeComment.EachPoint, CNCExport.CodeUnit.AsIsMachine, True, True, "Offset B", "c.nc", -1},
                                New Object() {back.ProgStyle, back.UseComments, back.UseUnits, back.UseForceBase, back.UseToolFeeds, back.Presets(1).Name, back.Presets(2).File, back.DfltOfs.Wkofs})

                   ' Numbers outside the enums fall back: comments to none, units to the file's units.
                   UserSettings.SaveDword("CNC Export", "Comments", 9)
                   UserSettings.SaveDword("CNC Export", "Units", 4)
                   back.GetReg()
                   Assert.Equal(CNCExport.CodeComment.None, back.UseComments)
                   Assert.Equal(CNCExport.CodeUnit.AsIsFile, back.UseUnits)
               End Sub)
    End Sub

    <Fact>
    Public Sub AddCustomStyleFindsKnownStylesAndAddsOthersOnce()
        UI.Run(Sub()
                   Dim n As Integer = CNCExport.KnownStyles.Count
                   Assert.Equal("fanuc", CNCExport.AddCustomStyle("FANUC").Key)
                   Assert.Equal("Heidenhain AC", CNCExport.AddCustomStyle("heidenhain-ac").Value)
                   Dim c = CNCExport.AddCustomStyle("rules-custom")
                   Assert.Equal("rules-custom (custom)", c.Value)
                   Assert.Equal(c, CNCExport.AddCustomStyle("rules-custom (custom)"))
                   Assert.Equal(n + 1, CNCExport.KnownStyles.Count)
               End Sub)
    End Sub
End Class
