''' <summary>
''' Edits the material of one workpiece through the wpparams control. Initialize must run before the
''' dialog is shown, to bind the control to the StpData. OK writes the edit back and closes with an
''' OK result, while Cancel closes without writing.
''' </summary>
Friend Class DlgPropsWorkpiece
    Inherits System.Windows.Forms.Form
    Private oStp As StpData

    '-----------------------------------------------------------------------------------------------------------------------
    '   Initialize and start it up
    '-----------------------------------------------------------------------------------------------------------------------
    Public Sub Initialize(ByRef data As StpData, Optional ByVal nWP As Long = 0)
        oStp = data
        If (oStp Is Nothing) Then Exit Sub 'internal error

        ' nWP reaches the control unchanged. The default 0 is passed as it is, rather than being
        ' resolved to the main workplan as the executable-workpiece dialog does.
        wpparams.Initialize(data, nWP)
    End Sub
    '-----------------------------------------------------------------------------------------------------------------------
    '   OK button pressed
    '-----------------------------------------------------------------------------------------------------------------------
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        wpparams.FlushMaterial()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
    '-----------------------------------------------------------------------------------------------------------------------
    '   Cancel button pressed
    '-----------------------------------------------------------------------------------------------------------------------
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        ' No flush is done here, so the control's edits are discarded.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
End Class
