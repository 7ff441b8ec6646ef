''' <summary>
''' The Setup menu on a sample design: default units, placements, alignment, start point,
''' workpiece properties, setup sheet, machine parameters, custom tools and tool advice.
''' </summary>
Public Class SetupTests
    Private Shared Function Checked(ByVal m As Main, ByVal item As String) As Boolean
        ' Callers open the parent menu before reading, so the check marks have been refreshed.
        Return CType(UI.Member(m, item), ToolStripMenuItem).Checked
    End Function

    <Fact>
    Public Sub DefaultUnitMenuChecksTheUnitsOfTheDesign()
        UI.OnSample("plate.stpnc", Sub(m)
                                       ' The plate design is in inches, so opening the menu shows
                                       ' inch checked.
                                       UI.Open(UI.Member(m, "mnu_dflt_unit"))
                                       Assert.Equal({True, False}, {Checked(m, "mnu_dflt_unit_inch"), Checked(m, "mnu_dflt_unit_mm")})
                                       ' Choosing mm moves the check mark and stores Metric = True
                                       ' in the settings.
                                       UI.Click(m, "mnu_dflt_unit_mm")
                                       UI.Open(UI.Member(m, "mnu_dflt_unit"))
                                       Assert.Equal({False, True}, {Checked(m, "mnu_dflt_unit_inch"), Checked(m, "mnu_dflt_unit_mm")})
                                       Assert.True(UserSettings.QueryBoolean("Settings", "Metric", False))
                                   End Sub)
    End Sub

    <Fact>
    Public Sub PlacementOfWorkpieceRawpieceAndFixtureIsWhatWasTyped()
        UI.OnSample("bracket.stpnc", Sub(m)
                                         Dim shown As New List(Of String)
                                         ' Each of the three items opens the same placement dialog
                                         ' for a different workpiece. Its title is collected from
                                         ' lblName.
                                         For Each item In {"mnu_setup_placement_workpiece", "mnu_setup_placement_rawpiece", "mnu_setup_placement_fixture"}
                                             UI.Answering(Sub(f)
                                                              Dim c = UI.Member(f, "ctlPlace")
                                                              shown.Add(CType(UI.Member(f, "lblName"), Label).Text)
                                                              UI.Type(c, "txtStockLocationX", "5")
                                                              ' Typed together, these values give location (5, 0,
                                                              ' -2.5), axis (0, 0, 1) and reference (0, 1, 0), the
                                                              ' array checked below.
                                                              UI.Type(c, "txtStockLocationZ", "-2.5")
                                                              UI.Type(c, "txtAxisZ", "1")
                                                              UI.Type(c, "txtRefX", "0")
                                                              UI.Type(c, "txtRefY", "1")
                                                              UI.Click(f, "cmdOK")
                                                          End Sub, Sub() UI.Click(m, item))
                                         Next
                                         Assert.Equal({"Workpiece Placement: Bracket", "Workpiece Placement: Bracket stock", "Workpiece Placement: Vise jaws"}, shown)
                                         ' Ids 40, 41 and 42 are the bracket, its stock and the
                                         ' vise jaws, in the order of the menu items above. Each
                                         ' gets the same placement.
                                         For Each wp In {40L, 41L, 42L}
                                             Dim a(8) As Double
                                             m.ctlExplore.Data.oApt.GetWorkpiecePlacement(wp, a(0), a(1), a(2), a(3), a(4), a(5), a(6), a(7), a(8))
                                             Assert.Equal(New Double() {5, 0, -2.5, 0, 0, 1, 0, 1, 0}, a)
                                         Next
                                     End Sub)
    End Sub

    <Fact>
    Public Sub AlignByFacesTakesThreeFacesToMoveThenThreeToAlignTo()
        UI.OnSample("bracket.stpnc", Sub(m)
                                         ' The view mode is saved, so the check after OK can
                                         ' confirm that closing the dialog restores it.
                                         Dim before = m.ctlExplore.ViewMode
                                         UI.Click(m, "mnu_setup_placement_alignface")
                                         Dim d = m.OwnedForms.OfType(Of DlgAlignByFace)().Single()
                                         Assert.Equal(STEPNCLib.GeomView.MouseModeValue.MODE_PICK_FACE, m.ctlExplore.ViewMode)
                                         ' The first three picks fill the origin list and the next
                                         ' three fill the target list.
                                         For Each face In {60L, 61L, 62L, 63L, 64L, 65L}
                                             UI.PickFace(face)
                                         Next
                                         Assert.Equal({60L, 61L, 62L, 63L, 64L, 65L}, {d.lstOrigin(0), d.lstOrigin(1), d.lstOrigin(2), d.lstTarget(0), d.lstTarget(1), d.lstTarget(2)})
                                         ' Workpiece 41 is chosen as the one to move.
                                         d.lstWorkpieces.SelectedWorkpiece = 41
                                         UI.Click(d, "OKButton")
                                         Assert.True(d.IsDisposed)
                                         Assert.Equal(before, m.ctlExplore.ViewMode)
                                     End Sub)
    End Sub

    <Fact>
    Public Sub AlignByDatumsTakesAWorkpieceAndThreeDatumsOnEachSide()
        UI.OnSample("bracket.stpnc", Sub(m)
                                         UI.Click(m, "mnu_setup_placement_aligndatum")
                                         Dim d = m.OwnedForms.OfType(Of DlgAlignByDatum)().Single()
                                         CType(UI.Member(d, "lstOriginWP"), CtlWorkpiecePick).SelectedWorkpiece = 41
                                         CType(UI.Member(d, "lstTargetWP"), CtlWorkpiecePick).SelectedWorkpiece = 40
                                         ' "AB" names only two datums, so OK is refused with a
                                         ' message and the dialog stays open.
                                         UI.Type(d, "txtOriginDat", "AB")
                                         UI.Type(d, "txtTargetDat", "ABC")
                                         Dim said = UI.Said(UI.Choosing("OK"), Sub() UI.Click(d, "OKButton"))
                                         Assert.Equal({"Please select a three datums on the part"}, said)
                                         Assert.False(d.IsDisposed)
                                         ' The padded " ABC " is accepted, so the surrounding
                                         ' spaces do not count against the three datums.
                                         UI.Type(d, "txtOriginDat", " ABC ")
                                         UI.Click(d, "OKButton")
                                         Assert.True(d.IsDisposed)
                                     End Sub)
    End Sub

    <Fact>
    Public Sub StartPointIsKeptInTheSettingsAndShownAgain()
        UI.OnSample("bracket.stpnc", Sub(m)
                                         UI.Answering(Sub(f)
                                                          ' The unit label shows mm for the bracket design.
                                                          Assert.Equal("mm", CType(UI.Member(f, "lblUnit"), Label).Text)
                                                          UI.Type(f, "txtX", "10")
                                                          UI.Type(f, "txtY", "-5.5")
                                                          UI.Type(f, "txtZ", "50")
                                                          UI.Click(f, "OK_Button")
                                                      End Sub, Sub() UI.Click(m, "mnu_setup_startpoint"))
                                         ' Each coordinate is saved as the text typed, under the
                                         ' "Start Point" keys X, Y and Z.
                                         Assert.Equal({"10", "-5.5", "50"}, {"X", "Y", "Z"}.Select(Function(k) UserSettings.QueryString("Start Point", k, "")))
                                         ' The point the explore control reads when it starts is the one saved.
                                         DlgStartPoint.StartPoint.Copy(Nothing)
                                         ' The dialog opened next must show the values saved
                                         ' above, read back after this reset.
                                         DlgStartPoint.SetDefaultStartPoint(m.ctlExplore.Data)
                                         Dim again As String() = Nothing
                                         UI.Answering(Sub(f)
                                                          again = {"txtX", "txtY", "txtZ"}.Select(Function(b) CType(UI.Member(f, b), TextBox).Text).ToArray()
                                                          CType(UI.Member(f, "Cancel_Button"), Button).PerformClick()
                                                      End Sub, Sub() UI.Click(m, "mnu_setup_startpoint"))
                                         Assert.Equal({"10", "-5.5", "50"}, again)
                                     End Sub)
    End Sub

    <Fact>
    Public Sub WorkpiecePropertiesShowTheShapesAndSetTheMaterial()
        UI.OnSample("bracket.stpnc", Sub(m)
                                         Dim shown As New List(Of String)
                                         UI.Answering(Sub(f)
                                                          ' Stock fields are read first, then part fields, six
                                                          ' each, so shown holds 12 entries in that order.
                                                          For Each part In {"rawparams", "wpparams"}
                                                              Dim c = UI.Member(f, part)
                                                              shown.AddRange({"txtName", "txtShape", "txtX", "txtY", "txtZ", "txtMaterial"}.Select(Function(b) CType(UI.Member(c, b), Control).Text))
                                                          Next
                                                          ' Only the part's material is changed, so the stock
                                                          ' keeps Aluminium 6061.
                                                          UI.Type(UI.Member(f, "wpparams"), "txtMaterial", "Titanium")
                                                          UI.Click(f, "cmdOK")
                                                      End Sub, Sub() UI.Click(m, "mnu_setup_wpprops"))
                                         Assert.Equal({"Bracket stock", "Parametric Block Shape", "Length (x) = 124.0 mm", "Width (y) = 84.0 mm", "Height (z) = 34.0 mm", "Aluminium 6061",
                                                       "Bracket", "Explicit Geometric Shape", "Length (x) = 120.0 mm", "Width (y) = 80.0 mm", "Height (z) = 30.0 mm", "Aluminium 6061"}, shown)
                                         Assert.Equal({"Aluminium 6061", "Titanium"}, {m.ctlExplore.Data.oFind.GetMaterialName(41), m.ctlExplore.Data.oFind.GetMaterialName(40)})
                                         ' The material change marks the design as changed.
                                         Assert.True(m.ctlExplore.Data.HasChanges())
                                     End Sub)
    End Sub

    <Fact>
    Public Sub SetupSheetIsShownAndSavedWithTheToolsAndWorkingsteps()
        Dim saved = Path.Combine(Path.GetTempPath(), "setup-sheet-" & Guid.NewGuid().ToString("N") & ".txt")
        UI.OnSample("bracket.stpnc", Sub(m)
                                         UI.Click(m, "mnu_setup_sheet_show")
                                         Dim v = m.OwnedForms.OfType(Of DlgTextView)().Single()
                                         Dim text = v.txtView.Text
                                         ' The sheet view is read-only, and its text is captured
                                         ' before the form is closed.
                                         Assert.True(v.txtView.ReadOnly)
                                         v.Close()
                                         For Each line In {"STEP-NC SETUP SHEET: Bracket", "STOCK SIZE: len = 124.0, width = 84.0, ht = 34.0 mm", "MATERIAL: Aluminium 6061",
                                                           "Tool 1" & vbTab & "EM10 carbide", "Tool 2" & vbTab & "DR6.8 HSS", vbTab & "Total Workplan Time: 540 (base), 495 (optimized) sec",
                                                           "1-1" & vbTab & "Face top", "1-2" & vbTab & "Rough pocket", "4" & vbTab & "Finish pocket", "5" & vbTab & "drill holes",
                                                           vbTab & "Feed: 800mm/min (min), 1200mm/min (max)", vbTab & "Speed: 2800rpm CW", "6" & vbTab & "PROGRAM_STOP"}
                                             ' Lines are split on both CRLF and LF, so each
                                             ' expected line must match a whole line exactly,
                                             ' whichever line ending the sheet uses.
                                             Assert.Contains(line, text.Split({vbCrLf, vbLf}, StringSplitOptions.None))
                                         Next
                                         UI.Answering(UI.Choosing(saved), Sub() UI.Click(m, "mnu_setup_sheet_save"))
                                         ' Saving writes the same text the view showed.
                                         Assert.Equal(text, File.ReadAllText(saved))
                                     End Sub)
        File.Delete(saved)
    End Sub

    <Fact>
    Public Sub MachineParametersAreShownChangedAndDeleted()
        UI.OnSample("bracket.stpnc", Sub(m)
                                         Dim f = m.ctlExplore.Data.oFind
                                         Dim shown As New List(Of String)
                                         UI.Answering(Sub(d)
                                                          ' All values are read before anything is typed, so
                                                          ' shown holds the design's starting feed, spindle,
                                                          ' power, torque, units and name.
                                                          shown.AddRange({"txtFeed", "lblUnitFeed", "txtSpindle", "lblUnitSpin", "txtPower", "lblUnitPow", "txtTorque", "lblUnitTorq", "txtName"}.Select(Function(b) CType(UI.Member(d, b), Control).Text))
                                                          UI.Type(d, "txtFeed", "4000")
                                                          UI.Type(d, "txtSpindle", "10000")
                                                          UI.Type(d, "txtPower", "11")
                                                          UI.Type(d, "txtTorque", "30")
                                                          UI.Type(d, "txtName", "Mill VF-3")
                                                          UI.Click(d, "cmdOK")
                                                      End Sub, Sub() UI.Click(m, "mnu_setup_params"))
                                         Assert.Equal({"5000", "mm/min", "12000", "rpm", "15", "kW", "40", "N.m", "Mill VF-2"}, shown)
                                         ' The machine parameters are read from the main workplan.
                                         Dim wp = f.GetMainWorkplan()
                                         Dim empty As Boolean
                                         Assert.Equal(New Object() {4000.0, 10000.0, 11.0, 30.0, "Mill VF-3"}, New Object() {f.GetMachineParametersFeedrate(wp), f.GetMachineParametersSpindleSpeed(wp), f.GetMachineParametersSpindlePower(wp), f.GetMachineParametersSpindleTorque(wp), f.GetMachineParametersMachineName(wp, empty)})
                                         Assert.True(m.ctlExplore.Data.HasChanges())
                                         ' Delete resets the feed to 0.0 and the name to empty,
                                         ' and sets the empty flag to True.
                                         UI.Answering(Sub(d) UI.Click(d, "cmdDelete"), Sub() UI.Click(m, "mnu_setup_params"))
                                         Assert.Equal(New Object() {0.0, "", True}, New Object() {f.GetMachineParametersFeedrate(wp), f.GetMachineParametersMachineName(wp, empty), empty})
                                     End Sub)
    End Sub

    <Fact>
    Public Sub CustomToolsKeepTheActualFlutes()
        UI.OnSample("bracket.stpnc", Sub(m)
                                         Dim rows As New List(Of String)
                                         UI.Answering(Sub(d)
                                                          Dim grid = CType(d, DlgCustomTools).toolprops
                                                          ' Each row is formatted as "name nominal/actual
                                                          ' flutes". Both tools start with actual equal to
                                                          ' nominal.
                                                          rows.AddRange(grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Format("{0} {1}/{2}", r.Cells("name").Value, r.Cells("nom_flutes").Value, r.Cells("act_flutes").Value)))
                                                          ' Only the first row is edited. Tool 20 then reads 3
                                                          ' actual flutes, and tool 21 keeps 2.
                                                          grid.Rows(0).Cells("act_flutes").Value = 3
                                                          UI.Click(d, "OKButton")
                                                      End Sub, Sub() UI.Click(m, "mnu_setup_toolcust"))
                                         Assert.Equal({"EM10 carbide 4/4", "DR6.8 HSS 2/2"}, rows)
                                         Assert.Equal({3L, 2L}, {m.ctlExplore.Data.oApt.GetCNCexportActualFlutes(20), m.ctlExplore.Data.oApt.GetCNCexportActualFlutes(21)})
                                     End Sub)
    End Sub

    <Fact>
    Public Sub ToolAdviceIsTurnedOnAppliedAndResetWithTheTolerances()
        UI.OnSample("plate.stpnc", Sub(m)
                                       Dim d = m.ctlExplore.Data
                                       Dim item = CType(UI.Member(m, "mnu_setup_tooladvice"), ToolStripMenuItem)
                                       ' The item toggles tool monitoring, which
                                       ' ToolMonitoringIsOn reports as 1 or 0. Opening the owner
                                       ' menu refreshes the item's check mark.
                                       UI.Click(m, "mnu_setup_tooladvice")
                                       UI.Open(item.OwnerItem)
                                       Assert.Equal({1, True}, New Object() {d.oTol.ToolMonitoringIsOn(), item.Checked})
                                       UI.Click(m, "mnu_setup_tooladvice")
                                       UI.Open(item.OwnerItem)
                                       Assert.Equal({0, False}, New Object() {d.oTol.ToolMonitoringIsOn(), item.Checked})
                                       ' The face mill's advised diameter becomes its current one; a reset clears it.
                                       Dim b1, b2 As Boolean, nominal As Double
                                       ' Applying advice sets tool 20's current diameter to 1.98.
                                       UI.Click(m, "mnu_tol_apply_advice")
                                       Assert.Equal(1.98, d.oFind.GetToolCurrentDiameter(20, b1, b2, nominal))
                                       UI.Click(m, "mnu_reset_toolprop")
                                       ' After the reset, the second flag the call fills comes
                                       ' back False.
                                       d.oFind.GetToolCurrentDiameter(20, b1, b2, nominal)
                                       Assert.False(b2)
                                       ' The slot width's measured value goes.
                                       Dim lower, upper As Boolean, value As Double
                                       ' Tolerance 73 starts with its second flag True. After
                                       ' "reset tols", the first flag stays True and the second
                                       ' becomes False.
                                       d.oTol.GetToleranceMeasuredValue(73, lower, upper, value)
                                       Assert.True(upper)
                                       UI.Click(m, "mnu_reset_tols")
                                       d.oTol.GetToleranceMeasuredValue(73, lower, upper, value)
                                       Assert.Equal({True, False}, {lower, upper})
                                   End Sub)
    End Sub
End Class
