''' <summary>
''' The Tolerances menu on a sample design: tolerances of each kind, datums and surface textures
''' made on faces picked in the view, and the mistakes the dialogs catch.
''' </summary>
Public Class TolerancesTests
    ''' <summary>The tolerances of the bracket's workpiece, in the order they were made.</summary>
    Private Shared Function Tolerances(ByVal m As Main) As List(Of Long)
        ' The count and each index refer to workpiece 40. The count is narrowed to Integer for
        ' Enumerable.Range, so i runs from 0 to count-1 and each GetWorkpieceToleranceNext call
        ' returns the i-th entry. A workpiece with no tolerances gives an empty list, and tests
        ' take Last() of this list as the tolerance just made.
        Dim t = m.ctlExplore.Data.oTol
        Return Enumerable.Range(0, CInt(t.GetWorkpieceToleranceCount(40))).Select(Function(i) t.GetWorkpieceToleranceNext(40, i)).ToList()
    End Function

    ''' <summary>
    ''' Datums does the same walk as Tolerances, over the datums of workpiece 40. Tests compare its
    ''' count before and after, and take Last() as the datum just made, so new datums must be added
    ''' at the end.
    ''' </summary>
    Private Shared Function Datums(ByVal m As Main) As List(Of Long)
        Dim t = m.ctlExplore.Data.oTol
        Return Enumerable.Range(0, CInt(t.GetWorkpieceDatumCount(40))).Select(Function(i) t.GetWorkpieceDatumNext(40, i)).ToList()
    End Function

    ''' <summary>A new tolerance as the design holds it: type, faces, value, plus/minus and datums.</summary>
    Private Shared Function Described(ByVal m As Main, ByVal tol As Long) As String
        ' Described builds one line from the type, "#" with the comma-joined face ids, the
        ' measured value, the optional plus/minus text and the datum labels. For a flatness
        ' tolerance on faces 60 and 64 with value 0.05 and no datums, the format gives
        ' "FLATNESS_TOLERANCE #60,64 0.05 ", and Trim removes the trailing space.
        Dim t = m.ctlExplore.Data.oTol
        Dim lower, upper As Boolean, value, minus, plus As Double
        ' The lower and upper flags are filled but not used; only the value goes into the text.
        t.GetToleranceMeasuredValue(tol, lower, upper, value)
        ' Plus/minus text is added only when GetTolerancePlusMinus returns True. The minus value
        ' keeps its own sign, so plus 0.01 and minus -0.02 give " +0.01-0.02".
        Dim pm = If(t.GetTolerancePlusMinus(tol, minus, plus), String.Format(" +{0}{1}", plus, minus), "")
        ' Faces are listed in the order the tolerance stores them, which the expected lines show
        ' as pick order.
        Dim faces = Enumerable.Range(0, CInt(t.GetToleranceFaceCount(tol))).Select(Function(i) t.GetToleranceFaceNext(tol, i))
        ' Labels are joined with no separator, so datums A and B read "AB".
        Dim dats = Enumerable.Range(0, CInt(t.GetToleranceDatumCount(tol))).Select(Function(i) t.GetToleranceDatumNextLabel(tol, i))
        Return String.Format("{0} #{1} {2}{3} {4}", t.GetToleranceType(tol), String.Join(",", faces), value, pm, String.Join("", dats)).Trim()
    End Function

    ''' <summary>
    ''' Makes one tolerance of every kind the dialog's kind menu offers, always on the same two
    ''' faces, and checks what each one stored.
    ''' </summary>
    <Fact>
    Public Sub EachKindOfToleranceIsMadeOnThePickedFaces()
        UI.OnSample("bracket.stpnc", Sub(m)
                                         Dim before = m.ctlExplore.ViewMode
                                         Dim made As New List(Of String)
                                         ' k runs from 0 to 22, which covers the 23 kind items and
                                         ' matches the 23 expected lines. A fresh dialog is opened
                                         ' on each pass because OK disposes the one before.
                                         For k As Integer = 0 To 22
                                             UI.Click(m, "mnu_tol_mktol")
                                             ' Single requires exactly one DlgMakeTol owned by the
                                             ' main form, so a dialog left open by an earlier pass
                                             ' would fail here.
                                             Dim d = m.OwnedForms.OfType(Of DlgMakeTol)().Single()
                                             ' The kind is taken by position in the dialog's
                                             ' context menu, so the order of the expected lines
                                             ' follows the order of the menu.
                                             Dim kind = CType(UI.Member(d, "mnu_tols"), ContextMenuStrip).Items.OfType(Of ToolStripMenuItem)()(k)
                                             kind.PerformClick()
                                             ' Choosing a kind must copy its text onto the command
                                             ' button.
                                             Assert.Equal(kind.Text, d.cmd_tolerance.Text)
                                             ' Faces are picked in the view while the dialog is
                                             ' open; the expected "#60,64" keeps this order.
                                             UI.PickFace(60)
                                             UI.PickFace(64)
                                             ' The boxes shown are filled: limits for sizes and distances, datums where they apply.
                                             Dim boxes = {"txtValue", "txtPlus", "txtMinus", "txtDatums"}.Where(Function(b) CType(UI.Member(d, b), Control).Visible).ToList()
                                             ' Only visible boxes are filled, and their count goes
                                             ' in brackets. Kinds with datums show value and
                                             ' datums [2], form tolerances show value only [1],
                                             ' and sizes and distances show value, plus and minus
                                             ' [3].
                                             For Each b In boxes
                                                 ' The datum text " a b" has a leading space and
                                                 ' lower case letters, yet the expected lines show
                                                 ' datums labelled A and B.
                                                 UI.Type(d, b, New Dictionary(Of String, String) From {{"txtValue", "0.05"}, {"txtPlus", "0.01"}, {"txtMinus", "-0.02"}, {"txtDatums", " a b"}}(b))
                                             Next
                                             UI.Click(d, "OKButton")
                                             ' A disposed dialog means OK accepted the input;
                                             ' refused input leaves it open, as the mistakes test
                                             ' checks.
                                             Assert.True(d.IsDisposed)
                                             ' Each record is the menu text, the stored tolerance
                                             ' as Described gives it, and the number of boxes
                                             ' shown.
                                             made.Add(kind.Text & ": " & Described(m, Tolerances(m).Last()) & " [" & boxes.Count & "]")
                                         Next
                                         ' Both Linear Distance items store
                                         ' LINEAR_DISTANCE_DIMENSION, so the directed choice makes
                                         ' no difference to these lines.
                                         Assert.Equal({
                                             "Angularity Tolerance: ANGULARITY_TOLERANCE #60,64 0.05 AB [2]",
                                             "Concentricity Tolerance: CONCENTRICITY_TOLERANCE #60,64 0.05 AB [2]",
                                             "Cylindricity Tolerance: CYLINDRICITY_TOLERANCE #60,64 0.05 [1]",
                                             "Flatness Tolerance: FLATNESS_TOLERANCE #60,64 0.05 [1]",
                                             "Line Profile Tolerance: LINE_PROFILE_TOLERANCE #60,64 0.05 AB [2]",
                                             "Parallelism Tolerance: PARALLELISM_TOLERANCE #60,64 0.05 AB [2]",
                                             "Perpendicularity Tolerance: PERPENDICULARITY_TOLERANCE #60,64 0.05 AB [2]",
                                             "Position Tolerance: POSITION_TOLERANCE #60,64 0.05 AB [2]",
                                             "Roundness Tolerance: ROUNDNESS_TOLERANCE #60,64 0.05 [1]",
                                             "Straightness Tolerance: STRAIGHTNESS_TOLERANCE #60,64 0.05 [1]",
                                             "Surface Profile Tolerance: SURFACE_PROFILE_TOLERANCE #60,64 0.05 AB [2]",
                                             "Symmetry Tolerance: SYMMETRY_TOLERANCE #60,64 0.05 AB [2]",
                                             "Diameter Size: DIAMETER_SIZE_DIMENSION #60,64 0.05 +0.01-0.02 [3]",
                                             "Radial Size: RADIAL_SIZE_DIMENSION #60,64 0.05 +0.01-0.02 [3]",
                                             "Angular Size: ANGULAR_SIZE_DIMENSION #60,64 0.05 +0.01-0.02 [3]",
                                             "Height Size: HEIGHT_SIZE_DIMENSION #60,64 0.05 +0.01-0.02 [3]",
                                             "Length Size: LENGTH_SIZE_DIMENSION #60,64 0.05 +0.01-0.02 [3]",
                                             "Width Size: WIDTH_SIZE_DIMENSION #60,64 0.05 +0.01-0.02 [3]",
                                             "Thickness Size: THICKNESS_SIZE_DIMENSION #60,64 0.05 +0.01-0.02 [3]",
                                             "Curved Size: CURVED_SIZE_DIMENSION #60,64 0.05 +0.01-0.02 [3]",
                                             "Linear Distance: LINEAR_DISTANCE_DIMENSION #60,64 0.05 +0.01-0.02 [3]",
                                             "Linear Distance (directed): LINEAR_DISTANCE_DIMENSION #60,64 0.05 +0.01-0.02 [3]",
                                             "Curved Distance: CURVED_DISTANCE_DIMENSION #60,64 0.05 +0.01-0.02 [3]"}, made)
                                         ' Picking faces for the dialogs must not leave the
                                         ' explorer in a different view mode.
                                         Assert.Equal(before, m.ctlExplore.ViewMode)
                                     End Sub)
    End Sub

    <Fact>
    Public Sub DatumTakesTheNextFreeLetterAndThePickedFaces()
        UI.OnSample("bracket.stpnc", Sub(m)
                                         Dim t = m.ctlExplore.Data.oTol
                                         ' The datum dialog picks its default label itself; the
                                         ' check below shows it skips the labels already used.
                                         UI.Click(m, "mnu_tol_mkdatum")
                                         Dim d = m.OwnedForms.OfType(Of DlgMakeDatum)().Single()
                                         ' A and B are taken.
                                         Assert.True(CType(UI.Member(d, "optDatumC"), RadioButton).Checked)
                                         ' Two faces are picked, so the datum must report a face
                                         ' count of 2, with 60 and 61 in pick order.
                                         UI.PickFace(60)
                                         UI.PickFace(61)
                                         ' The MMC option must reach the datum as its modifier and
                                         ' must also be saved in user settings.
                                         d.optMMC.Checked = True
                                         UI.Click(d, "OKButton")
                                         Assert.True(d.IsDisposed)
                                         Dim c = Datums(m).Last()
                                         ' All five values are compared in one array so a failure
                                         ' shows them together. Face counts and ids are Long,
                                         ' hence 2L, 60L and 61L.
                                         Assert.Equal(New Object() {"C", "Maximum material condition", 2L, 60L, 61L},
                                                      New Object() {t.GetDatumLabel(c), t.GetDatumModifier(c), t.GetDatumFaceCount(c), t.GetDatumFaceNext(c, 0), t.GetDatumFaceNext(c, 1)})
                                         ' The default is False, so this passes only if the dialog
                                         ' wrote the setting as True.
                                         Assert.True(UserSettings.QueryBoolean("Make Datum", "MMC", False))
                                     End Sub)
    End Sub

    <Fact>
    Public Sub SurfaceTextureIsMadeWithTheChosenParameterAndMethod()
        UI.OnSample("bracket.stpnc", Sub(m)
                                         Dim t = m.ctlExplore.Data.oTol
                                         UI.Click(m, "mnu_tol_mktex")
                                         ' The surface texture dialog is found the same way as the
                                         ' other dialogs: the one owned form of its type.
                                         Dim d = m.OwnedForms.OfType(Of DlgMakeSurfTex)().Single()
                                         ' One face is picked, so Described shows a single face
                                         ' id.
                                         UI.PickFace(62)
                                         Dim param = CType(UI.Member(d, "txtLabel"), ComboBox)
                                         ' The parameter is chosen by its display text. Single
                                         ' fails if the text matches no item or more than one.
                                         param.SelectedItem = param.Items.Cast(Of Object)().Single(Function(p) p.ToString() = "Rz - Determined Roughness")
                                         UI.Type(d, "txtMethod", "ISO 13565")
                                         UI.Type(d, "txtValue", "3.2")
                                         UI.Click(d, "OKButton")
                                         Assert.True(d.IsDisposed)
                                         ' The surface texture is stored among the workpiece
                                         ' tolerances, so it is the last entry of that list.
                                         Dim tex = Tolerances(m).Last()
                                         ' The texture has no plus/minus and no datums, so its
                                         ' text ends at the value 3.2.
                                         Assert.Equal("SURFACE_TEXTURE_PARAMETER #62 3.2", Described(m, tex))
                                         ' Each settings key is written as "section\key" and split
                                         ' on the backslash. The stored parameter is the short
                                         ' "Rz", not the full text shown in the combo.
                                         Assert.Equal({"Rz", "ISO 13565"}, {"Make Surface Texture\Parameter", "Make Surface Texture\Method"}.Select(Function(k) UserSettings.QueryString(k.Split("\"c)(0), k.Split("\"c)(1), "")))
                                     End Sub)
    End Sub

    <Fact>
    Public Sub MistakesShowTheirMessageAndMakeNothing()
        UI.OnSample("bracket.stpnc", Sub(m)
                                         ' The counts are taken first and compared at the end, to
                                         ' show that no refused attempt added a tolerance or a
                                         ' datum.
                                         Dim tols = Tolerances(m).Count, dats = Datums(m).Count
                                         Dim said As New List(Of String)
                                         ' A tolerance with no face, with no value, and a distance with no target face.
                                         UI.Click(m, "mnu_tol_mktol")
                                         Dim tol = m.OwnedForms.OfType(Of DlgMakeTol)().Single()
                                         CType(UI.Member(tol, "mnu_tols"), ContextMenuStrip).Items.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Text = "Flatness Tolerance").PerformClick()
                                         ' Each attempt adds the messages shown while its click
                                         ' runs. The final assert expects exactly one per attempt,
                                         ' in order. This first attempt has no face picked.
                                         said.AddRange(UI.Said(UI.Choosing("OK"), Sub() UI.Click(tol, "OKButton")))
                                         UI.PickFace(60)
                                         ' A value of a single space counts as no number.
                                         UI.Type(tol, "txtValue", " ")
                                         said.AddRange(UI.Said(UI.Choosing("OK"), Sub() UI.Click(tol, "OKButton")))
                                         ' Switching to Linear Distance keeps face 60. The next OK
                                         ' is refused for lack of a target face, so this kind
                                         ' needs a second face.
                                         CType(UI.Member(tol, "mnu_tols"), ContextMenuStrip).Items.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Text = "Linear Distance").PerformClick()
                                         said.AddRange(UI.Said(UI.Choosing("OK"), Sub() UI.Click(tol, "OKButton")))
                                         ' After three refused OKs the dialog is still open, and
                                         ' it is closed by hand before the next menu.
                                         Assert.False(tol.IsDisposed)
                                         tol.Close()
                                         ' A datum with no face, then with an empty label of its own.
                                         UI.Click(m, "mnu_tol_mkdatum")
                                         Dim dat = m.OwnedForms.OfType(Of DlgMakeDatum)().Single()
                                         ' No face is picked yet, so the face message comes first.
                                         said.AddRange(UI.Said(UI.Choosing("OK"), Sub() UI.Click(dat, "OKButton")))
                                         UI.PickFace(61)
                                         ' Choosing the Other label with its label box left empty
                                         ' brings the label message.
                                         dat.optDatumOther.Checked = True
                                         said.AddRange(UI.Said(UI.Choosing("OK"), Sub() UI.Click(dat, "OKButton")))
                                         Assert.False(dat.IsDisposed)
                                         dat.Close()
                                         ' A surface texture with no face, then with no value.
                                         UI.Click(m, "mnu_tol_mktex")
                                         Dim tex = m.OwnedForms.OfType(Of DlgMakeSurfTex)().Single()
                                         said.AddRange(UI.Said(UI.Choosing("OK"), Sub() UI.Click(tex, "OKButton")))
                                         UI.PickFace(62)
                                         ' "rough" is not a number, so the value message appears
                                         ' although a face is picked.
                                         UI.Type(tex, "txtValue", "rough")
                                         said.AddRange(UI.Said(UI.Choosing("OK"), Sub() UI.Click(tex, "OKButton")))
                                         Assert.False(tex.IsDisposed)
                                         tex.Close()
                                         ' The seven messages are listed in the order of the seven
                                         ' refused clicks.
                                         Assert.Equal({"Please pick a face for the tolerance", "Please specify a numeric value for the tolerance", "Please pick a target face for the tolerance",
                                                       "Please pick a face for the datum", "Please specify a label for the datum",
                                                       "Please pick a face for the surface texture", "Please specify a numeric value for the surface texture"}, said)
                                         ' The counts taken at the start are unchanged.
                                         Assert.Equal({tols, dats}, {Tolerances(m).Count, Datums(m).Count})
                                     End Sub)
    End Sub
End Class
