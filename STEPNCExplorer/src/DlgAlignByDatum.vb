' Moves one workpiece so three of its datums line up with three datums on another workpiece.
' Initialize binds the control's data and fills both workpiece lists. It returns False without
' loading the lists when the project has fewer than two workpieces. OK checks both selections,
' then places the workpiece between geometry-changing and geometry-reload notifications, and
' closes with OK.
Option Strict Off
Option Explicit On
Friend Class DlgAlignByDatum
    Inherits System.Windows.Forms.Form
    Dim oCtl As CtlSTEPNCExplore
    Dim oStp As StpData
    Public Function Initialize(ByRef ctl As CtlSTEPNCExplore) As Boolean
        oCtl = ctl
        oStp = ctl.Data
        If oStp.oFind.GetWorkpieceCount() < 2 Then
            MessageBox.Show("The project must contain at least two workpieces to align to each other", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Initialize = False
            Exit Function
        End If
        ' Clears datum text left over from an earlier use of the dialog.
        txtOriginDat.Text = String.Empty
        txtTargetDat.Text = String.Empty
        lstOriginWP.Initialize(oStp)
        lstOriginWP.Text = " - Select Workpiece to Move - "
        lstOriginWP.LoadWorkpieces()
        lstTargetWP.Initialize(oStp)
        lstTargetWP.Text = " - Select Workpiece to Align With - "
        lstTargetWP.LoadWorkpieces()
        Initialize = True
    End Function
    Private Sub Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        ' A SelectedWorkpiece of 0 is treated as no selection.
        If lstOriginWP.SelectedWorkpiece = 0 Then
            MessageBox.Show("Please select a workpiece to move", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            lstOriginWP.Focus()
            Exit Sub
        End If
        ' After trimming, the text must be exactly three characters, so "ABC" passes but "A B C"
        ' (five characters) is rejected.
        If txtOriginDat.Text.Trim().Length <> 3 Then
            MessageBox.Show("Please select a three datums on the part", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtOriginDat.Focus()
            Exit Sub
        End If

        If lstTargetWP.SelectedWorkpiece = 0 Then
            MessageBox.Show("Please select a workpiece to align with", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            lstTargetWP.Focus()
            Exit Sub
        End If
        If txtTargetDat.Text.Trim().Length <> 3 Then
            MessageBox.Show("Please select a three datums to align with", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtTargetDat.Focus()
            Exit Sub
        End If

        ' Refresh lets the wait cursor show before the placement call runs.
        Me.Cursor = Cursors.WaitCursor
        Me.Refresh()

        oStp.NotifyGeometryChanging(Me)
        ' The target workpiece and its datums are passed first, then the workpiece being moved.
        oStp.oTol.WorkpiecePlacementUsingDatum(lstTargetWP.SelectedWorkpiece, txtTargetDat.Text.Trim(), lstOriginWP.SelectedWorkpiece, txtOriginDat.Text.Trim())
        oStp.NotifyGeometryReload(Me, True)

        Me.Cursor = Cursors.Default
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
