''' <summary>
''' The Tools tree on the plate sample (tool #20 FM2, tool #21 CD0.25): property edits, its
''' context menu and dialogs, the units menu; then the rules of ToolProperty and of the number
''' parsing they rest on.
''' </summary>
Public Class ToolTreeTests
    ''' <summary>
    ''' Right-clicks the tool node and clicks the Add/Edit Tool Parameter item for the property tag.
    ''' </summary>
    Private Shared Sub AddParameter(ByVal tree As Control, ByVal tool As TreeNode, ByVal tag As String)
        ' The right-click opens the tree's popup for this tool, and that is what fills the Add
        ' Parameter submenu with items whose Tag is a property tag such as "PROP-RADIUS".
        UI.RightClick(tool)
        Dim menu As ToolStripMenuItem = UI.Member(tree, "pop_addprop_menu")
        ' Single fails if no item has the tag or if two items share it.
        Dim item = menu.DropDownItems.Cast(Of ToolStripItem)().Single(Function(i) CStr(i.Tag) = tag)
        ' The popup is closed before the item is clicked, and the click is made directly on the
        ' item.
        UI.Member(tree, "mnu_pop").Close()
        item.PerformClick()
    End Sub

    <Fact>
    Public Sub EditsCurrentAndNominalValuesNameAndStrl()
        UI.OnSample("plate.stpnc", Sub(m)
                                       ' The tool tab is shown, treeVals is its inner TreeView,
                                       ' and find is used to read back what each edit wrote into
                                       ' the design.
                                       Dim tree = UI.ShowTab(m, "treeToolProp"), tv As TreeView = UI.Member(tree, "treeVals"), find = m.ctlExplore.Data.oFind
                                       ' The child nodes of a tool are keyed by property tag, so
                                       ' Nodes("PROP-DIAMETER") finds the diameter row of tool
                                       ' #20.
                                       Dim tool = UI.NodeOf(tree, "#20"), dia = tool.Nodes("PROP-DIAMETER"), isSet As Boolean, nominal As Double
                                       ' Editing the current value puts only that number, 1.98, in
                                       ' the label, so the whole text can be replaced by typing.
                                       UI.PopClick(tree, dia, "pop_editcur")
                                       Assert.Equal("1.98", dia.Text)
                                       UI.TypeLabel(dia, "1.97")
                                       ' Editing the nominal value shows the bare nominal, "2".
                                       UI.PopClick(tree, dia, "pop_editnom")
                                       Assert.Equal("2", dia.Text)
                                       UI.TypeLabel(dia, "2.1")
                                       ' The getter returns the current diameter and fills nominal
                                       ' through its last argument. isSet is passed for both flags
                                       ' because neither flag is checked.
                                       Assert.Equal(1.97, find.GetToolCurrentDiameter(20, isSet, isSet, nominal))
                                       Assert.Equal(2.1, nominal)
                                       ' After both edits the row text is rebuilt with the nominal
                                       ' value and unit, then Cur and Adv. Adv is still 1.98, so
                                       ' typing the current value left the advised value alone.
                                       Assert.Equal("Diameter = 2.1 inch (Cur: 1.97, Adv: 1.98)", dia.Text)

                                       ' Enter edits the current value.
                                       Dim len = tool.Nodes("PROP-LENGTH")
                                       tv.SelectedNode = len
                                       ' ChrW(13) is Enter. Pressed on the selected length row, it
                                       ' starts the same edit as the current-value item.
                                       UI.PressKey(tv, ChrW(13))
                                       UI.TypeLabel(len, "3.45")
                                       Assert.Equal(3.45, find.GetToolCurrentLength(20, isSet, isSet, nominal))

                                       Dim num = tool.Nodes("PROP-TOOLNUM")
                                       ' The tool number row is edited as a name, and the number
                                       ' is stored as the text "T12".
                                       UI.PopClick(tree, num, "pop_edname")
                                       UI.TypeLabel(num, "T12")
                                       Assert.Equal("T12", find.GetToolNumber(20, isSet))

                                       ' A reference-data row is added to tool #20, and
                                       ' AddParameter leaves it selected, so SelectedNode picks up
                                       ' the new row.
                                       AddParameter(tree, tool, "PROP-TOOLREFDATA")
                                       Dim ref = tv.SelectedNode
                                       ' The reference data has a nominal name and a separate
                                       ' STRL, and each is typed through its own menu item.
                                       UI.PopClick(tree, ref, "pop_editnom")
                                       UI.TypeLabel(ref, "holder sheet 7")
                                       UI.PopClick(tree, ref, "pop_edstrl")
                                       UI.TypeLabel(ref, "bracket.stpnc?tool=21")
                                       Assert.Equal("holder sheet 7", find.GetToolReferenceDataName(20, isSet))
                                       Assert.Equal("bracket.stpnc?tool=21", find.GetToolReferenceDataSTRL(20, isSet))
                                       ' A row whose property has an STRL is drawn underlined.
                                       Assert.True(ref.NodeFont.Underline)
                                   End Sub)
    End Sub

    <Fact>
    Public Sub AddsOrEditsEachParameterKind()
        ' One typed value per tag. The assert below compares this key sequence, in order, with the
        ' tags of the submenu items.
        Dim typed As New Dictionary(Of String, String) From {
            {"PROP-ASSYLENGTH", "2.5"}, {"PROP-LENGTH", "2.2"}, {"PROP-DIAMETER", "0.26"}, {"PROP-RADIUS", "0.01"},
            {"PROP-EDGEANGLE", "5"}, {"PROP-TIPANGLE", "118"}, {"PROP-FLUTES", "3"}, {"PROP-FLUTELEN", "0.5"},
            {"PROP-HAND", "LEFT"}, {"PROP-MATERIAL", "HSS-Co"}, {"PROP-MATERIALSTD", "DIN 1.3243"},
            {"PROP-THROUGHCOOLANT", "true"}, {"PROP-LIFE", "45"}, {"PROP-RECFEED", "12"}, {"PROP-RECSPEED", "3000"},
            {"PROP-THREADPITCH", "0.05"}, {"PROP-THREADSIZE", "0.25"}, {"PROP-THREADTAPERCOUNT", "2.5"},
            {"PROP-THREADFORM", "UNC"}, {"PROP-TOOLREFDATA", "ref sheet 7"}}
        UI.OnSample("plate.stpnc", Sub(m)
                                       Dim tree = UI.ShowTab(m, "treeToolProp"), tv As TreeView = UI.Member(tree, "treeVals")
                                       Dim menu As ToolStripMenuItem = UI.Member(tree, "pop_addprop_menu")
                                       ' The right-click on tool #21 only fills the submenu, so
                                       ' the popup is closed straight after.
                                       UI.RightClick(UI.NodeOf(tree, "#21"))
                                       UI.Member(tree, "mnu_pop").Close()
                                       Assert.Equal(typed.Keys, menu.DropDownItems.Cast(Of ToolStripItem)().Select(Function(i) CStr(i.Tag)))
                                       For Each kv In typed
                                           ' The tool node is looked up again on each pass by its
                                           ' "#21" text.
                                           AddParameter(tree, UI.NodeOf(tree, "#21"), kv.Key)
                                           ' A property the tool has opens for editing; a new one is added empty and edited from its menu.
                                           Dim prop = tv.SelectedNode
                                           If Not prop.IsEditing Then UI.PopClick(tree, prop, "pop_editnom")
                                           ' Whether the row was already editing or editing was
                                           ' started from the menu, the same text is typed to end
                                           ' the edit.
                                           UI.TypeLabel(prop, kv.Value)
                                       Next
                                       ' Reload rebuilds the rows from the design, so the texts
                                       ' read below come from stored values, not from the typed
                                       ' labels.
                                       DirectCast(tree, CtlToolTree).Reload()
                                       ' Only rows whose Tag starts with "PROP-" are kept, and
                                       ' each is keyed by its tag.
                                       Dim texts = UI.NodeOf(tree, "#21").Nodes.Cast(Of TreeNode)().Where(Function(n) CStr(n.Tag).StartsWith("PROP-")).ToDictionary(Function(n) CStr(n.Tag), Function(n) n.Text)
                                       For Each kv In typed
                                           ' Each row should begin with the property name, " = "
                                           ' and the typed text. Hand of cut comes back as "left"
                                           ' and through-coolant as "True". For PROP-DIAMETER this
                                           ' expects "Diameter = 0.26". StartsWith leaves room for
                                           ' the unit and the Cur/Adv tail.
                                           Dim expect = ToolProperty.PropertyName(ToolProperty.ToPropType(kv.Key)) & " = " & If(kv.Key = "PROP-HAND", "left", If(kv.Key = "PROP-THROUGHCOOLANT", "True", kv.Value))
                                           Assert.StartsWith(expect, texts(kv.Key))
                                       Next
                                   End Sub)
    End Sub

    <Fact>
    Public Sub AddsAParameterToAToolWithVendorLines()
        ' On the bracket sample, tool #21 already has a vendor line among its rows.
        UI.OnSample("bracket.stpnc", Sub(m)
                                         Dim tree = UI.ShowTab(m, "treeToolProp"), tv As TreeView = UI.Member(tree, "treeVals")
                                         Dim tool = UI.NodeOf(tree, "#21")
                                         Assert.Contains(tool.Nodes.Cast(Of TreeNode)(), Function(n) n.Text = "Vendor Name = Drills Inc.")
                                         ' The new radius row must still be added under the tool
                                         ' node itself and end up selected.
                                         AddParameter(tree, tool, "PROP-RADIUS")
                                         Assert.Equal("PROP-RADIUS", CStr(tv.SelectedNode.Tag))
                                         Assert.Same(tool, tv.SelectedNode.Parent)
                                     End Sub)
    End Sub

    <Fact>
    Public Sub RefusedValuesShowTheMessageAndChangeNothing()
        UI.OnSample("plate.stpnc", Sub(m)
                                       Dim tree = UI.ShowTab(m, "treeToolProp"), find = m.ctlExplore.Data.oFind
                                       Dim tool = UI.NodeOf(tree, "#20"), isSet, hasNominal As Boolean, nominal As Double
                                       ' A hand-of-cut row is added first so there is a PROP-HAND
                                       ' node to edit.
                                       AddParameter(tree, tool, "PROP-HAND")
                                       ' Each tuple is a tag, a menu item and a text to type.
                                       ' 99999999999 is beyond Integer range, 4.5 is not a whole
                                       ' flute count, "abc" is not a number, and "up" is not a
                                       ' hand.
                                       For Each edit In {Tuple.Create("PROP-FLUTES", "pop_editnom", "99999999999"), Tuple.Create("PROP-FLUTES", "pop_editnom", "4.5"),
                                                         Tuple.Create("PROP-DIAMETER", "pop_editcur", "abc"), Tuple.Create("PROP-HAND", "pop_editnom", "up")}
                                           Dim prop = tool.Nodes.Cast(Of TreeNode)().First(Function(n) CStr(n.Tag) = edit.Item1), before = prop.Text
                                           ' The status is cleared before each edit, so the text
                                           ' checked below comes from this edit.
                                           m.DoStatus("")
                                           UI.PopClick(tree, prop, edit.Item2)
                                           UI.TypeLabel(prop, edit.Item3)
                                           Assert.Equal("Problems setting value", m.ctlExplore.StatusLabel.Text)
                                           ' A refused edit puts the row text back as it was.
                                           Assert.Equal(before, prop.Text)
                                       Next
                                       ' Flutes stay at 5 and diameter has no current value. Hand
                                       ' of cut is still unset although its row was added, and
                                       ' HasChanges is False, so nothing was written.
                                       Assert.Equal(5.0, find.GetToolFluteNumber(20, isSet))
                                       find.GetToolCurrentDiameter(20, hasNominal, isSet, nominal)
                                       Assert.False(isSet)
                                       find.GetToolHandOfCut(20, isSet)
                                       Assert.False(isSet)
                                       Assert.False(m.ctlExplore.Data.HasChanges())
                                   End Sub)
    End Sub

    <Fact>
    Public Sub LimitsToolAssignmentAssemblyLengthAndDelete()
        UI.OnSample("plate.stpnc", Sub(m)
                                       Dim tree = UI.ShowTab(m, "treeToolProp"), find = m.ctlExplore.Data.oFind, isSet As Boolean
                                       ' The first lambda fills in the form that the second action
                                       ' opens. Here that form is the limits dialog for the
                                       ' diameter of tool #20.
                                       UI.Answering(Sub(f)
                                                        UI.Member(f, "ckLower").Checked = True
                                                        UI.Member(f, "txtLower").Text = "1.95"
                                                        ' Index 2 of the lower reasons list is stored as
                                                        ' "required by customer", as the assert shows.
                                                        UI.Member(f, "lstLowerReasons").SelectedIndex = 2
                                                        UI.Member(f, "ckUpper").Checked = True
                                                        UI.Member(f, "txtUpper").Text = "2.05"
                                                        ' The upper reason is typed as free text instead of
                                                        ' being picked from the list.
                                                        UI.Member(f, "lstUpperReasons").Text = "regrind limit"
                                                        UI.Member(f, "OKButton").PerformClick()
                                                    End Sub, Sub() UI.PopClick(tree, UI.NodeOf(tree, "#20").Nodes("PROP-DIAMETER"), "pop_edituplow"))
                                       ' The limits are compared through CStr, so the stored 1.95
                                       ' must read back as "1.95".
                                       Assert.Equal({"1.95", "required by customer", "2.05", "regrind limit"},
                                                    {CStr(find.GetToolDiameterLower(20, isSet)), find.GetToolDiameterLowerReason(20, isSet), CStr(find.GetToolDiameterUpper(20, isSet)), find.GetToolDiameterUpperReason(20, isSet)})

                                       ' Change Tool Assignment: one workingstep, then all of a tool's workingsteps.
                                       For Each pick In {"#4", "dependent-ws"}
                                           ' Nodes.Find with True searches the whole subtree of
                                           ' tool #20 for the first node keyed by pick.
                                           UI.PopClick(tree, UI.NodeOf(tree, "#20").Nodes.Find(pick, True)(0), "pop_change_tool")
                                           ' This dialog is found among all open forms rather than
                                           ' among forms owned by the main form.
                                           Dim dlg = Application.OpenForms.OfType(Of DlgExecTool)().Single()
                                           ' The compatibility check is turned off before tool 21
                                           ' is chosen in the list.
                                           dlg.chkCompat.Checked = False
                                           UI.Member(dlg, "lstTool").SelectedTool = 21
                                           UI.Member(dlg, "OKButton").PerformClick()
                                       Next
                                       ' Workingsteps 4 and 6 must both use tool 21 after the two
                                       ' passes.
                                       Assert.Equal({21L, 21L}, {find.GetWorkingstepTool(4), find.GetWorkingstepTool(6)})
                                       ' The focus follows the tool the workingsteps now use.
                                       Assert.Equal(21L, m.ctlExplore.Data.FocusTool)

                                       ' Assembly length: the tool's ISO 13399 assembly gives the recommended length, and Modify applies the one typed.
                                       UI.Answering(Sub(f)
                                                        ' The recommended length 3.5 is filled in before
                                                        ' anything is typed, and the nominal is then
                                                        ' replaced by 3.25.
                                                        Assert.Equal("3.5", UI.Member(f, "txtRec").Text)
                                                        UI.Member(f, "txtNominal").Text = "3.25"
                                                        UI.Member(f, "OKButton").PerformClick()
                                                    End Sub, Sub() UI.PopClick(tree, UI.NodeOf(tree, "#20"), "pop_assemble"))
                                       Assert.Equal(3.25, find.GetToolLength(20, isSet))

                                       UI.PopClick(tree, UI.NodeOf(tree, "#21"), "pop_deletetool")
                                       find.GetToolDiameter(21, isSet)
                                       Assert.False(isSet)
                                       Assert.Equal("Diameter = <none>", UI.NodeOf(tree, "#21").Nodes("PROP-DIAMETER").Text)
                                   End Sub)
    End Sub

    <Fact>
    Public Sub UnitsMenuChoosesFileInchOrMillimetre()
        UI.OnSample("plate.stpnc", Sub(m)
                                       Dim tree = UI.ShowTab(m, "treeToolProp")
                                       Dim unit As ToolStripSplitButton = UI.Member(tree, "tb_unit")
                                       ' Each unit item is clicked and the split button is opened
                                       ' again. Exactly one item must be checked, the one just
                                       ' clicked, and the button text names the unit, with "File"
                                       ' for the as-is choice.
                                       For Each choice In {"tb_unit_in", "tb_unit_mm", "tb_unit_asis"}
                                           UI.Click(tree, choice)
                                           UI.Open(unit)
                                           Assert.Equal({choice}, unit.DropDownItems.Cast(Of ToolStripMenuItem)().Where(Function(i) i.Checked).Select(Function(i) i.Name))
                                           Assert.Equal(If(choice = "tb_unit_in", "Unit: inch", If(choice = "tb_unit_mm", "Unit: mm", "Unit: File")), unit.Text)
                                       Next
                                   End Sub)
    End Sub

    <Fact>
    Public Sub ToolPropertyChecksValuesByKind()
        ' Each case is a kind, a text and whether IsValid accepts it. Hand of cut accepts any
        ' letter case, coolant trims spaces but refuses "1", flute count must be a whole number
        ' within Integer range, tool number must be non-empty and not Nothing, material accepts
        ' empty text, and diameter accepts "1e-3" but refuses "x" and Nothing.
        Dim cases As New List(Of Tuple(Of ToolPropertyType, String, Boolean)) From {
            Tuple.Create(ToolPropertyType.HandOfCut, "LEFT", True), Tuple.Create(ToolPropertyType.HandOfCut, "neutral", True),
            Tuple.Create(ToolPropertyType.HandOfCut, "up", False), Tuple.Create(ToolPropertyType.ThroughCoolant, " False ", True),
            Tuple.Create(ToolPropertyType.ThroughCoolant, "1", False), Tuple.Create(ToolPropertyType.FluteCount, "4", True),
            Tuple.Create(ToolPropertyType.FluteCount, "4.5", False), Tuple.Create(ToolPropertyType.FluteCount, "99999999999", False),
            Tuple.Create(ToolPropertyType.ToolNumber, "", False), Tuple.Create(ToolPropertyType.ToolNumber, CStr(Nothing), False),
            Tuple.Create(ToolPropertyType.Material, "", True), Tuple.Create(ToolPropertyType.ThreadTaperCount, "2.5", True),
            Tuple.Create(ToolPropertyType.Diameter, "1e-3", True), Tuple.Create(ToolPropertyType.Diameter, "x", False),
            Tuple.Create(ToolPropertyType.Diameter, CStr(Nothing), False)}
        ' The whole list of results is compared at once, so the position of a failing case shows
        ' in the assert.
        Assert.Equal(cases.Select(Function(c) c.Item3), cases.Select(Function(c) ToolProperty.IsValid(c.Item1, c.Item2)))
        ' Each kind's tag maps back to it.
        For Each t As ToolPropertyType In [Enum].GetValues(GetType(ToolPropertyType))
            ' ToTag followed by ToPropType must return the same kind for every enum value.
            Assert.Equal(t, ToolProperty.ToPropType(ToolProperty.ToTag(t)))
        Next

        UI.OnSample("plate.stpnc", Sub(m)
                                       Dim d = m.ctlExplore.Data, isSet As Boolean
                                       ' Refused values, and values of kinds without a current value or an STRL, are not written.
                                       Assert.Equal({False, False, False, False},
                                                    {ToolProperty.AssignNominal(d, 20, ToolPropertyType.Diameter, "x"), ToolProperty.AssignCurrent(d, 20, ToolPropertyType.FluteCount, "3"),
                                                     ToolProperty.AssignSTRL(d, 20, ToolPropertyType.Material, "a.stpnc"), New ToolProperty(d, 20, ToolPropertyType.FluteCount).PutUpperLower()})
                                       ' After the refusals, diameter is still 2, flutes are still
                                       ' 5 and the design reports no changes.
                                       Assert.Equal(2.0, d.oFind.GetToolDiameter(20, isSet))
                                       Assert.Equal(5.0, d.oFind.GetToolFluteNumber(20, isSet))
                                       Assert.False(d.HasChanges())
                                       ' "TRUE" in upper case is accepted, and a successful write
                                       ' sets HasChanges.
                                       Assert.True(ToolProperty.AssignNominal(d, 20, ToolPropertyType.ThroughCoolant, "TRUE"))
                                       Assert.True(d.oFind.GetToolCoolantThroughTool(20, isSet))
                                       Assert.True(d.HasChanges())
                                   End Sub)
    End Sub

    <Fact>
    Public Sub ToolPropertyFormatsValuesLimitsAndTips()
        UI.OnSample("plate.stpnc", Sub(m)
                                       Dim dia As New ToolProperty(m.ctlExplore.Data, 20, ToolPropertyType.Diameter)
                                       ' A new ToolProperty reads tool 20: nominal 2 inch and
                                       ' advised 1.98. It has no current value, so no Cur part
                                       ' appears.
                                       Assert.Equal("Diameter = 2 inch (Adv: 1.98)", dia.FormatProperty())
                                       ' These fields are set on the object only; the texts below
                                       ' are built from them, not from the design.
                                       dia.NominalValue = 1234567
                                       dia.CurrentSet = True : dia.CurrentValue = 12.7
                                       dia.LowerSet = True : dia.LowerValue = 1.9 : dia.LowerReason = ""
                                       dia.UpperSet = True : dia.UpperValue = 2.1 : dia.UpperReason = "catalogue"
                                       dia.STRLSet = True : dia.STRLValue = "a.stpnc"
                                       ' 1234567 is shown as 1.23457E+06, rounded to six
                                       ' significant digits. The parts run Cur, Adv, Lower, Upper,
                                       ' and the STRL does not appear in this text.
                                       Assert.Equal("Diameter = 1.23457E+06 inch (Cur: 12.7, Adv: 1.98, Lower: 1.9, Upper: 2.1)", dia.FormatProperty())
                                       ' The tooltip has one line per part. The empty lower reason
                                       ' leaves the trailing space in "lower = 1.9 ", and Replace
                                       ' evens out the line endings before comparing.
                                       Assert.Equal("Diameter" & vbCrLf & "nominal value = 1.23457E+06 inch" & vbCrLf & "current value = 12.7" & vbCrLf & "advised value = 1.98" & vbCrLf &
                                                    "lower = 1.9 " & vbCrLf & "upper = 2.1 catalogue" & vbCrLf & "STRL = a.stpnc" & vbCrLf, dia.FormatToolTip().Replace(Environment.NewLine, vbCrLf))

                                       ' A kind the tool lacks shows <none>; text wins over a boolean.
                                       Dim refData As New ToolProperty(m.ctlExplore.Data, 20, ToolPropertyType.ToolRefData)
                                       Assert.Equal("Tool Reference Data = <none>", refData.FormatProperty())
                                       refData.BoolSet = True : refData.BoolValue = True
                                       ' With only the boolean set, the nominal text is "True".
                                       Assert.Equal("True", refData.NominalToString())
                                       refData.DescSet = True : refData.DescValue = "sheet"
                                       ' Once a description is set as well, it is shown instead of
                                       ' the boolean.
                                       Assert.Equal("sheet", refData.NominalToString())
                                   End Sub)
    End Sub

    <Fact>
    Public Sub UtilitiesParseNumbers()
        ' The culture is saved here and put back in Finally, so other tests do not run under
        ' de-DE.
        Dim saved = Threading.Thread.CurrentThread.CurrentCulture
        Try
            ' de-DE uses the comma as its decimal separator.
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
            Dim d As Double = 7
            ' A point reads the same in any culture; a comma is read in the user's culture.
            Assert.True(Utilities.IsStringToDoubleValid("2.5", d))
            Assert.Equal(2.5, d)
            ' With the de-DE culture, "1,25" reads as 1.25.
            Assert.True(Utilities.IsStringToDoubleValid("1,25", d))
            Assert.Equal(1.25, d)
            ' A refused text leaves the value as it was.
            Assert.Equal({False, False, False}, {Utilities.IsStringToDoubleValid("abc", d), Utilities.IsStringToDoubleValid("", d), Utilities.IsStringToDoubleValid(Nothing, d)})
            ' After three refused texts, d still holds 1.25 from the last accepted parse.
            Assert.Equal(1.25, d)

            Dim n As Integer = 3
            ' Spaces are trimmed, while "1.5", the out-of-range 99999999999 and Nothing are all
            ' refused.
            Assert.Equal({True, False, False, False}, {Utilities.IsStringToIntegerValid(" 12 ", n), Utilities.IsStringToIntegerValid("1.5", n),
                                                       Utilities.IsStringToIntegerValid("99999999999", n), Utilities.IsStringToIntegerValid(Nothing, n)})
            ' n holds 12 from the first call, and the refusals after it left it unchanged.
            Assert.Equal(12, n)
            Dim b As Boolean
            ' Only true/false text is accepted, with spaces trimmed; "1" and "yes" are refused,
            ' and b keeps True from the first call.
            Assert.Equal({True, False, False}, {Utilities.IsStringToBooleanValid(" true ", b), Utilities.IsStringToBooleanValid("1", b), Utilities.IsStringToBooleanValid("yes", b)})
            Assert.True(b)

            ' "#42" gives 42, while text without "#", empty text and Nothing all give 0.
            Assert.Equal({42L, 0L, 0L, 0L}, {Utilities.EntityStringToNumber("#42"), Utilities.EntityStringToNumber("42"), Utilities.EntityStringToNumber(""), Utilities.EntityStringToNumber(Nothing)})
            ' A "#" followed by text that is not a number throws FormatException instead of
            ' returning 0.
            Assert.Throws(Of FormatException)(Sub() Utilities.EntityStringToNumber("#abc"))
        Finally
            ' The saved culture is put back even when an assert above fails.
            Threading.Thread.CurrentThread.CurrentCulture = saved
        End Try
    End Sub
End Class
