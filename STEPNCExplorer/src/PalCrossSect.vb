''' <summary>
''' Cross Section palette: shows which workingstep has the focus, for the cross-section data read
''' into it (Process.ReadCrossSectionData), and reads a cross-section file for it.
''' </summary>
Public Class PalCrossSect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by ShowPalette and Nothing before it, which is why FormClosing tests it before removing
    ''' the handler.
    ''' </summary>
    Private oStp As StpData

    Friend WithEvents lblExec As New Label
    Friend WithEvents btnRead As New Button

    Public Sub New()
        Text = "Cross Section"
        FormBorderStyle = FormBorderStyle.SizableToolWindow
        ShowInTaskbar = False
        ClientSize = New Size(280, 70)
        lblExec.Location = New Point(8, 8)
        lblExec.Size = New Size(264, 24)
        btnRead.Text = "Read Cross Section Data ..."
        btnRead.Location = New Point(8, 36)
        btnRead.Width = 264
        Controls.Add(lblExec)
        Controls.Add(btnRead)
    End Sub

    Public Sub ShowPalette(ByRef ctl As CtlSTEPNCExplore)
        oStp = ctl.Data
        ' Each focus change reruns ShowExec, so the label and button follow the focused
        ' workingstep until FormClosing removes this handler.
        AddHandler oStp.FocusOn, AddressOf DoFocusOn
        ShowExec()
        Show(Main.FindForm())
    End Sub

    Public Sub ClosePalette()
        Close()
    End Sub

    Public Function WasVisible(Optional ByVal dflt As Boolean = True) As Boolean
        ' The key is "Forms\Cross Section", from the Text set in the constructor, which is the
        ' same key FormClosing writes.
        Return UserSettings.QueryBoolean("Forms\" & Me.Text, "Shown", dflt)
    End Function

    Private Sub DoFocusOn(ByVal sender As Object, ByVal e As StpData.FocusOnEventArgs)
        ShowExec()
    End Sub

    Private Sub ShowExec()
        Dim nId As Long = oStp.FocusExec
        ' The button is enabled only with data loaded, a nonzero focused exec, and that exec being
        ' a workingstep; the label uses the same test.
        btnRead.Enabled = oStp.HasData() AndAlso nId <> 0 AndAlso oStp.oFind.IsWorkingstep(nId)
        If btnRead.Enabled Then
            lblExec.Text = "Workingstep: " & oStp.oFind.GetExecutableName(nId)
        Else
            lblExec.Text = "No workingstep selected"
        End If
    End Sub

    Private Sub btnRead_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRead.Click
        Dim nId As Long = oStp.FocusExec
        Dim filename As String = String.Empty
        ' Cancelling the file dialog returns before any notification, so nothing is stopped or
        ' reloaded.
        If Not Utilities.GetOpenFile(filename, "*", "Select Cross Section File") Then Return
        ' GeometryChanging comes first so background view jobs stop before the data is read and
        ' the complete reload rebuilds the view.
        oStp.NotifyGeometryChanging(Me)
        oStp.oProcess.ReadCrossSectionData(filename, nId)
        oStp.NotifyCompleteReload(Me, True, True)
    End Sub

    Private Sub PalCrossSect_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If oStp IsNot Nothing Then RemoveHandler oStp.FocusOn, AddressOf DoFocusOn
        ' A palette still visible when closed for any reason other than the user closing it is
        ' recorded as shown.
        UserSettings.SaveBoolean("Forms\" & Me.Text, "Shown", Me.Visible And e.CloseReason <> CloseReason.UserClosing)
        If Me.Visible Then Main.RefreshToolbar()
    End Sub
End Class
