''' <summary>
''' Edits the material of a workplan's two executable workpieces: the as-is one in rawparams and the
''' to-be one in wpparams. Initialize must run before the dialog is shown, because it binds both
''' controls to the StpData and to the workpieces found for that workplan. OK writes both controls'
''' edits back and closes with an OK result. Cancel closes without writing anything.
''' </summary>
Friend Class DlgPropsExecWorkpiece
    Inherits System.Windows.Forms.Form
    Private oStp As StpData

    '-----------------------------------------------------------------------------------------------------------------------
    '   Initialize and start it up
    '-----------------------------------------------------------------------------------------------------------------------
    Public Sub Initialize(ByRef data As StpData, Optional ByVal nWP As Long = 0)
        oStp = data
        If (oStp Is Nothing) Then Exit Sub 'internal error

        ' Zero means no workplan was given, so the main workplan is looked up and used in its
        ' place.
        If (nWP = 0) Then nWP = oStp.oFind.GetMainWorkplan

        rawparams.Initialize(data, oStp.oFind.GetExecutableWorkpieceAsIs(nWP))
        wpparams.Initialize(data, oStp.oFind.GetExecutableWorkpieceToBe(nWP))
    End Sub
    '-----------------------------------------------------------------------------------------------------------------------
    '   OK button pressed
    '-----------------------------------------------------------------------------------------------------------------------
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        rawparams.FlushMaterial() 'sets data
        wpparams.FlushMaterial() 'sets data
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
    '-----------------------------------------------------------------------------------------------------------------------
    '   Cancel button pressed
    '-----------------------------------------------------------------------------------------------------------------------
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        ' No flush happens on this path, so any edits made in either control are dropped.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
End Class
