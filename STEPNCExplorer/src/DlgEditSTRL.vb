''' <summary>
''' Edits one text value tied to an id through oApt. Initialize records the id and, if it is
''' nonzero, loads the current text into txtVal. OK stores the trimmed text, Delete stores an empty
''' string, and both close with an OK result.
''' </summary>
Friend Class DlgEditSTRL
	Inherits System.Windows.Forms.Form
    ' -----------------------------------------------------------------------
    ' local data
    ' -----------------------------------------------------------------------
    Private oStp As StpData
    Private nId As Long
    ' -----------------------------------------------------------------------
    Public Sub Initialize(ByVal data As StpData, ByVal ws As Long)
        oStp = data
        nId = ws
        ' With id 0 nothing is loaded and txtVal keeps its designer text, but OK and Delete still
        ' write using id 0.
        If nId = 0 Then Exit Sub
        txtVal.Text = oStp.oApt.SetNameGetSTRL(nId)
    End Sub
    ' -----------------------------------------------------------------------
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' Trimmed so that leading and trailing spaces are not stored.
        oStp.oApt.SetNameSTRL(nId, txtVal.Text.Trim)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
	Private Sub Delete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        ' Deleting writes an empty string and still returns OK, so the caller sees a change.
        oStp.oApt.SetNameSTRL(nId, "")
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
	End Sub
End Class
