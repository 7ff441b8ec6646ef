' Attaches a surface texture parameter to one or more faces picked in the 3D view. Initialize must
' run first: it stores the explorer control and its data, puts the view into face-selection mode,
' subscribes to the pick and mode-change events, and fills the parameter, method and value fields
' from saved user settings. Each face pick adds to the face list. OK checks the inputs, creates
' the callout on the first face, adds the remaining faces to it and saves the inputs. Closing the
' form restores the earlier view mode and removes both event handlers.
Imports STEPNCLib
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms

Friend Class DlgMakeSurfTex
	Inherits System.Windows.Forms.Form

    Private oCtl As CtlSTEPNCExplore
    Private oStp As StpData
    ''' <summary>
    ''' Mouse mode in effect before the dialog opened; Cancel and FormClosing put it back.
    ''' </summary>
    Private saved_viewmode As GeomView.MouseModeValue

    Public Sub Initialize(ByRef ctl As CtlSTEPNCExplore)
        oCtl = ctl : oStp = ctl.Data
        Me.lstFace.Initialize(ctl)
        Me.lstFace.LoadNone()
        oCtl.ViewCtl.ClearSelection()
        ' Captured before the switch to face selection, so the user's own mode can be restored
        ' later.
        saved_viewmode = oCtl.ViewMode
        oCtl.ViewMode = GeomView.MouseModeValue.mvSelectFace
        ' Called directly so the toolbar buttons show face-select mode at once, without waiting
        ' for the first mode-change event.
        Call ViewModeChanged(Me)
        ' Both handlers stay attached until FormClosing removes them.
        AddHandler oCtl.ViewCtl.PickFace, AddressOf ViewPickFace
        AddHandler oCtl.ViewModeChanged, AddressOf ViewModeChanged

        txtLabel.Items.Add(New ParamName("Ra", "Roughness Average"))
        txtLabel.Items.Add(New ParamName("Rq", "RMS Roughness"))
        txtLabel.Items.Add(New ParamName("Rz", "Determined Roughness"))
        txtLabel.Items.Add(New ParamName("Rv", "Maximum Profile Valley Depth"))
        txtLabel.Items.Add(New ParamName("Rp", "Maximum Profile Peak Height"))
        txtLabel.Items.Add(New ParamName("Rt", "Maximum Height of the Profile (Rv+Rp)"))
        txtLabel.Items.Add(New ParamName("Rsk", "Skewness"))
        txtLabel.Items.Add(New ParamName("Rku", "Kurtosis"))
        txtLabel.Items.Add(New ParamName("Da", "Average Slope"))
        txtLabel.Items.Add(New ParamName("Dq", "RMS Average Slope"))
        txtLabel.Items.Add(New ParamName("Sm", "Mean Peak Spacing"))

        Dim parameter_name As String = UserSettings.QueryString( _
                "Make Surface Texture", "Parameter", "Ra")

        ' Matches the saved value against each entry's short name, not its displayed text. A saved
        ' name with no matching entry is put as free text into the editable box instead.
        For Each p As Object In txtLabel.Items
            If CType(p, ParamName).name = parameter_name Then
                txtLabel.SelectedItem = p
                Exit For
            End If
        Next p
        If txtLabel.SelectedItem Is Nothing Then txtLabel.Text = parameter_name

        ' The text is set before the items are added, so a saved method that is not one of the
        ' four listed ones is still kept as typed.
        txtMethod.Text = UserSettings.QueryString("Make Surface Texture", _
            "Method", "ISO 4287")
        txtMethod.Items.Add("ISO 4287")
        txtMethod.Items.Add("ISO 12085")
        txtMethod.Items.Add("ISO 13565")
        txtMethod.Items.Add("ISO 25178")

        txtValue.Text = UserSettings.QueryString("Make Surface Texture", _
            "Value", "1.0")

    End Sub

    Private Sub DlgMakeSurfTex_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Errors are ignored so that a failing restore or handler removal does not stop the form
        ' from closing.
        On Error Resume Next
        oCtl.ViewMode = saved_viewmode
        RemoveHandler oCtl.ViewCtl.PickFace, AddressOf ViewPickFace
        RemoveHandler oCtl.ViewModeChanged, AddressOf ViewModeChanged
    End Sub

    Private Sub ViewPickFace(ByVal sender As Object, _
            ByVal e As GeomView.PickGeomEventArgs)
        ' The picked face's id goes into the face list, and focus returns to the dialog so the
        ' user can keep editing its fields.
        lstFace.AddFace(e.eid)
        Me.Focus()
    End Sub

    ' --------------------------------------------------------------------
    ' Cancel button clicked -- return Cancel result
    ' --------------------------------------------------------------------
    Private Sub Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        oCtl.ViewMode = saved_viewmode
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ' --------------------------------------------------------------------
    ' OK button clicked -- accept
    ' --------------------------------------------------------------------
    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        If lstFace.Count = 0 Then
            MessageBox.Show("Please pick a face for the surface texture", _
                    "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' The first listed face is used to create the callout, and any further faces are attached
        ' to it afterwards.
        Dim dat_id As Long, face_id As Long = lstFace.Item(0)
        Dim param As String
        ' A selected list entry supplies its short code, for example "Rq" rather than "Rq - RMS
        ' Roughness". Otherwise the trimmed typed text is used.
        If Not (txtLabel.SelectedItem Is Nothing) Then
            param = CType(txtLabel.SelectedItem, ParamName).name
        Else
            param = txtLabel.Text.Trim
        End If
        If param = "" Then
            MessageBox.Show("Please specify a surface texture parameter", _
                    "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim value As Double
        If txtValue.Text.Trim = "" OrElse Not Double.TryParse(txtValue.Text, value) Then
            MessageBox.Show("Please specify a numeric value for the surface texture", _
                "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            txtValue.Focus()
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        Me.Refresh()

        ' From here on a failing call does not stop the method, and Err.Number is checked after
        ' creating the callout and inside the face loop.
        On Error Resume Next

        ' The returned id identifies the new callout and is the target for attaching the remaining
        ' faces.
        dat_id = oStp.oTol.AddSurfaceTextureParameter(face_id, _
                param, value, txtMethod.Text)
        If Err.Number <> 0 Then
            Me.Cursor = Cursors.Default
            MessageBox.Show("Could not create the surface texture", "", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If lstFace.Count > 1 Then
            ' Starts at 1 because item 0 already carries the callout. With three faces, items 1
            ' and 2 are added here. A failure stops adding further faces, but the callout already
            ' exists and the method still reloads, saves and closes with OK.
            For i As Integer = 1 To lstFace.Count - 1
                oStp.oTol.AddFaceToCalloutAdd(dat_id, lstFace.Item(i))
                If Err.Number <> 0 Then
                    MessageBox.Show("Could not add face #" & lstFace.Item(i) & _
                            " to the new datum", "", _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit For
                End If
            Next
        End If

        oCtl.ViewCtl.ClearSelection()
        oStp.NotifyToleranceReload(Me, True)

        ' Saved only after the callout is created, so the next Initialize starts from the last
        ' values that worked.
        UserSettings.SaveString("Make Surface Texture", "Parameter", param)
        UserSettings.SaveString("Make Surface Texture", "Method", txtMethod.Text)
        UserSettings.SaveString("Make Surface Texture", "Value", txtValue.Text)

        Me.Cursor = Cursors.Default
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks the toolbar button that matches the current mouse mode and unchecks the other two. A
    ''' mode other than these three leaves all of them unchecked.
    ''' </summary>
    Private Sub ViewModeChanged(ByVal sender As Object)
        Dim m As GeomView.MouseModeValue = oCtl.ViewMode

        tb_rotate.Checked = (m = GeomView.MouseModeValue.mvOrbit)
        tb_pan.Checked = (m = GeomView.MouseModeValue.mvPan)
        tb_pickface.Checked = (m = GeomView.MouseModeValue.mvSelectFace)
    End Sub

    Private Sub Orbit_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles tb_rotate.Click
        oCtl.ViewMode = GeomView.MouseModeValue.mvOrbit
    End Sub

    Private Sub Pan_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles tb_pan.Click
        oCtl.ViewMode = GeomView.MouseModeValue.mvPan
    End Sub

    Private Sub PickFace_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles tb_pickface.Click
        oCtl.ViewMode = GeomView.MouseModeValue.mvSelectFace
    End Sub

    ''' <summary>
    ''' List entry that pairs a short parameter code with a description. ToString gives the
    ''' displayed text, such as "Ra - Roughness Average", while only name is passed on and saved.
    ''' </summary>
    Private Class ParamName

        Public name, desc As String

        Public Sub New(ByVal name As String, ByVal desc As String)
            Me.name = name
            Me.desc = desc
        End Sub

        Public Overrides Function ToString() As String
            Return name & " - " & desc
        End Function

    End Class
End Class
