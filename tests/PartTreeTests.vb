''' <summary>
''' The Part Properties tree on the bracket sample: renaming, tolerance values, its context menu
''' and dialogs, and face picks in the view.
''' </summary>
Public Class PartTreeTests
    ''' <summary>
    ''' Returns the measured value of a tolerance by id, or NaN when it has none. An equality assert
    ''' against a number then fails instead of matching a default zero.
    ''' </summary>
    Private Shared Function Measured(ByVal m As Main, ByVal tol As Long) As Double
        Dim hasTol, hasMeasured As Boolean, value As Double
        ' The call fills its ByRef flags, and its return value is used only when hasMeasured comes
        ' back True.
        Dim v = m.ctlExplore.Data.oTol.GetToleranceMeasuredValue(tol, hasTol, hasMeasured, value)
        Return If(hasMeasured, v, Double.NaN)
    End Function

    <Fact>
    Public Sub RenamesAPartAndEditsToleranceValues()
        UI.OnSample("bracket.stpnc", Sub(m)
                                         Dim tree = UI.ShowTab(m, "treePartProp")
                                         Dim tv As TreeView = UI.Member(tree, "treeVals")
                                         ' Nodes are keyed by id: "#40" is the workpiece with id
                                         ' 40, as the name check below confirms.
                                         Dim part = UI.NodeOf(tree, "#40")
                                         tv.SelectedNode = part
                                         ' ChrW(13) is Enter, which starts a label edit on the
                                         ' selected node. TypeLabel then ends the edit with the
                                         ' given text.
                                         UI.PressKey(tv, ChrW(13))
                                         UI.TypeLabel(part, "Bracket B")
                                         ' The rename reaches the design data as well as the node
                                         ' label.
                                         Assert.Equal("Bracket B", m.ctlExplore.Data.oFind.GetWorkpieceName(40))
                                         Assert.Equal("Bracket B", part.Text)

                                         ' Enter on a tolerance, then the menu's Edit Current Value.
                                         Dim pos = UI.NodeOf(tree, "#73")
                                         tv.SelectedNode = pos
                                         UI.PressKey(tv, ChrW(13))
                                         UI.TypeLabel(pos, "0.08")
                                         ' Text typed on a tolerance node sets its measured value,
                                         ' and the node label then ends with that value in
                                         ' parentheses.
                                         Assert.Equal(0.08, Measured(m, 73))
                                         Assert.EndsWith("(0.08)", pos.Text)
                                         Dim flat = UI.NodeOf(tree, "#72")
                                         ' The context menu's "pop_edit_val" item reaches the same
                                         ' label edit that Enter starts above.
                                         UI.PopClick(tree, flat, "pop_edit_val")
                                         UI.TypeLabel(flat, "0.04")
                                         Assert.Equal(0.04, Measured(m, 72))

                                         ' Text that is not a number changes nothing and the node shows the value again.
                                         UI.PopClick(tree, flat, "pop_edit_val")
                                         ' A non-number is rejected, so the value stays at 0.04
                                         ' and the label is rebuilt to show it again.
                                         UI.TypeLabel(flat, "abc")
                                         Assert.Equal(0.04, Measured(m, 72))
                                         Assert.EndsWith("(0.04)", flat.Text)
                                     End Sub)
    End Sub

    <Fact>
    Public Sub PlacementAndWorkpiecePropertiesDialogsWriteTheDesign()
        UI.OnSample("bracket.stpnc", Sub(m)
                                         ' d is the loaded design that both dialogs write into,
                                         ' and it is read back after each one closes.
                                         Dim tree = UI.ShowTab(m, "treePartProp"), d = m.ctlExplore.Data
                                         UI.Answering(Sub(f)
                                                          ' Only X and Z of the location are typed, so Y keeps
                                                          ' 0.
                                                          UI.Type(UI.Member(f, "ctlPlace"), "txtStockLocationX", "10")
                                                          UI.Type(UI.Member(f, "ctlPlace"), "txtStockLocationZ", "5")
                                                          UI.Member(f, "cmdOK").PerformClick()
                                                      End Sub, Sub() UI.PopClick(tree, UI.NodeOf(tree, "#40"), "pop_edit_place"))
                                         Dim p(8) As Double
                                         ' The nine values are the location (x, y, z), then the
                                         ' axis, then the reference direction. The result here is
                                         ' location (10, 0, 5), axis (0, 0, 1) and reference (1,
                                         ' 0, 0).
                                         d.oApt.GetWorkpiecePlacement(40, p(0), p(1), p(2), p(3), p(4), p(5), p(6), p(7), p(8))
                                         Assert.Equal(New Double() {10, 0, 5, 0, 0, 1, 1, 0, 0}, p)

                                         UI.Answering(Sub(f)
                                                          ' The workpiece dialog opens showing the current
                                                          ' name, checked before the material is changed.
                                                          Assert.Equal("Bracket", UI.Member(UI.Member(f, "wpparams"), "txtName").Text)
                                                          UI.Member(UI.Member(f, "wpparams"), "txtMaterial").Text = "Titanium"
                                                          UI.Member(f, "cmdOK").PerformClick()
                                                      End Sub, Sub() UI.PopClick(tree, UI.NodeOf(tree, "#40"), "pop_workpieceprops"))
                                         Assert.Equal("Titanium", d.oFind.GetMaterialName(40))
                                     End Sub)
    End Sub

    <Fact>
    Public Sub VoxelTestShellAndShapeExport()
        UI.OnSample("bracket.stpnc", Sub(m)
                                         Dim tree = UI.ShowTab(m, "treePartProp"), part = UI.NodeOf(tree, "#40")
                                         ' The first "show voxel" click records workpiece 40 in
                                         ' VoxelShowing. The same item clicked again further down
                                         ' turns the display off and sets it back to 0.
                                         UI.PopClick(tree, part, "pop_show_voxel")
                                         Assert.Equal(40L, UI.Member(tree, "VoxelShowing"))
                                         UI.Answering(Sub(f)
                                                          Dim dlg = DirectCast(f, DlgVoxelRes)
                                                          ' The resolution starts at 1, and after OK the tree
                                                          ' keeps 0.25 in VoxelRes.
                                                          Assert.Equal("1", dlg.txtRes.Text)
                                                          dlg.txtRes.Text = "0.25"
                                                          dlg.OK_Button.PerformClick()
                                                      End Sub, Sub() UI.PopClick(tree, part, "pop_voxel_tol"))
                                         Assert.Equal(0.25, UI.Member(tree, "VoxelRes"))
                                         UI.PopClick(tree, part, "pop_show_voxel")
                                         Assert.Equal(0L, UI.Member(tree, "VoxelShowing"))
                                         UI.PopClick(tree, part, "pop_show_shell")
                                         ' "Show shell" is tracked separately, in ShellShowing.
                                         Assert.Equal(40L, UI.Member(tree, "ShellShowing"))

                                         Dim file = Path.Combine(Path.GetTempPath(), "bracket-part.stp")
                                         ' The file is removed first, so the text checked below
                                         ' can only come from this export. The exported text lists
                                         ' the workpiece as a "40 | workpiece | part | 1 | Bracket
                                         ' |" row.
                                         IO.File.Delete(file)
                                         UI.Answering(UI.Choosing(file), Sub() UI.PopClick(tree, part, "pop_export"))
                                         Assert.Contains("40 | workpiece | part | 1 | Bracket |", IO.File.ReadAllText(file))
                                     End Sub)
    End Sub

    <Fact>
    Public Sub VoxelResolutionTakesOnlyANumberAboveZero()
        UI.OnSample("bracket.stpnc", Sub(m)
                                         Dim tree = UI.ShowTab(m, "treePartProp")
                                         ' The list has one entry per form shown: "Voxel
                                         ' Resolution" for the dialog, then one message for each
                                         ' rejected entry. The handler answers every form that is
                                         ' not the voxel dialog with OK.
                                         Dim said = UI.Said(Sub(f)
                                                                If TypeOf f IsNot DlgVoxelRes Then
                                                                    UI.Choosing("OK")(f)
                                                                    Return
                                                                End If
                                                                Dim dlg = DirectCast(f, DlgVoxelRes)
                                                                ' Zero, a negative number, text and an empty box are
                                                                ' each rejected. OK shows the message and leaves the
                                                                ' dialog open, which is why Visible stays True four
                                                                ' times.
                                                                For Each typed In {"0", "-0.5", "abc", ""}
                                                                    dlg.txtRes.Text = typed
                                                                    dlg.OK_Button.PerformClick()
                                                                    Assert.True(dlg.Visible)
                                                                Next
                                                                ' Cancelling after the rejections leaves the
                                                                ' resolution at its starting value of 1.0.
                                                                dlg.Cancel_Button.PerformClick()
                                                            End Sub, Sub() UI.PopClick(tree, UI.NodeOf(tree, "#40"), "pop_voxel_tol"))
                                         Assert.Equal({"Voxel Resolution"}.Concat(Enumerable.Repeat("The resolution must be a number greater than zero", 4)), said)
                                         Assert.Equal(1.0, UI.Member(tree, "VoxelRes"))
                                     End Sub)
    End Sub

    <Fact>
    Public Sub EditsFacesByPickingAndEstimatesDepth()
        UI.OnSample("bracket.stpnc", Sub(m)
                                         Dim tree = UI.ShowTab(m, "treePartProp"), tol = m.ctlExplore.Data.oTol
                                         ' The face dialog for tolerance #75 stays open without
                                         ' blocking. The test finds it among the open forms and
                                         ' picks face 62 in the view while it is open.
                                         UI.PopClick(tree, UI.NodeOf(tree, "#75"), "pop_edit_faces")
                                         Dim dlg = Application.OpenForms.OfType(Of DlgFaceManage)().Single()
                                         UI.PickFace(62)
                                         ' The pick adds face 62 to the tolerance, which already
                                         ' had face 61. That gives a count of 2, listed in the
                                         ' order 61, 62.
                                         Assert.Equal(2L, tol.GetToleranceFaceCount(75))
                                         Assert.Equal({61L, 62L}, {tol.GetToleranceFaceNext(75, 0), tol.GetToleranceFaceNext(75, 1)})
                                         dlg.Close()

                                         UI.PopClick(tree, UI.NodeOf(tree, "#40"), "pop_depth")
                                         Dim depth = Application.OpenForms.OfType(Of DlgFaceDepth)().Single()
                                         Dim rows = DirectCast(UI.Member(depth, "lstFaces"), ListView).Items.Cast(Of ListViewItem)()
                                         ' There is one row per side of the part. Only the first
                                         ' word of each row is compared, so any depth text after
                                         ' it is not checked.
                                         Assert.Equal({"Top", "Bottom", "Front", "Back", "Left", "Right"}, rows.Select(Function(r) r.Text.Split(" "c)(0)))
                                         depth.Close()

                                         ' A face picked in the view bolds the tolerances on it (face 63: #73 and #74).
                                         UI.PickFace(63)
                                         ' A node counts as bold only when it has its own font and
                                         ' that font is bold. A node with no font set uses the
                                         ' tree's font and counts as not bold.
                                         Dim bold = Function(key As String) UI.NodeOf(tree, key).NodeFont IsNot Nothing AndAlso UI.NodeOf(tree, key).NodeFont.Bold
                                         Assert.Equal({False, True, True, False}, {bold("#72"), bold("#73"), bold("#74"), bold("#75")})
                                     End Sub)
    End Sub

    <Fact>
    Public Sub DeletesToleranceWorkpieceAndUnusedWorkpieces()
        ' The row passed as the last argument of OnSample adds workpiece 44, "Spare blank", to the
        ' sample. The delete-unused step at the end relies on it.
        UI.OnSample("bracket.stpnc", Sub(m)
                                         Dim tree = UI.ShowTab(m, "treePartProp"), d = m.ctlExplore.Data
                                         ' Searches every node of the tree, not only the top
                                         ' level, for one with the given key.
                                         Dim has = Function(key As String) UI.AllNodes(UI.Member(tree, "treeVals")).Any(Function(n) n.Name = key)
                                         UI.PopClick(tree, UI.NodeOf(tree, "#75"), "pop_delete")
                                         ' Once the tolerance is deleted, its type query returns
                                         ' an empty string, and its node is gone from the tree.
                                         Assert.Equal("", d.oTol.GetToleranceType(75))
                                         Assert.False(has("#75"))

                                         ' Workpiece #42 is deleted the same way, both from the
                                         ' design and from the tree.
                                         UI.PopClick(tree, UI.NodeOf(tree, "#42"), "pop_delete")
                                         Assert.Equal("", d.oFind.GetWorkpieceType(42))
                                         Assert.False(has("#42"))

                                         ' Only the spare blank is used by nothing.
                                         UI.PopClick(tree, UI.NodeOf(tree, "other-wp"), "pop_delete_unused")
                                         ' Of ids 40, 41, 43 and 44, only 44 loses its type. Id 42
                                         ' is left out of this check because it was already
                                         ' deleted above.
                                         Assert.Equal({"part", "part", "tool", ""}, {40L, 41L, 43L, 44L}.Select(Function(w) d.oFind.GetWorkpieceType(w)))
                                         Assert.False(has("#44"))
                                     End Sub, "44 | workpiece | part | 1 | Spare blank" & vbLf)
    End Sub
End Class
