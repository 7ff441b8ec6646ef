' Shows the explorer control's current tool position, tool axis, feed, spindle speed and contact
' state in a palette window. ShowPalette calls Initialize, which keeps the control and subscribes
' to its position events. Each PositionChanged event refreshes the text boxes through ShowToolPos,
' and closing the form removes those handlers. Becoming visible restores the saved window layout,
' and being hidden saves it. Closing also records whether the palette should reappear next time.
Imports stepnc

Public Class PalContact

    Private oCtl As CtlSTEPNCExplore    ' STEPNC data control
    Private oStp As StpData
    ''' <summary>
    ''' True while the previous refresh saw a contact. Initialize and closing reset it, so the next
    ''' contact stops the simulation again.
    ''' </summary>
    Private bPriorContact As Boolean

    ''' <summary>
    ''' ShowToolPos does nothing until this runs, because oCtl stays Nothing before then.
    ''' </summary>
    Public Sub Initialize(ByRef ctl As CtlSTEPNCExplore)
        oCtl = ctl
        oStp = ctl.Data
        AddHandler oCtl.PositionChanged, AddressOf ExplorePositionChanged
        AddHandler oCtl.PositionUnknown, AddressOf ExplorePositionUnknown
        bPriorContact = False
    End Sub

    Private Sub DlgFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            RemoveHandler oCtl.PositionChanged, AddressOf ExplorePositionChanged
            RemoveHandler oCtl.PositionUnknown, AddressOf ExplorePositionUnknown
            bPriorContact = False
            PaletteFormClosing(e)


        Catch ex As Exception
        End Try
    End Sub

    Private Sub DlgVisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Visible Then
            ShowToolPos()
        End If
        PaletteVisibleChanged()
    End Sub

    Public Sub ShowToolPos()
        Dim vel, rate, tx, ty, tz, ti, tj, tk, rot, opx, opy, opz As System.Double
        Dim bId As System.Int64

        If Not Visible Then
            Exit Sub 'dont bother updating if not visible
        End If

        If oCtl Is Nothing Then
            Exit Sub
        End If

        ' GetCurrentPos fills every argument by reference. bId and opx, opy, opz are filled but
        ' not displayed.
        Call oCtl.ViewCtl.GetCurrentPos(bId, tx, ty, tz, ti, tj, tk, vel, rate, rot, opx, opy, opz)

        txtXpos.Text = String.Format("{0:0.0###}", tx)
        txtYpos.Text = String.Format("{0:0.0###}", ty)
        txtZpos.Text = String.Format("{0:0.0###}", tz)
        txtIpos.Text = String.Format("{0:0.####}", ti)
        txtJpos.Text = String.Format("{0:0.####}", tj)
        txtKpos.Text = String.Format("{0:0.####}", tk)

        ' rate scales the base velocity. For example, vel 100 with rate 0.5 shows a feed of 50
        ' "(50%)" and a base of 100. A rate of exactly 1 shows the plain feed and "same".
        If rate <> 1 Then
            txtFeed.Text = Utilities.FeedAsString(vel * rate) & " (" & CInt(rate * 100) & "%)"
            txtBase.Text = Utilities.FeedAsString(vel)
        Else
            txtFeed.Text = Utilities.FeedAsString(vel)
            txtBase.Text = "same"
        End If
        txtSpindle.Text = Utilities.SpindleAsString(rot)

        ' Any nonzero id counts as contact and is shown in the text.
        Dim lId As Int64 = oCtl.ViewCtl.GetCurrentContactState()

        If lId <> 0 Then
            txtContact.Text = "CONTACT: " & lId
            txtContact.ForeColor = System.Drawing.Color.Red
            ' A contact that lasts over several refreshes calls DoMoveSim(False) only on the first
            ' one. A refresh with no contact clears the flag again.
            If Not bPriorContact Then
                'only do it once, first instance of CONTACT
                Call oCtl.DoMoveSim(False)
            End If
            bPriorContact = True
        Else
            txtContact.Text = "No"
            txtContact.ForeColor = System.Drawing.SystemColors.ControlText
            bPriorContact = False
        End If
    End Sub

    Public Sub ClearPos()
        txtXpos.Text = "0.0"
        txtYpos.Text = "0.0"
        txtZpos.Text = "0.0"
        txtIpos.Text = "0"
        txtJpos.Text = "0"
        txtKpos.Text = "1"
        txtFeed.Text = "- -"
        txtSpindle.Text = "- -"
        txtContact.Text = "- -"
    End Sub

    Private Sub ExplorePositionChanged(ByVal sender As Object)
        ShowToolPos()
    End Sub

    Private Sub ExplorePositionUnknown(ByVal sender As Object)
    End Sub

#Region "Shown/hidden management"

    Public Sub ShowPalette(ByRef ctl As CtlSTEPNCExplore)
        Initialize(ctl)
        Me.Show(Main.FindForm())
    End Sub

    Public Sub ClosePalette()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reads the flag that PaletteFormClosing saves under a key built from the form caption. dflt
    ''' applies when nothing has been stored.
    ''' </summary>
    Public Function WasVisible(Optional ByVal dflt As Boolean = True) As Boolean
        Return UserSettings.QueryBoolean("Forms\" & Me.Text, "Shown", dflt)

    End Function

    Private Sub PaletteVisibleChanged()
        If DesignMode Then
            Exit Sub
        End If

        If Visible Then
            Call Utilities.RestoreFormLayout(Me)
        Else
            Call Utilities.SaveFormLayout(Me)
        End If

    End Sub

    Private Sub PaletteFormClosing(ByVal e As System.Windows.Forms.FormClosingEventArgs)
        If DesignMode Then
            Exit Sub
        End If

        ' The flag is saved as true only when the form is visible and is closed for a reason other
        ' than the user, such as application shutdown. A palette the user closed therefore stays
        ' closed.
        UserSettings.SaveBoolean("Forms\" & Me.Text, "Shown", Visible And (e.CloseReason <> CloseReason.UserClosing))

        If Visible Then
            Call Utilities.SaveFormLayout(Me)
            Main.RefreshToolbar()
        End If
    End Sub

#End Region

End Class
