' Shows the details of one machining feature in a two-column property grid, with an icon and a
' title label. Initialize stores the owning control and its data object; ManageFeature then clears
' the grid and refills it by querying oStp.oFind. It adds the feature name and placement axes
' first, then rows that depend on the feature type. For several types it tries a series of
' geometry queries in a fixed order and displays the first one that returns True. Pressing OK puts
' the control's view back into pointer mode before the dialog closes.
Option Strict Off
Option Explicit On
Friend Class DlgFeatureInfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Kept so Done_Click can reset the control's view mode when the dialog is dismissed.
    ''' </summary>
    Private oCtl As CtlSTEPNCExplore

    ''' <summary>
    ''' All feature and face queries go through this object's oFind and oTol members.
    ''' </summary>
    Private oStp As StpData
    ''' <summary>
    ''' Holds the id from the most recent ManageFeature call that had a nonzero id.
    ''' </summary>
    Private nFeatureID As Long

    ''' <summary>
    ''' Must run before ManageFeature or FaceDescription, because both dereference oStp, which is
    ''' only assigned here.
    ''' </summary>
    Public Sub Initialize(ByRef ctl As CtlSTEPNCExplore)
        oCtl = ctl
        oStp = ctl.Data
    End Sub

    Private Sub DlgFormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        On Error Resume Next

    End Sub

    ''' <summary>
    ''' Builds a label for a measured face from its geometry type. For example, id 42 whose type is
    ''' "plane" gives "Face #42 (plane)", while an axis2_placement_3d entity gives "Axis Placement
    ''' #42" instead.
    ''' </summary>
    Private Function FaceDescription(ByVal nId As Long) As String
        Dim sType As String

        sType = oStp.oTol.GetFaceMeasureGeometryType(nId)

        If sType = "axis2_placement_3d" Then
            FaceDescription = "Axis Placement #" & nId
        Else
            FaceDescription = "Face #" & nId & " (" & sType & ")"
        End If

    End Function

    ''' <summary>
    ''' Adds a section header row to the grid. Rows.Add returns the index of the new row, and that
    ''' index is used to fetch the row and style it. Giving it the form's background colour and a
    ''' bold copy of the grid font sets it apart from the data rows.
    ''' </summary>
    Private Sub AddGroup(ByVal sName As String)

        Dim g As DataGridViewRow
        Dim n As Integer

        ' Only the first cell is supplied, so the header's value column stays empty.
        n = grid_pos.Rows.Add(New Object() {sName})

        g = grid_pos.Rows(n)

        g.DefaultCellStyle.BackColor = Me.BackColor
        g.DefaultCellStyle.Font = New System.Drawing.Font(grid_pos.Font, FontStyle.Bold)

    End Sub
    ''' <summary>
    ''' Rebuilds the whole grid for feature nId. Common rows come first: name, then origin and Z and
    ''' X directions under "Feature Placement". After that, the type-specific rows are appended in
    ''' the order the queries run.
    ''' </summary>
    Public Sub ManageFeature(ByVal nId As Long)
        Dim sType As String
        Dim bShow As Boolean

        Dim nProfile As Long
        Dim dLength As Double
        Dim dWidth As Double
        Dim dDepth As Double
        Dim dCorner As Double
        Dim dDiam As Double
        Dim x As Double
        Dim y As Double
        Dim z As Double

        Dim dAngle As Double
        Dim sBottom, sSweepType As String
        Dim nFace As Long
        Dim dCorner1, dAngle1, dRadius, dTilt As Double
        Dim nEnd1, nEnd2 As Long

        Dim n As Long

        ' An id of 0 is treated as no feature, and the method returns before touching the form, so
        ' the previous contents stay on screen.
        If nId = 0 Then Exit Sub

        nFeatureID = nId

        ' The type string picks the icon, the title text and the Select Case branch below. A type
        ' with no matching case gets only the common rows.
        sType = oStp.oFind.GetFeatureType(nId)

        bShow = False

        Me.pixCallout.Image = Icons.GetImageForFeatureType(sType)
        lblName.Text = "#" & nId & " (" & sType & ")"

        ' Clearing first keeps rows from a previously shown feature from building up. The Name row
        ' is added before any group header.
        grid_pos.Rows.Clear()
        grid_pos.Rows.Add(New Object() {"Name", oStp.oFind.GetFeatureName(nId)})

        AddGroup("Feature Placement")

        ' x, y and z are out values reused by three successive queries. Each row is built before
        ' the next call overwrites them. A direction such as 0,0,1 is shown as "0, 0, 1".
        oStp.oFind.GetFeatureAxisOrigin(nId, x, y, z)
        grid_pos.Rows.Add(New Object() {"Origin", x & ", " & y & ", " & z})
        oStp.oFind.GetFeatureAxisDirection(nId, x, y, z)
        grid_pos.Rows.Add(New Object() {"Z Direction", x & ", " & y & ", " & z})
        oStp.oFind.GetFeatureAxisRefDirection(nId, x, y, z)
        grid_pos.Rows.Add(New Object() {"X Direction", x & ", " & y & ", " & z})


        ' CHAMFER, EDGE_ROUND, REGION and TOOLPATH_FEATURE have empty branches and show only the
        ' common rows.
        Select Case sType

            Case "CHAMFER"

            Case "EDGE_ROUND"

            Case "CLOSED_POCKET", "RECTANGULAR_CLOSED_POCKET"

                ' Rectangular, circular and general profile queries are tried in that order, and
                ' the first one that returns True supplies the rows. If all three fail, only a
                ' Depth row from GetFeatureDepth is added, with no group header.
                If oStp.oFind.GetFeaturePocketClosedRectangular(nId, nProfile, dDepth, dLength, dWidth, dCorner, x, y, z) Then

                    AddGroup("Rectangular Profile")
                    grid_pos.Rows.Add(New Object() {"Depth", dDepth})
                    grid_pos.Rows.Add(New Object() {"Length", dLength})
                    grid_pos.Rows.Add(New Object() {"Width", dWidth})
                    grid_pos.Rows.Add(New Object() {"Corner Radius", dCorner})

                ElseIf oStp.oFind.GetFeaturePocketClosedCircular(nId, nProfile, dDepth, dDiam, x, y, z) Then

                    AddGroup("Circular Profile")
                    grid_pos.Rows.Add(New Object() {"Depth", dDepth})
                    grid_pos.Rows.Add(New Object() {"Diameter", dDiam})

                ElseIf oStp.oFind.GetFeaturePocketClosedGeneral(nId, nProfile, dDepth, x, y, z) Then

                    AddGroup("General Profile")
                    grid_pos.Rows.Add(New Object() {"Depth", dDepth})
                    grid_pos.Rows.Add(New Object() {"Profile", "#" & nProfile})

                Else

                    grid_pos.Rows.Add(New Object() {"Depth", oStp.oFind.GetFeatureDepth(nId)})

                End If

                bShow = True

                ' Bottom rows are added with no header of their own, so they appear under the
                ' profile group just added. They follow the same fallback order: through, flat,
                ' radiused, and otherwise the raw bottom type string. dCorner is reused here for
                ' the bottom radius after the corner radius row has already been written.
                If oStp.oFind.GetFeaturePocketBottomThrough(nId, nProfile) Then
                    grid_pos.Rows.Add(New Object() {"Bottom Condition", "Through"})
                ElseIf oStp.oFind.GetFeaturePocketBottomFlat(nId, nProfile, dCorner) Then
                    grid_pos.Rows.Add(New Object() {"Bottom Condition", "Flat"})
                    grid_pos.Rows.Add(New Object() {"Bottom Radius", dCorner})
                ElseIf oStp.oFind.GetFeaturePocketBottomRadiused(nId, nProfile, dCorner, x, y, z) Then
                    grid_pos.Rows.Add(New Object() {"Bottom Condition", "Radiused"})
                    grid_pos.Rows.Add(New Object() {"Bottom Radius", dCorner})
                    grid_pos.Rows.Add(New Object() {"Bottom Center", x & ", " & y & ", " & z})
                Else
                    grid_pos.Rows.Add(New Object() {"Bottom Condition", oStp.oFind.GetFeaturePocketBottomType(nId)})
                End If


            Case "OPEN_POCKET", "RECTANGULAR_OPEN_POCKET"

                ' Same pattern as closed pockets, except that an open circular profile also
                ' reports a sweep angle.
                If oStp.oFind.GetFeaturePocketOpenRectangular(nId, nProfile, dDepth, dLength, dWidth, dCorner, x, y, z) Then

                    AddGroup("Rectangular Profile")
                    grid_pos.Rows.Add(New Object() {"Depth", dDepth})
                    grid_pos.Rows.Add(New Object() {"Length", dLength})
                    grid_pos.Rows.Add(New Object() {"Width", dWidth})
                    grid_pos.Rows.Add(New Object() {"Corner Radius", dCorner})

                ElseIf oStp.oFind.GetFeaturePocketOpenCircular(nId, nProfile, dDepth, dDiam, dAngle, x, y, z) Then

                    AddGroup("Circular Profile")
                    grid_pos.Rows.Add(New Object() {"Depth", dDepth})
                    grid_pos.Rows.Add(New Object() {"Diameter", dDiam})
                    grid_pos.Rows.Add(New Object() {"Sweep Angle", dAngle})

                ElseIf oStp.oFind.GetFeaturePocketOpenGeneral(nId, nProfile, dDepth, x, y, z) Then

                    AddGroup("General Profile")
                    grid_pos.Rows.Add(New Object() {"Depth", dDepth})
                    grid_pos.Rows.Add(New Object() {"Profile", "#" & nProfile})

                Else

                    grid_pos.Rows.Add(New Object() {"Depth", oStp.oFind.GetFeatureDepth(nId)})

                End If

                bShow = True

                If oStp.oFind.GetFeaturePocketBottomThrough(nId, nProfile) Then
                    grid_pos.Rows.Add(New Object() {"Bottom Condition", "Through"})
                ElseIf oStp.oFind.GetFeaturePocketBottomFlat(nId, nProfile, dCorner) Then
                    grid_pos.Rows.Add(New Object() {"Bottom Condition", "Flat"})
                    grid_pos.Rows.Add(New Object() {"Bottom Radius", dCorner})
                ElseIf oStp.oFind.GetFeaturePocketBottomRadiused(nId, nProfile, dCorner, x, y, z) Then
                    grid_pos.Rows.Add(New Object() {"Bottom Condition", "Radiused"})
                    grid_pos.Rows.Add(New Object() {"Bottom Radius", dCorner})
                    grid_pos.Rows.Add(New Object() {"Bottom Center", x & ", " & y & ", " & z})
                Else
                    grid_pos.Rows.Add(New Object() {"Bottom Condition", oStp.oFind.GetFeaturePocketBottomType(nId)})
                End If

            Case "GENERAL_OUTSIDE_PROFILE"

                ' Six profile queries are tried in order, and the first that succeeds wins. Both
                ' the closed and open circular cases use the "Circular Profile" header. Outside
                ' profiles get no bottom condition rows.
                If oStp.oFind.GetFeatureOutsideProfileClosedRectangular(nId, nProfile, dDepth, dLength, dWidth, x, y, z) Then

                    AddGroup("Rectangular Profile")
                    grid_pos.Rows.Add(New Object() {"Depth", dDepth})
                    grid_pos.Rows.Add(New Object() {"Length", dLength})
                    grid_pos.Rows.Add(New Object() {"Width", dWidth})

                ElseIf oStp.oFind.GetFeatureOutsideProfileClosedCircular(nId, nProfile, dDepth, dDiam, x, y, z) Then

                    AddGroup("Circular Profile")
                    grid_pos.Rows.Add(New Object() {"Depth", dDepth})
                    grid_pos.Rows.Add(New Object() {"Diameter", dDiam})

                ElseIf oStp.oFind.GetFeatureOutsideProfileOpenCircular(nId, nProfile, dDepth, dDiam, dAngle, x, y, z) Then

                    AddGroup("Circular Profile")
                    grid_pos.Rows.Add(New Object() {"Depth", dDepth})
                    grid_pos.Rows.Add(New Object() {"Diameter", dDiam})
                    grid_pos.Rows.Add(New Object() {"Sweep Angle", dAngle})

                ElseIf oStp.oFind.GetFeatureOutsideProfileOpenLinear(nId, nProfile, dDepth, dLength, x, y, z) Then

                    AddGroup("Linear Profile")
                    grid_pos.Rows.Add(New Object() {"Depth", dDepth})
                    grid_pos.Rows.Add(New Object() {"Length", dLength})

                ElseIf oStp.oFind.GetFeatureOutsideProfileClosedGeneral(nId, nProfile, dDepth, x, y, z) Then

                    AddGroup("Closed General Profile")
                    grid_pos.Rows.Add(New Object() {"Depth", dDepth})
                    grid_pos.Rows.Add(New Object() {"Profile", "#" & nProfile})

                ElseIf oStp.oFind.GetFeatureOutsideProfileOpenGeneral(nId, nProfile, dDepth, x, y, z) Then

                    AddGroup("Open General Profile")
                    grid_pos.Rows.Add(New Object() {"Depth", dDepth})
                    grid_pos.Rows.Add(New Object() {"Profile", "#" & nProfile})

                Else

                    grid_pos.Rows.Add(New Object() {"Depth", oStp.oFind.GetFeatureDepth(nId)})

                End If

            Case "PLANAR_FACE"

                ' The return value is not checked, so a failed query still adds rows with whatever
                ' values the outputs hold. Only length and width are displayed.
                oStp.oFind.GetFeaturePlanarFace(nId, nProfile, dDepth, dLength, dWidth, x, y, z)

                AddGroup("Removal Boundary")
                grid_pos.Rows.Add(New Object() {"Path Length", dLength})
                grid_pos.Rows.Add(New Object() {"Path Width", dWidth})
                bShow = True

            Case "REGION"

            Case "ROUND_HOLE"

                oStp.oFind.GetFeatureHole(nId, nProfile, dDepth, dDiam, x, y, z)

                AddGroup("Hole Dimensions")
                grid_pos.Rows.Add(New Object() {"Depth", dDepth})
                grid_pos.Rows.Add(New Object() {"Diameter", dDiam})

                ' A taper row is added only for angles above zero, so zero or negative values are
                ' left out.
                dAngle = oStp.oFind.GetFeatureHoleTaperAngle(nId)
                If dAngle > 0 Then
                    grid_pos.Rows.Add(New Object() {"Taper Angle", dAngle})
                End If
                AddGroup("Hole Bottom")
                sBottom = oStp.oFind.GetFeatureHoleBottomType(nId)
                grid_pos.Rows.Add(New Object() {"Bottom Type", sBottom})

                ' The bottom type strings are lowercase and matched exactly. "through", "flat" and
                ' any unlisted value add nothing beyond the Bottom Type row.
                Select Case sBottom

                    Case "through"

                    Case "flat"

                    Case "flat with radius"

                        oStp.oFind.GetFeatureHoleBottomFlatWithRadius(nId, nFace, dRadius)
                        grid_pos.Rows.Add(New Object() {"Bottom Radius", dRadius})

                    Case "conical"

                        ' dAngle is reused for the cone angle after the taper row has already been
                        ' written.
                        oStp.oFind.GetFeatureHoleBottomConical(nId, nFace, dAngle, dRadius)
                        grid_pos.Rows.Add(New Object() {"Bottom Angle", dAngle})
                        grid_pos.Rows.Add(New Object() {"Bottom Radius", dRadius})

                    Case "spherical"

                        oStp.oFind.GetFeatureHoleBottomSpherical(nId, nFace, dRadius)
                        grid_pos.Rows.Add(New Object() {"Bottom Radius", dRadius})

                End Select

            Case "SLOT"

                ' The slot's sweep length comes back in dDepth. It is added before any new header,
                ' so it appears under "Feature Placement".
                oStp.oFind.GetFeatureSlot(nId, nProfile, nEnd1, nEnd2, dDepth, x, y, z)
                grid_pos.Rows.Add(New Object() {"Sweep Length", dDepth})

                AddGroup("Swept Profile")

                ' The profile queries take the profile id returned by GetFeatureSlot, not the
                ' feature id. Square U is checked before Rounded U, and anything else is shown as
                ' "Unknown".
                If oStp.oFind.GetFeatureProfileSquareU(nProfile, dWidth, dRadius, dAngle, dCorner1, dAngle1) Then
                    grid_pos.Rows.Add(New Object() {"Profile", "Square U"})
                    grid_pos.Rows.Add(New Object() {"Radius 1", dRadius})
                    grid_pos.Rows.Add(New Object() {"Angle 1", dAngle})
                    grid_pos.Rows.Add(New Object() {"Radius 2", dCorner1})
                    grid_pos.Rows.Add(New Object() {"Angle 2", dAngle1})
                ElseIf oStp.oFind.GetFeatureProfileRoundedU(nProfile, dWidth) Then
                    grid_pos.Rows.Add(New Object() {"Profile", "Rounded U"})
                    grid_pos.Rows.Add(New Object() {"Width", dWidth})
                Else
                    grid_pos.Rows.Add(New Object() {"Profile", "Unknown"})
                End If

                AddGroup("Slot Ends")

                ' Each end is looked up by its own id from GetFeatureSlot. dRadius and dCorner1
                ' are reused as outputs, overwriting the values from the profile query. Only flat
                ' and woodruff ends add rows beyond the type.
                sSweepType = oStp.oFind.GetFeatureSlotEnd(nEnd1, dRadius, dCorner1)
                grid_pos.Rows.Add(New Object() {"End #1 Type", sSweepType})

                Select Case sSweepType
                    Case "OPEN_SLOT_END_TYPE"

                    Case "RADIUSED_SLOT_END_TYPE"

                    Case "FLAT_SLOT_END_TYPE"
                        grid_pos.Rows.Add(New Object() {"Corner Radius 1", dRadius})
                        grid_pos.Rows.Add(New Object() {"Corner Radius 2", dCorner1})

                    Case "LOOP_SLOT_END_TYPE"

                    Case "WOODRUFF_SLOT_END_TYPE"
                        grid_pos.Rows.Add(New Object() {"Radius", dRadius})

                End Select

                ' The same handling is repeated for the second end, and it overwrites dRadius and
                ' dCorner1 again.
                sSweepType = oStp.oFind.GetFeatureSlotEnd(nEnd2, dRadius, dCorner1)
                grid_pos.Rows.Add(New Object() {"End #2 Type", sSweepType})

                Select Case sSweepType
                    Case "OPEN_SLOT_END_TYPE"

                    Case "RADIUSED_SLOT_END_TYPE"

                    Case "FLAT_SLOT_END_TYPE"
                        grid_pos.Rows.Add(New Object() {"Corner Radius 1", dRadius})
                        grid_pos.Rows.Add(New Object() {"Corner Radius 2", dCorner1})

                    Case "LOOP_SLOT_END_TYPE"

                    Case "WOODRUFF_SLOT_END_TYPE"
                        grid_pos.Rows.Add(New Object() {"Radius", dRadius})

                End Select

            Case "STEP"

                ' These rows have no group header, so they appear under "Feature Placement". The
                ' sweep length is returned in dDepth.
                oStp.oFind.GetFeatureStep(nId, nProfile, dAngle, dRadius, dTilt, dDepth, x, y, z)
                grid_pos.Rows.Add(New Object() {"Vee Angle", dAngle})
                grid_pos.Rows.Add(New Object() {"Vee Tilt", dTilt})
                grid_pos.Rows.Add(New Object() {"Vee Corner Radius", dRadius})
                grid_pos.Rows.Add(New Object() {"Sweep Length", dDepth})

            Case "GENERAL_PATTERN"
                AddGroup("Base Feature Locations")

                ' The upper bound is computed once, when the loop starts. A count of 3 gives rows
                ' "Location 0" to "Location 2", and a count of 0 gives an empty range, so no rows
                ' are added.
                For n = 0 To oStp.oFind.GetDrillPointCount(nId) - 1
                    oStp.oFind.GetDrillPoint(nId, n, x, y, z)
                    grid_pos.Rows.Add(New Object() {"Location " & n, x & ", " & y & ", " & z})
                Next

            Case "TOOLPATH_FEATURE"

        End Select
    End Sub

    ''' <summary>
    ''' Restores pointer mode on the owning control before closing, so the caller's ShowDialog
    ''' returns OK.
    ''' </summary>
    Private Sub Done_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        oCtl.ViewMode = STEPNCLib.GeomView.MouseModeValue.pointer
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
