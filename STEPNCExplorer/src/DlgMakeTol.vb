' A modal dialog that creates one tolerance or dimension on faces of the loaded model. Initialize
' must run before the dialog is shown: it builds the tolerance-type menu, switches the 3D view to
' face selection and hooks the view's face-pick event. The chosen type (oUseTol) decides which
' inputs are visible and whether faces go to one list or to origin and target lists. OK_Click
' checks the inputs and calls the matching oStp.oTol Add method. It then attaches any extra faces,
' stores the inputs in user settings and asks the data to reload tolerances. FormClosing restores
' the view mode and unhooks the handlers.
Option Strict Off
Friend Class DlgMakeTol
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One entry of the tolerance menu. idx selects the branch in PickTol and OK_Click. icon
    ''' indexes Icons.GetList images. use_plusminus shows the upper and lower fields. facecnt is 1
    ''' for a single face list, or 2 for separate origin and target lists.
    ''' </summary>
    Private Class TolType
        Public idx As Integer
        Public name As String
        Public icon As Integer
        Public dats As TolDatums
        Public use_plusminus As Boolean
        Public facecnt As Integer

        Public Sub New(ByVal idx As Integer, ByVal name As String, ByVal icon As Integer, ByVal dats As TolDatums, Optional ByVal pm As Boolean = False, Optional ByVal facecnt As Integer = 1)
            Me.idx = idx
            Me.name = name
            Me.icon = icon
            Me.dats = dats
            Me.use_plusminus = pm
            Me.facecnt = facecnt
        End Sub
    End Class

    ''' <summary>
    ''' Only decides whether the datum field is shown and whether its text is saved. Which Add calls
    ''' actually receive the datum string is fixed by the Select Case in OK_Click.
    ''' </summary>
    Private Enum TolDatums
        NoDatums = 0
        AnyDatums = 1
    End Enum

    Private oCtl As CtlSTEPNCExplore
    Private oStp As StpData

    ''' <summary>
    ''' TolType entries kept in the order of their idx values; filled once by Initialize.
    ''' </summary>
    Private oTols As ArrayList
    ''' <summary>
    ''' The currently chosen type. It stays Nothing until a menu item is picked or a saved type is
    ''' restored, and OK_Click refuses to proceed while it is Nothing.
    ''' </summary>
    Private oUseTol As TolType

    ''' <summary>
    ''' The view mode is saved before it is forced to select mode, so FormClosing can put it back.
    ''' The two handlers added here are removed in FormClosing.
    ''' </summary>
    Public Sub Initialize(ByRef ctl As CtlSTEPNCExplore)
        oCtl = ctl
        oStp = ctl.Data

        saved_viewmode = oCtl.ViewMode
        oCtl.ViewMode = STEPNCLib.GeomView.MouseModeValue.SelectMode
        ' Called by hand to set the toolbar checks, because the ViewModeChanged handler is only
        ' attached on the next lines.
        ViewModeChanged(Me)
        AddHandler oCtl.ViewCtl.PickFace, AddressOf ViewPickFace
        AddHandler oCtl.ViewModeChanged, AddressOf ViewModeChanged

        lstOrigin.Initialize(ctl)
        lstOrigin.LoadNone()
        lstOrigin.Label = "Pick Faces"
        lstOrigin.EnablePick = True

        lstTarget.Initialize(ctl)
        lstTarget.LoadNone()
        lstTarget.Label = "Target Faces"
        lstTarget.EnablePick = False

        Me.lstSplitter.Panel2Collapsed = True

        ' These fields are filled from the previous successful run, or from the defaults if none
        ' is saved.
        txtPlus.Text = UserSettings.QueryString("Make Tolerance", "Upper", "0.001")
        txtMinus.Text = UserSettings.QueryString("Make Tolerance", "Lower", "-0.001")
        txtDatums.Text = UserSettings.QueryString("Make Tolerance", "Datums", "")

        Me.oTols = New ArrayList
        Me.oTols.Add(New TolType(0, "Angularity Tolerance", 27, TolDatums.AnyDatums))
        Me.oTols.Add(New TolType(1, "Concentricity Tolerance", 28, TolDatums.AnyDatums))
        Me.oTols.Add(New TolType(2, "Cylindricity Tolerance", 29, TolDatums.NoDatums))
        Me.oTols.Add(New TolType(3, "Flatness Tolerance", 30, TolDatums.NoDatums))
        Me.oTols.Add(New TolType(4, "Line Profile Tolerance", 31, TolDatums.AnyDatums))
        Me.oTols.Add(New TolType(5, "Parallelism Tolerance", 32, TolDatums.AnyDatums))
        Me.oTols.Add(New TolType(6, "Perpendicularity Tolerance", 33, TolDatums.AnyDatums))
        Me.oTols.Add(New TolType(7, "Position Tolerance", 34, TolDatums.AnyDatums))
        Me.oTols.Add(New TolType(8, "Roundness Tolerance", 35, TolDatums.NoDatums))
        Me.oTols.Add(New TolType(9, "Straightness Tolerance", 36, TolDatums.NoDatums))
        Me.oTols.Add(New TolType(10, "Surface Profile Tolerance", 37, TolDatums.AnyDatums))
        Me.oTols.Add(New TolType(11, "Symmetry Tolerance", 38, TolDatums.AnyDatums))
        Me.oTols.Add(New TolType(12, "Diameter Size", 40, TolDatums.NoDatums, True))
        Me.oTols.Add(New TolType(13, "Radial Size", 50, TolDatums.NoDatums, True))
        Me.oTols.Add(New TolType(14, "Angular Size", 47, TolDatums.NoDatums, True))
        Me.oTols.Add(New TolType(15, "Height Size", 49, TolDatums.NoDatums, True))
        Me.oTols.Add(New TolType(16, "Length Size", 48, TolDatums.NoDatums, True))
        Me.oTols.Add(New TolType(17, "Width Size", 48, TolDatums.NoDatums, True))
        Me.oTols.Add(New TolType(18, "Thickness Size", 49, TolDatums.NoDatums, True))
        Me.oTols.Add(New TolType(19, "Curved Size", 49, TolDatums.NoDatums, True))
        Me.oTols.Add(New TolType(20, "Linear Distance", 41, TolDatums.NoDatums, True, 2))
        Me.oTols.Add(New TolType(21, "Linear Distance (directed)", 41, TolDatums.NoDatums, True, 2))
        Me.oTols.Add(New TolType(22, "Curved Distance", 41, TolDatums.NoDatums, True, 2))


        Dim tt As TolType
        Dim mi As ToolStripItem
        For Each tt In Me.oTols
            mi = Me.mnu_tols.Items.Add(tt.name, Icons.GetList.Images(tt.icon), AddressOf PickTol)
            mi.Tag = tt
            mi.Name = tt.name
            mi.ImageTransparentColor = Nothing

            ' Separators follow Symmetry (11) and Curved Size (19). This splits the menu into
            ' geometric tolerances, sizes and distances.
            If tt.idx = 11 Or tt.idx = 19 Then
                Me.mnu_tols.Items.Add(New ToolStripSeparator())
            End If
        Next tt

        ' With no saved type the default 99 is out of range, so ArrayList.Item raises an error.
        ' Resume Next skips it, oUseTol stays Nothing and no type is preselected. The menu item is
        ' found by name because each item's Name was set to tt.name.
        On Error Resume Next
        Me.oUseTol = Me.oTols.Item(UserSettings.QueryDword("Make Tolerance", "Type", 99))
        If Me.oUseTol IsNot Nothing Then
            PickTol(Me.mnu_tols.Items(Me.oUseTol.name), New EventArgs())
        End If
        On Error GoTo 0
    End Sub

    Private saved_viewmode As STEPNCLib.GeomView.MouseModeValue
    ''' <summary>
    ''' Errors are ignored so closing is never blocked, for example when Initialize never set oCtl.
    ''' Unhooking stops the view control from calling into a closed dialog.
    ''' </summary>
    Private Sub DlgMakeTol_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        Me.oCtl.ViewMode = Me.saved_viewmode
        RemoveHandler oCtl.ViewCtl.PickFace, AddressOf ViewPickFace
        RemoveHandler oCtl.ViewModeChanged, AddressOf ViewModeChanged
    End Sub

    Private Sub cmd_tolerance_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd_tolerance.Click
        ' The menu opens at the button's location, in form coordinates.
        Me.mnu_tols.Show(Me, Me.cmd_tolerance.Location)
    End Sub

    ''' <summary>
    ''' Runs for menu clicks and once from Initialize for a restored type. Switching the type does
    ''' not clear the face lists.
    ''' </summary>
    Private Sub PickTol(ByVal sender As Object, ByVal e As EventArgs)
        Dim mi As ToolStripItem = DirectCast(sender, ToolStripItem)
        Dim tt As TolType = mi.Tag
        If tt Is Nothing Then Return

        Me.cmd_tolerance.Text = mi.Text
        Me.cmd_tolerance.Image = mi.Image
        Me.oUseTol = tt

        Dim def_size As String
        ' The first three types default to 1 and the rest to 0.001. A value saved per type name
        ' overrides the default.
        Select Case Me.oUseTol.idx
            Case 0, 1, 2
                'angularity, concentricity, cylindricity
                def_size = "1"
            Case Else
                def_size = "0.001"
        End Select

        Me.txtValue.Text = UserSettings.QueryString("Make Tolerance", tt.name & " Value", def_size)
        Me.lblPlus.Visible = tt.use_plusminus
        Me.lblMinus.Visible = tt.use_plusminus
        Me.txtPlus.Visible = tt.use_plusminus
        Me.txtMinus.Visible = tt.use_plusminus

        ' facecnt 1 collapses the target panel. ViewPickFace checks Panel2Collapsed to decide
        ' whether to hand picking over to the target list. In both cases picking restarts on the
        ' origin list.
        If tt.facecnt = 1 Then
            Me.lstOrigin.Label = "Pick Faces"
            Me.lstOrigin.EnablePick = True
            Me.lstTarget.EnablePick = False
            Me.lstSplitter.Panel2Collapsed = True
        ElseIf tt.facecnt = 2 Then
            Me.lstOrigin.Label = "Origin Faces"
            Me.lstOrigin.EnablePick = True
            Me.lstTarget.EnablePick = False
            Me.lstSplitter.Panel2Collapsed = False
        End If

        ' Datum inputs appear only for types flagged AnyDatums.
        Me.lblDatums.Visible = tt.dats <> TolDatums.NoDatums
        Me.txtDatums.Visible = tt.dats <> TolDatums.NoDatums
    End Sub

    ''' <summary>
    ''' Each picked face goes into whichever list currently has picking enabled and is removed from
    ''' the other list, so no face sits in both. In two-face mode the first origin face, picked
    ''' while the target list is empty, moves picking to the target list. For example, with Linear
    ''' Distance, clicking face A gives origin [A], and the next click on B gives target [B]. Adding
    ''' more origin faces needs the list's pick button.
    ''' </summary>
    Private Sub ViewPickFace(ByVal sender As Object, ByVal e As STEPNCLib.GeomView.PickGeomEventArgs)
        If Me.lstOrigin.EnablePick Then
            Me.lstOrigin.AddFace(e.eid)
            Me.lstTarget.DeleteFace(e.eid)
            If Not Me.lstSplitter.Panel2Collapsed AndAlso Me.lstOrigin.Count = 1 AndAlso Me.lstTarget.Count = 0 Then
                Me.lstOrigin.EnablePick = False
                Me.lstTarget.EnablePick = True
            End If
        ElseIf Me.lstTarget.EnablePick Then
            Me.lstTarget.AddFace(e.eid)
            Me.lstOrigin.DeleteFace(e.eid)
        End If
        ' Gives keyboard focus back to the dialog after a click in the view.
        Me.Focus()
    End Sub

    Private Sub Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks run in this order: type, origin face, target face, then numeric values. A face-list
    ''' failure also turns picking back to the list that is missing a face.
    ''' </summary>
    Private Sub OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        If Me.oUseTol Is Nothing Then
            MessageBox.Show("Please select a tolerance type", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        If Me.lstOrigin.Count = 0 Then
            MessageBox.Show("Please pick a face for the tolerance", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.lstOrigin.EnablePick = True
            Me.lstTarget.EnablePick = False
            Return
        End If
        If Me.oUseTol.facecnt > 1 AndAlso Me.lstTarget.Count = 0 Then
            MessageBox.Show("Please pick a target face for the tolerance", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.lstOrigin.EnablePick = False
            Me.lstTarget.EnablePick = True
            Return
        End If


        ' Blank upper or lower boxes are accepted and leave b or l at 0. Only non-numeric text is
        ' rejected.
        Dim b As Double
        Dim l As Double
        b = 0
        l = 0

        Dim d As Double
        Dim face, face2, v As Long
        face = Me.lstOrigin.Item(0)
        ' face2 is read even for one-face types, but only the distance calls (idx 20 to 22) use
        ' it.
        face2 = Me.lstTarget.Item(0)
        ' The datum text is trimmed and uppercased before use and saving, so " a, b" becomes "A,
        ' B".
        Dim datums As String = Me.txtDatums.Text.Trim().ToUpperInvariant()

		v = 0

        ' Double.TryParse uses the current culture's number format.
        If Me.txtValue.Text.Trim = "" OrElse Not Double.TryParse(Me.txtValue.Text, d) Then
            MessageBox.Show("Please specify a numeric value for the tolerance", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.txtValue.Focus()
            Return
        End If
        If oUseTol.use_plusminus Then
            If Me.txtPlus.Text.Trim <> "" AndAlso Not Double.TryParse(Me.txtPlus.Text, b) Then
                MessageBox.Show("Please specify a numeric value for the upper variation", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.txtPlus.Focus()
                Return
            End If
            If Me.txtMinus.Text.Trim <> "" AndAlso Not Double.TryParse(Me.txtMinus.Text, l) Then
                MessageBox.Show("Please specify a numeric value for the lower variation", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.txtMinus.Focus()
                Return
            End If
        End If

        Me.Cursor = Cursors.WaitCursor
        Me.Refresh()

        ' Types with datums pass the datum string. Sizes and distances pass the upper and lower
        ' values b and l. Only the first face of each list is passed here. Directed linear
        ' distance (21) uses the same call as plain linear distance (20).
        Select Case Me.oUseTol.idx
            Case 0
                'Angularity
                v = oStp.oTol.AddToleranceAngularity(face, d, datums)
            Case 1
                'Concentricity
                v = oStp.oTol.AddToleranceConcentricity(face, d, datums)
            Case 2
                'Cylindricity
                v = oStp.oTol.AddToleranceCylindricity(face, d)
            Case 3
                'Flatness
                v = oStp.oTol.AddToleranceFlatness(face, d)
            Case 4
                'Line profile
                v = oStp.oTol.AddToleranceLineProfile(face, d, datums)
            Case 5
                'Parallelism
                v = oStp.oTol.AddToleranceParallelism(face, d, datums)
            Case 6
                'Perpendicularity
                v = oStp.oTol.AddTolerancePerpendicularity(face, d, datums)
            Case 7
                'Position
                v = oStp.oTol.AddTolerancePosition(face, d, datums)
            Case 8
                'Roundness
                v = oStp.oTol.AddToleranceRoundness(face, d)
            Case 9
                'Straightness
                v = oStp.oTol.AddToleranceStraightness(face, d)
            Case 10
                'Surface profile
                v = oStp.oTol.AddToleranceSurfaceProfile(face, d, datums)
            Case 11
                'Symmetry
                v = oStp.oTol.AddToleranceSymmetry(face, d, datums)

            Case 12
                v = oStp.oTol.AddToleranceSizeDiameter(face, d, b, l)
            Case 13
                v = oStp.oTol.AddToleranceSizeRadial(face, d, b, l)
            Case 14
                v = oStp.oTol.AddToleranceSizeAngular(face, d, b, l)
            Case 15
                v = oStp.oTol.AddToleranceSizeHeight(face, d, b, l)
            Case 16
                v = oStp.oTol.AddToleranceSizeLength(face, d, b, l)
            Case 17
                v = oStp.oTol.AddToleranceSizeWidth(face, d, b, l)
            Case 18
                v = oStp.oTol.AddToleranceSizeThickness(face, d, b, l)
            Case 19
                v = oStp.oTol.AddToleranceSizeCurved(face, d, b, l)
            Case 20, 21
                v = oStp.oTol.AddToleranceDistanceLinear(face, face2, d, b, l)
            Case 22
                v = oStp.oTol.AddToleranceDistanceCurved(face, face2, d, b, l)

        End Select

        ' A result of 0 means nothing was created. The dialog still closes with OK, but no
        ' settings are saved and no reload is sent.
        If v = 0 Then
            MessageBox.Show("Problems creating tolerance", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Cursor = Cursors.Default
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
            Return
        End If

        Dim i As Integer
        ' Faces from index 1 onward are attached to the new callout v. For example, three origin
        ' faces mean faces 1 and 2 are added here. The first error shows a message and stops that
        ' loop, but the tolerance itself is kept.
        On Error Resume Next
        If Me.oUseTol.facecnt = 1 AndAlso Me.lstOrigin.Count > 1 Then
            For i = 1 To Me.lstOrigin.Count - 1
                oStp.oTol.AddFaceToCalloutAdd(v, Me.lstOrigin.Item(i))
                If Err.Number <> 0 Then
                    MessageBox.Show("Could not add face #" & Me.lstOrigin.Item(i) & " to the new tolerance", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit For
                End If
            Next
        End If

        If Me.oUseTol.facecnt > 1 AndAlso Me.lstOrigin.Count > 1 Then
            For i = 1 To Me.lstOrigin.Count - 1
                oStp.oTol.AddFaceToCalloutAddOrigin(v, Me.lstOrigin.Item(i))
                If Err.Number <> 0 Then
                    MessageBox.Show("Could not add origin face #" & Me.lstOrigin.Item(i) & " to the new tolerance", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit For
                End If
            Next
        End If
        ' Clears an error left by the origin loop so it does not trigger the target-face message
        ' on the first pass. The first two loops never both run, because their facecnt conditions
        ' exclude each other.
        Err.Clear()
        If Me.oUseTol.facecnt > 1 AndAlso Me.lstTarget.Count > 1 Then
            For i = 1 To Me.lstTarget.Count - 1
                oStp.oTol.AddFaceToCalloutAddTarget(v, Me.lstTarget.Item(i))
                If Err.Number <> 0 Then
                    MessageBox.Show("Could not add target face #" & Me.lstTarget.Item(i) & " to the new tolerance", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit For
                End If
            Next
        End If

        On Error GoTo 0

        ' Settings are stored only after a successful creation. The type is stored by idx, which
        ' Initialize reads back through oTols.Item.
        UserSettings.SaveDword("Make Tolerance", "Type", Me.oUseTol.idx)
        UserSettings.SaveString("Make Tolerance", Me.oUseTol.name & " Value", Me.txtValue.Text)

        ' Datums are saved only for datum types, and upper and lower only for plus/minus types.
        ' Other types leave the stored values unchanged.
        If Me.oUseTol.dats <> TolDatums.NoDatums Then
            UserSettings.SaveString("Make Tolerance", "Datums", datums)
        End If
        If Me.oUseTol.use_plusminus Then
            UserSettings.SaveString("Make Tolerance", "Upper", Me.txtPlus.Text)
            UserSettings.SaveString("Make Tolerance", "Lower", Me.txtMinus.Text)
        End If

        ' Tells the data object that tolerances changed so other views can reload them.
        Me.oStp.NotifyToleranceReload(Me, True)

        Me.Cursor = Cursors.Default
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The list's pick button makes that list receive picks and returns the view to select mode so
    ''' clicks on faces register.
    ''' </summary>
    Private Sub lstOrigin_EnablePickClick(ByVal sender As Object) Handles lstOrigin.EnablePickClick
        Me.lstOrigin.EnablePick = True
        Me.lstTarget.EnablePick = False

        Me.oCtl.ViewMode = STEPNCLib.GeomView.MouseModeValue.SelectMode
    End Sub

    Private Sub lstTarget_EnablePickClick(ByVal sender As Object) Handles lstTarget.EnablePickClick
        Me.lstOrigin.EnablePick = False
        Me.lstTarget.EnablePick = True

        Me.oCtl.ViewMode = STEPNCLib.GeomView.MouseModeValue.SelectMode
    End Sub

    ''' <summary>
    ''' Keeps the three toolbar buttons in step with the view mode, whoever changed it. If the mode
    ''' is none of the three, no button is checked.
    ''' </summary>
    Private Sub ViewModeChanged(ByVal sender As Object)
        Dim mode As STEPNCLib.GeomView.MouseModeValue = Me.oCtl.ViewMode
        Me.tb_rotate.Checked = mode = STEPNCLib.GeomView.MouseModeValue.OrbitMode
        Me.tb_pan.Checked = mode = STEPNCLib.GeomView.MouseModeValue.PanMode
        Me.tb_pickface.Checked = mode = STEPNCLib.GeomView.MouseModeValue.SelectMode
    End Sub

    ''' <summary>
    ''' The toolbar buttons only set the mode; their checked state follows through the
    ''' ViewModeChanged event.
    ''' </summary>
    Private Sub Orbit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_rotate.Click
        Me.oCtl.ViewMode = STEPNCLib.GeomView.MouseModeValue.OrbitMode
    End Sub

    Private Sub Pan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_pan.Click
        Me.oCtl.ViewMode = STEPNCLib.GeomView.MouseModeValue.PanMode
    End Sub

    Private Sub PickFace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_pickface.Click
        Me.oCtl.ViewMode = STEPNCLib.GeomView.MouseModeValue.SelectMode
    End Sub
End Class
