' Builds a probing operation on a face the user picks in the main view, and inserts it into a
' workplan relative to the currently focused executable. Initialize must run first: it stores the
' control and its data, subscribes to the data's focus event and the view's face-pick event, and
' restores saved settings; FormClosing removes both handlers. ViewPickFace records the picked face
' in nGeomID, which OK reads. OK validates the inputs, finds the target workplan and index with
' the FindInsert helpers, saves settings, configures the planner, and calls the planner that
' matches the face type; the new id ends up in nProbeID.
Option Strict Off
Option Explicit On

Imports System.IO

Friend Class DlgMakeProbe
    Inherits System.Windows.Forms.Form

    Private oCtl As CtlSTEPNCExplore
    Private oStp As StpData
    ''' <summary>
    ''' U and V point counts, refreshed from the text boxes on each edit and again in OK before
    ''' planning.
    ''' </summary>
    Private dPtDir(1) As Integer
    ''' <summary>
    ''' Picked face id; 0 means no face is picked, and OK refuses to proceed.
    ''' </summary>
    Public nGeomID As Long

    ''' <summary>
    ''' Set by OK to the planned probe's id; it stays 0 when validation fails or the face type has
    ''' no planner.
    ''' </summary>
    Public nProbeID As Long


    Public Sub Initialize(ByRef ctl As CtlSTEPNCExplore)
        oCtl = ctl
        oStp = ctl.Data
        AddHandler oStp.FocusOn, AddressOf DoFocusOn
        AddHandler oCtl.ViewCtl.PickFace, AddressOf ViewPickFace

        pickInsert.SelectedIndex = 0
        RefreshExecName()
        ' Replays the current nGeomID through the pick handler, so a face set before Initialize is
        ' displayed, while 0 puts the view into face-pick mode.
        ViewPickFace(oCtl.ViewCtl, New STEPNCLib.GeomView.PickGeomEventArgs(nGeomID, 0, 0, 0))

        ' Read previous parameters
        txtClear.Text = UserSettings.QueryString("Probing", "Clear Distance", "5")
        txtStart.Text = UserSettings.QueryString("Probing", "Start Distance", "1")

        txtPtDir_0.Text = UserSettings.QueryString("Probing", "U Points", "2")
        txtPtDir_1.Text = UserSettings.QueryString("Probing", "V Points", "2")

        txtPtDelta_0.Text = CStr(0)
        txtPtDelta_1.Text = CStr(0)

        ' Only stored values 0 and 1 select a button; any other value leaves the buttons as the
        ' designer set them.
        Select Case UserSettings.QueryDword("Probing", "Axis", 0)
            Case 0
                optAxis_0.Checked = True
            Case 1
                optAxis_1.Checked = True
        End Select

        Select Case UserSettings.QueryDword("Probing", "Move", 0)
            Case 0
                optMove_0.Checked = True
            Case 1
                optMove_1.Checked = True
        End Select

        Select Case UserSettings.QueryDword("Probing", "Clear Style", 0)
            Case 0
                optClear_0.Checked = True
            Case 1
                optClear_1.Checked = True
        End Select

        ' Called directly because setting Checked raises CheckedChanged only when the value
        ' changes, so this syncs ctnAxis_1 even when the restored choice matches the default.
        optAxis_0_CheckedChanged(Me, Nothing)
    End Sub

    Private Sub optAxis_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAxis_0.CheckedChanged, optAxis_1.CheckedChanged
        ' Handles both axis buttons, so ctnAxis_1 is enabled exactly while optAxis_1 is checked.
        ctnAxis_1.Enabled = optAxis_1.Checked
    End Sub

    Private Sub DlgMakeProbe_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Ignores errors from removing handlers, e.g. when the form closes without Initialize
        ' having set oStp and oCtl.
        On Error Resume Next
        RemoveHandler oStp.FocusOn, AddressOf DoFocusOn
        RemoveHandler oCtl.ViewCtl.PickFace, AddressOf ViewPickFace
    End Sub

    Private Sub DoFocusOn(ByVal sender As Object, ByVal e As StpData.FocusOnEventArgs)
        RefreshExecName()
    End Sub

    Private Sub RefreshExecName()
        Dim eCurrExec As Long

        ' A FocusExec of 0 means nothing is focused, and the insert helpers then target the main
        ' workplan.
        eCurrExec = oStp.FocusExec
        If eCurrExec = 0 Then
            pickExecs.Text = "Main workplan"
        Else
            pickExecs.Text = Utilities.ExecAsString(oStp, eCurrExec)
        End If
    End Sub
    Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        Dim s As String
        Dim dStart As Double
        Dim dClear As Double
        Dim wp As Long
        Dim idx As Long

        ' Cleared first so every early exit leaves nProbeID at 0.
        nProbeID = 0
        ' Val reads only a leading number, so empty or non-numeric text becomes 0 and passes the
        ' non-negative checks.
        dClear = Val(txtClear.Text)
        dStart = Val(txtStart.Text)
        If nGeomID = 0 Then
            MessageBox.Show("Please pick a face to probe", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If (dClear < 0) Then
            MessageBox.Show("Clearance distance must be a positive value", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            SendUserTo(txtClear)
            Exit Sub
        End If
        If (dStart < 0) Then
            MessageBox.Show("Start distances must be a positive value", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            SendUserTo(txtStart)
            Exit Sub
        End If
        ' For example, clear 5 and start 1 pass, while clear 1 and start 5 are rejected here.
        If (dClear < dStart) Then
            MessageBox.Show("Clearance distance must be greater or equal to the start distance", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            SendUserTo(txtClear)
            Exit Sub
        End If

        ' Rounds fractional input, so "2.6" becomes 3, and text like "x" becomes 0, which is
        ' rejected.
        dPtDir(0) = CInt(Val(txtPtDir_0.Text))
        If (dPtDir(0) < 1) Then
            MessageBox.Show("Please specify the number of points to probe", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            SendUserTo(txtPtDir_0)
            Exit Sub
        End If
        dPtDir(1) = CInt(Val(txtPtDir_1.Text))
        If (dPtDir(1) < 1) Then
            MessageBox.Show("Please specify the number of points to probe", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            SendUserTo(txtPtDir_1)
            Exit Sub
        End If

        ' Each helper returns the workplan in wp and, in idx, the position after which to insert,
        ' with -1 meaning before the first child. An index outside 0 to 3 leaves both at 0.
        Select Case pickInsert.SelectedIndex
            Case 0
                FindInsertBefore(oStp.FocusExec, oCtl.GetWorkplanForExec(oStp.FocusExec), wp, idx)
            Case 1
                FindInsertAfter(oStp.FocusExec, oCtl.GetWorkplanForExec(oStp.FocusExec), wp, idx)
            Case 2 ' start of workplan
                FindInsertAtStart(oStp.FocusExec, oCtl.GetWorkplanForExec(oStp.FocusExec), wp, idx)
            Case 3 ' end of workplan
                FindInsertAtEnd(oStp.FocusExec, oCtl.GetWorkplanForExec(oStp.FocusExec), wp, idx)
        End Select

        ' Write the current parameters
        UserSettings.SaveString("Probing", "Clear Distance", txtClear.Text)
        UserSettings.SaveString("Probing", "Start Distance", txtStart.Text)

        UserSettings.SaveString("Probing", "U Points", txtPtDir_0.Text)
        UserSettings.SaveString("Probing", "V Points", txtPtDir_1.Text)

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.Refresh()

        ' Loads the probe tool shape from the tools folder beside the application only when none
        ' named "probe" exists and the file is present; otherwise nothing is loaded.
        If (oStp.oApt.GetToolShapeID("probe") = 0) Then
            If System.IO.File.Exists(My.Application.Info.DirectoryPath + "/tools/probe.stp") Then
                oStp.oApt.ToolGeometry(My.Application.Info.DirectoryPath + "/tools/probe.stp", "probe")
            End If
        End If

        ' Each checked option selects a planning mode and stores its number for the next
        ' Initialize.
        If (optAxis_0.Checked) Then
            oStp.oTol.PlanUsingNormal()
            UserSettings.SaveDword("Probing", "Axis", 0)
        End If
        If (optAxis_1.Checked) Then
            oStp.oTol.PlanUsingZAxis()
            UserSettings.SaveDword("Probing", "Axis", 1)
        End If
        If (optMove_0.Checked) Then
            oStp.oTol.PlanUsingXandY()
            UserSettings.SaveDword("Probing", "Move", 0)
        End If
        If (optMove_1.Checked) Then
            oStp.oTol.PlanUsingXorY()
            UserSettings.SaveDword("Probing", "Move", 1)
        End If

        If (optClear_0.Checked) Then
            oStp.oTol.PlanUsingClearAlways()
            UserSettings.SaveDword("Probing", "Clear Style", 0)
        End If
        If (optClear_1.Checked) Then
            oStp.oTol.PlanUsingClearAtStartEndOnly()
            UserSettings.SaveDword("Probing", "Clear Style", 1)
        End If
        ' Start and clearance distances and the U/V deltas are set before the planning call below.
        ' The deltas are 0 unless the user edited them.
        oStp.oTol.PlanSetStartClear(dStart, dClear)
        oStp.oTol.PlanSetDeltaUandV(Val(txtPtDelta_0.Text), Val(txtPtDelta_1.Text))

        ' The face type string picks the planner. For any other type, the message is shown and the
        ' code still reloads, focuses on id 0 and closes with OK.
        s = oStp.oTol.GetFaceMeasureGeometryType(nGeomID)
        Select Case s
            Case "plane"
                nProbeID = oStp.oTol.PlanPlaneProbing(wp, idx, "new probe", nGeomID, dPtDir(0), dPtDir(1))
            Case "b_spline_surface_with_knots"
                nProbeID = oStp.oTol.PlanBSplineProbing(wp, idx, "new probe", nGeomID, dPtDir(0), dPtDir(1))
            Case "cylindrical_surface"
                nProbeID = oStp.oTol.PlanCylinderProbing(wp, idx, "new probe", nGeomID, dPtDir(0), dPtDir(1))
            Case Else
                MessageBox.Show("Probing on " + s + " faces not yet implemented", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
        ' The reload runs before the focus call, so the new probe id is focused after the data is
        ' refreshed.
        oStp.NotifyCompleteReload(Me, True, True)
        oStp.NotifyFocusOnExec(Me, nProbeID)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the index just before exec within owner. For example, exec at position 2 gives idx
    ''' 1. If exec is 0 or not found, idx stays -1, i.e. the start. An owner of 0 falls back to the
    ''' start of the main workplan.
    ''' </summary>
    Private Sub FindInsertBefore(ByVal exec As Long, ByVal owner As Long, ByRef wp As Long, ByRef idx As Long)
        If owner = 0 Then
            FindInsertAtStart(0, 0, wp, idx)
        Else
            wp = owner
            idx = -1
            If exec = 0 Then
                Exit Sub
            Else
                For i As Long = 0 To oStp.oFind.GetNestedExecutableCount(wp) - 1
                    If exec = oStp.oFind.GetNestedExecutableNext(wp, i) Then
                        idx = CInt(i - 1)
                        Exit Sub
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Defaults to the last index, so a missing exec inserts at the end. For example, exec found at
    ''' position 2 of 5 gives idx 2; not found gives 4.
    ''' </summary>
    Private Sub FindInsertAfter(ByVal exec As Long, ByVal owner As Long, ByRef wp As Long, ByRef idx As Long)
        If owner = 0 Then
            FindInsertAtEnd(0, 0, wp, idx)
        Else
            wp = owner
            idx = oStp.oFind.GetNestedExecutableCount(wp) - 1
            If exec = 0 Then
                Exit Sub
            Else
                For i As Long = 0 To oStp.oFind.GetNestedExecutableCount(wp) - 1
                    If exec = oStp.oFind.GetNestedExecutableNext(wp, i) Then
                        idx = i
                        Exit Sub
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recurses at most once: a non-workplan exec retries with its owner and owner 0. That owner is
    ''' used if it is a workplan, and otherwise the main workplan is used.
    ''' </summary>
    Private Sub FindInsertAtStart(ByVal exec As Long, ByVal owner As Long, ByRef wp As Long, ByRef idx As Long)
        If (exec = 0) Then
            wp = oStp.oFind.GetMainWorkplan()
            idx = -1
        ElseIf oStp.oFind.IsWorkplan(exec) Then
            wp = exec
            idx = -1
        Else
            FindInsertAtStart(owner, 0, wp, idx)
        End If
    End Sub

    ''' <summary>
    ''' Same resolution as FindInsertAtStart, but idx is the last child index, which is -1 for an
    ''' empty workplan.
    ''' </summary>
    Private Sub FindInsertAtEnd(ByVal exec As Long, ByVal owner As Long, ByRef wp As Long, ByRef idx As Long)
        If (exec = 0) Then
            wp = oStp.oFind.GetMainWorkplan()
            idx = oStp.oFind.GetNestedExecutableCount(wp) - 1
        ElseIf oStp.oFind.IsWorkplan(exec) Then
            wp = exec
            idx = oStp.oFind.GetNestedExecutableCount(wp) - 1
        Else
            FindInsertAtEnd(owner, 0, wp, idx)
        End If
    End Sub

    ''' <summary>
    ''' Updates the total as the user types. For example, 3 and 4 give "Total: 12".
    ''' </summary>
    Private Sub txtPtDir_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPtDir_0.TextChanged, txtPtDir_1.TextChanged
        dPtDir(0) = CInt(Val(txtPtDir_0.Text))
        dPtDir(1) = CInt(Val(txtPtDir_1.Text))
        SetPointTotal(dPtDir(0) * dPtDir(1))
    End Sub
    Private Sub SetPointTotal(ByRef t As Integer)
        ' A zero or negative product shows the label with no number.
        If (t > 0) Then
            labPtTotal.Text = "Total: " + CStr(t)
        Else
            labPtTotal.Text = "Total: "
        End If
    End Sub

    ''' <summary>
    ''' Focuses the rejected box and selects all of its text, so typing replaces the bad value.
    ''' </summary>
    Private Sub SendUserTo(ByRef box As System.Windows.Forms.TextBox)
        box.Focus()
        box.SelectionStart = 0
        box.SelectionLength = Len(box.Text)
    End Sub

    Private Sub ViewPickFace(ByVal sender As Object, ByVal e As STEPNCLib.GeomView.PickGeomEventArgs)
        Dim s As String

        ' Stores the face for OK. An id of 0 switches the main view into face-pick mode and
        ' prompts the user to pick a face.
        nGeomID = e.eid
        If (nGeomID = 0) Then
            txtGeom.Text = "PICK FACE FROM MAIN WINDOW"
            oCtl.ViewMode = STEPNCLib.GeomView.MouseModeValue.mmPickFace
        Else
            s = oStp.oTol.GetFaceMeasureGeometryType(nGeomID)
            txtGeom.Text = "Face #" + CStr(nGeomID) + " (" + s + ")"
        End If
    End Sub
End Class
