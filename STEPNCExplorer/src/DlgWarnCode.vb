''' <summary>
''' Dialog that loads the "Show Verify Reminder" flag under "CNC Export" into its checkbox, with
''' true as the default when nothing is saved. Clicking OK writes the checkbox state back and closes
''' the dialog.
''' </summary>
Public NotInheritable Class DlgWarnCode

    Private Sub AboutBox1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		chk_show_at_startup.Checked = ShowAtStartup()
	End Sub

	Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
		UserSettings.SaveBoolean("CNC Export", "Show Verify Reminder", chk_show_at_startup.Checked)
		Me.Close()
	End Sub

	Public Function ShowAtStartup() As Boolean
		Return UserSettings.QueryBoolean("CNC Export", "Show Verify Reminder", True)
	End Function
End Class
