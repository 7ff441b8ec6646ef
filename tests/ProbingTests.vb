''' <summary>
''' The Probing menu on a sample design: a probing operation on a picked face, the probe units and
''' the probe data written out and read back.
''' </summary>
Public Class ProbingTests
    <Fact>
    Public Sub ProbingOperationIsPlannedOnThePickedFace()
        UI.OnSample("bracket.stpnc", Sub(m)
                                         Dim f = m.ctlExplore.Data.oFind
                                         ' Id 3 is the workplan whose nested executables are
                                         ' counted and searched for the new probes.
                                         Const roughing As Long = 3
                                         UI.Click(m, "mnu_probe_create")
                                         Dim d = m.OwnedForms.OfType(Of DlgMakeProbe)().Single()
                                         ' Opening the dialog switches the view to face picking,
                                         ' so the PickFace calls below feed the dialog.
                                         Assert.Equal(STEPNCLib.GeomView.MouseModeValue.mmPickFace, m.ctlExplore.ViewMode)
                                         ' With no face picked, and with the clearance below the start distance, nothing is made.
                                         Dim said = UI.Said(UI.Choosing("OK"), Sub() UI.Click(d, "OKButton"))
                                         UI.PickFace(61)
                                         Assert.Equal("Face #61 (plane)", CType(UI.Member(d, "txtGeom"), Label).Text)
                                         ' A clearance of 0.5 is below the start distance, so the
                                         ' next OK is refused with the second message.
                                         UI.Type(d, "txtClear", "0.5")
                                         said.AddRange(UI.Said(UI.Choosing("OK"), Sub() UI.Click(d, "OKButton")))
                                         Assert.Equal({"Please pick a face to probe", "Clearance distance must be greater or equal to the start distance"}, said)
                                         ' The workplan still has its 2 executables, because
                                         ' neither refused OK added one.
                                         Assert.Equal(2L, f.GetNestedExecutableCount(roughing))
                                         UI.Type(d, "txtClear", "5")
                                         UI.Type(d, "txtPtDir_0", "3")
                                         UI.Type(d, "txtPtDir_1", "2")
                                         ' Point counts of 3 and 2 in the two directions give a
                                         ' total of 3 × 2 = 6.
                                         Assert.Equal("Total: 6", CType(UI.Member(d, "labPtTotal"), Label).Text)
                                         ' It goes before the workingstep in focus, the first one once the design is open.
                                         Assert.Equal("Face top", d.pickExecs.Text)
                                         UI.Click(d, "OKButton")
                                         ' A successful OK disposes the dialog.
                                         Assert.True(d.IsDisposed)
                                         ' The new probe sits at index 0 of the workplan, ahead of
                                         ' "Face top". The "U Points" setting keeps 3, the count
                                         ' typed into txtPtDir_0.
                                         Dim probe = f.GetNestedExecutableNext(roughing, 0)
                                         Assert.Equal({"new probe", "WORKPIECE_PROBING", "3"}, {f.GetExecutableName(probe), f.GetExecutableType(probe), UserSettings.QueryString("Probing", "U Points", "")})
                                         ' The new probe becomes the focused executable, and its
                                         ' first callout face is the picked face 61.
                                         Assert.Equal({probe, 61L}, {m.ctlExplore.Data.FocusExec, m.ctlExplore.Data.oTol.GetCalloutFaceNext(probe, 0)})
                                         ' A cylinder, put at the end of the workplan of the probe now in focus.
                                         UI.Click(m, "mnu_probe_create")
                                         d = m.OwnedForms.OfType(Of DlgMakeProbe)().Single()
                                         UI.PickFace(63)
                                         ' Insert index 3 places the new probe last in the
                                         ' workplan of the focused executable, which is the first
                                         ' probe, in workplan 3.
                                         CType(UI.Member(d, "pickInsert"), ComboBox).SelectedIndex = 3
                                         UI.Click(d, "OKButton")
                                         Dim last = f.GetNestedExecutableNext(roughing, f.GetNestedExecutableCount(roughing) - 1)
                                         ' Face 63 is measured as a cylindrical surface.
                                         Assert.Equal({"new probe", "cylindrical_surface"}, {f.GetExecutableName(last), m.ctlExplore.Data.oTol.GetFaceMeasureGeometryType(m.ctlExplore.Data.oTol.GetCalloutFaceNext(last, 0))})
                                     End Sub)
    End Sub

    <Fact>
    Public Sub ProbeDataIsWrittenAndReadInTheChosenUnits()
        ' GUID file names keep runs from picking up files left over from earlier runs. Both files
        ' are deleted after OnSample returns.
        Dim initial = Path.Combine(Path.GetTempPath(), "probe-initial-" & Guid.NewGuid().ToString("N") & ".csv")
        Dim results = Path.Combine(Path.GetTempPath(), "probe-results-" & Guid.NewGuid().ToString("N") & ".dat")
        UI.OnSample("plate.stpnc", Sub(m)
                                       Dim units As New List(Of String)
                                       For Each pick In {"mnu_probe_unit_mm", "mnu_probe_unit_inch", "mnu_probe_unit_asis"}
                                           UI.Click(m, pick)
                                           ' Opening the parent menu refreshes the check marks.
                                           ' The string reads asis, mm, inch in that order, so
                                           ' picking mm gives "-x-".
                                           UI.Open(UI.Member(m, "mnu_probe_unit"))
                                           units.Add(String.Join("", {"mnu_probe_unit_asis", "mnu_probe_unit_mm", "mnu_probe_unit_inch"}.Select(Function(i) If(CType(UI.Member(m, i), ToolStripMenuItem).Checked, "x", "-"))))
                                       Next
                                       Assert.Equal({"-x-", "--x", "x--"}, units)
                                       UI.Click(m, "mnu_probe_unit_mm")
                                       ' The initial data is written in millimeters, then the same
                                       ' file is read back as results, which marks the design as
                                       ' changed.
                                       UI.Answering(UI.Choosing(initial), Sub() UI.Click(m, "mnu_probe_export_initial"))
                                       UI.Answering(UI.Choosing(initial), Sub() UI.Click(m, "mnu_probe_import_result"))
                                       Assert.True(m.ctlExplore.Data.HasChanges())
                                       ' Inch is chosen before the results are exported, so that
                                       ' file's header says inch while the initial file keeps
                                       ' millimeter.
                                       UI.Click(m, "mnu_probe_unit_inch")
                                       UI.Answering(UI.Choosing(results), Sub() UI.Click(m, "mnu_probe_export_result"))
                                       ' The probing operation of the plate, in the units asked for.
                                       Dim written = File.ReadAllLines(initial)
                                       Assert.Contains("(millimeter)", written(0))
                                       ' The second line describes executable 11, the plate's
                                       ' probing operation.
                                       Assert.StartsWith("11 | exec | WORKPIECE_PROBING | 2 | probe slot width", written(1))
                                       Assert.Contains("(inch)", File.ReadAllLines(results)(0))
                                   End Sub)
        File.Delete(initial)
        File.Delete(results)
    End Sub
End Class
