''' <summary>
''' Runs feed optimization on one program structure or workingstep held in a shared StpData.
''' Initialize must be called before the dialog is shown: it stores the data and id, shows the
''' item's description, and disables OK when the id is zero or names neither kind of item. OK reads
''' an optional maximum feed, runs the optimizer on the stored id, tells the data to refresh
''' toolpaths, and closes with an OK result.
''' </summary>
Public Class DlgOptimize
    Private oStp As StpData
    Private nId As Long
    Public Sub Initialize(ByVal data As StpData, ByVal wp As Long)
        oStp = data
        nId = wp
        txtWS.Text = "Optimize: " & ExecAsString(oStp, nId)
        txtMaxFeed.Text = ""
        If wp = 0L Then
            Me.OK_Button.Enabled = False
        ElseIf Not oStp.oFind.IsProgramStructure(nId) AndAlso Not oStp.oFind.IsWorkingstep(nId) Then
            Me.OK_Button.Enabled = False
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' An empty box leaves MaxFeed at zero, and zero is what the optimizer receives; only
        ' non-numeric text stops the run.
        Dim MaxFeed As Double = 0
        If Not String.IsNullOrEmpty(txtMaxFeed.Text) Then
            If Double.TryParse(txtMaxFeed.Text, MaxFeed) = False Then
                MessageBox.Show("Maximum feed must be empty or a numeric value", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtMaxFeed.Focus()
                Exit Sub
            End If
        End If

        Me.Cursor = Cursors.WaitCursor
        ' Repaints now so the wait cursor shows before the optimizer call blocks the UI thread.
        Me.Refresh()

        Dim retValue As Long = oStp.oProcess.OptimizeFeedsUsingCrossSectionParameters(nId, MaxFeed, 1L)
        oStp.NotifyToolpathRefresh(Me, True)

        Me.Cursor = Cursors.Default
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
