' Lets the user pick one or more faces in the geometry view and turns them into a tolerance datum
' with a chosen label and an optional material condition modifier. Initialize must be called
' first: it stores the control and its data, switches the view into the face-picking mouse mode
' and subscribes to face picks and mode changes. Each picked face is appended to lstFace, and OK
' creates the datum on the first face, attaches the rest, reloads tolerances and refreshes the
' view. Closing the form restores the saved mouse mode and unsubscribes both handlers.
Option Strict Off
Option Explicit On
Friend Class DlgMakeDatum
	Inherits System.Windows.Forms.Form


    Private oCtl As CtlSTEPNCExplore
    Private oStp As StpData
    ''' <summary>
    ''' Mouse mode in effect before the dialog opened, put back on cancel and again on close.
    ''' </summary>
    Private saved_viewmode As STEPNCLib.GeomView.MouseModeValue

    Sub Initialize(ByRef ctl As CtlSTEPNCExplore)
        Dim str As String

        oCtl = ctl
        oStp = ctl.Data
        Me.lstFace.Initialize(ctl)
        Me.lstFace.LoadNone()

        ctl.ViewCtl.ClearSelection()
        str = ""

        Me.saved_viewmode = Me.oCtl.ViewMode
        Me.oCtl.ViewMode = CType(146, STEPNCLib.GeomView.MouseModeValue)
        ' Called directly to sync the toolbar buttons, because the ViewModeChanged handler is only
        ' attached on the lines below.
        Me.ViewModeChanged(Me)

        AddHandler Me.oCtl.ViewCtl.PickFace, New STEPNCLib.GeomView.PickHandler(AddressOf Me.ViewPickFace)
        AddHandler Me.oCtl.ViewModeChanged, New CtlSTEPNCExplore.ViewModeChangedEventHandler(AddressOf Me.ViewModeChanged)

        ' Preselects the first of A, B, C for which GetDatumUsingLabel returns 0, else Other. For
        ' example, if it returns nonzero for A and 0 for B, B is checked.
        If oStp.oTol.GetDatumUsingLabel("A", str) = 0 Then
            optDatumA.Checked = True
        ElseIf oStp.oTol.GetDatumUsingLabel("B", str) = 0 Then
            optDatumB.Checked = True
        ElseIf oStp.oTol.GetDatumUsingLabel("C", str) = 0 Then
            optDatumC.Checked = True
        Else
            optDatumOther.Checked = True
        End If
        txtDatLab.Text = ""

        ' None is checked first so it remains the selection when both saved modifier settings are
        ' false.
        optNone.Checked = True
        optLMC.Checked = UserSettings.QueryBoolean("Make Datum", "LMC", False)
        optMMC.Checked = UserSettings.QueryBoolean("Make Datum", "MMC", False)
    End Sub

    Private Sub DlgMakeNewDatum_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Errors are ignored so the mode restore and each handler removal are still attempted if
        ' an earlier step fails.
        On Error Resume Next
        Me.oCtl.ViewMode = Me.saved_viewmode
        RemoveHandler Me.oCtl.ViewCtl.PickFace, New STEPNCLib.GeomView.PickHandler(AddressOf Me.ViewPickFace)
        RemoveHandler Me.oCtl.ViewModeChanged, New CtlSTEPNCExplore.ViewModeChangedEventHandler(AddressOf Me.ViewModeChanged)
    End Sub

    Private Sub ViewPickFace(ByVal sender As Object, ByVal e As STEPNCLib.GeomView.PickGeomEventArgs)
        ' Picks accumulate in the list, and focus returns to the dialog after each pick.
        lstFace.AddFace(e.eid)
        Me.Focus()
    End Sub

    Private Sub Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        oCtl.ViewMode = saved_viewmode
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        Dim vFaceId As Long
        Dim lDatId As Long
        Dim strDatLabel As String
        Dim i As Integer

        If lstFace.Count = 0 Then
            MessageBox.Show("Please pick a face for the datum", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' A typed label is required only when the Other option is chosen.
        If optDatumOther.Checked And txtDatLab.Text.Trim = "" Then
            MessageBox.Show("Please specify a label for the datum", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtDatLab.Focus()
            Exit Sub
        End If

        Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.Refresh()
        ' The first listed face seeds the datum, and any remaining faces are attached to it
        ' afterwards.
        vFaceId = lstFace.Item(0)

        strDatLabel = ""
        If optDatumA.Checked Then
            strDatLabel = "A"
        ElseIf optDatumB.Checked Then
            strDatLabel = "B"
        ElseIf optDatumC.Checked Then
            strDatLabel = "C"
        ElseIf optDatumOther.Checked Then
            strDatLabel = txtDatLab.Text.Trim
        End If

        ' From here on, errors do not stop the method. Err is checked after creating the datum and
        ' in the face loop, which stops at the first face that fails.
        On Error Resume Next

        ' The label is empty only if no label option is checked, and then no datum is created. MMC
        ' is tested before LMC, so it takes precedence.
        If strDatLabel <> "" Then
            If optMMC.Checked Then
                lDatId = oStp.oTol.AddDatumMax(strDatLabel, vFaceId)
            ElseIf optLMC.Checked Then
                lDatId = oStp.oTol.AddDatumLeast(strDatLabel, vFaceId)
            Else
                lDatId = oStp.oTol.AddDatum(strDatLabel, vFaceId)
            End If
        End If
        If Err.Number <> 0 Then
            Err.Clear()
            Cursor = System.Windows.Forms.Cursors.Default
            MessageBox.Show("Could not create the datum", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' The loop starts at index 1 because index 0 already created the datum. Faces added before
        ' a failing one stay attached, and the dialog still closes with OK.
        If lstFace.Count > 1 Then
            For i = 1 To lstFace.Count - 1
                oStp.oTol.AddFaceToCalloutAdd(lDatId, lstFace.Item(i))
                If Err.Number <> 0 Then
                    MessageBox.Show(String.Format("Could not add face #{0} to the new datum", lstFace.Item(i)), "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit For
                End If
            Next i
        End If
        oCtl.ViewCtl.ClearSelection()
        ' After the datum changes, tolerances are reloaded and the datum checkboxes and face
        ' colours are redrawn from the new data.
        oStp.NotifyToleranceReload(Me, True)

        'Refresh face shapes
        oCtl.RefreshDatumCheckboxes()
        oCtl.RefreshFaceColors()

        ' The modifier choice is persisted only on this OK path, and Initialize reads it back next
        ' time.
        UserSettings.SaveBoolean("Make Datum", "MMC", optMMC.Checked)
        UserSettings.SaveBoolean("Make Datum", "LMC", optLMC.Checked)

        Cursor = System.Windows.Forms.Cursors.Default
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub


    Private Sub txtDatLab_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDatLab.TextChanged
        ' Typing a label automatically switches the selection to the Other option.
        optDatumOther.Checked = True
    End Sub

    ''' <summary>
    ''' Re-enters face-picking mode when the face list asks for it.
    ''' </summary>
    Private Sub lstFace_EnablePickClick(ByVal sender As Object) Handles lstFace.EnablePickClick
        Me.oCtl.ViewMode = CType(146, STEPNCLib.GeomView.MouseModeValue)
    End Sub
    ''' <summary>
    ''' Keeps the three toolbar buttons in step with the current mouse mode. A mode other than these
    ''' three leaves all of them unchecked.
    ''' </summary>
    Private Sub ViewModeChanged(ByVal sender As Object)
        Dim mode As STEPNCLib.GeomView.MouseModeValue
        mode = Me.oCtl.ViewMode
        Me.tb_rotate.Checked = (mode = CType(17, STEPNCLib.GeomView.MouseModeValue))
        Me.tb_pan.Checked = (mode = CType(33, STEPNCLib.GeomView.MouseModeValue))
        Me.tb_pickface.Checked = (mode = CType(146, STEPNCLib.GeomView.MouseModeValue))
    End Sub
    Private Sub Orbit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_rotate.Click
        Me.oCtl.ViewMode = CType(17, STEPNCLib.GeomView.MouseModeValue)
    End Sub
    Private Sub Pan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_pan.Click
        Me.oCtl.ViewMode = CType(33, STEPNCLib.GeomView.MouseModeValue)
    End Sub

    Private Sub PickFace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_pickface.Click
        Me.oCtl.ViewMode = CType(146, STEPNCLib.GeomView.MouseModeValue)
    End Sub
End Class
