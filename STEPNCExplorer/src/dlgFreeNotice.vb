' Startup notice dialog that keeps one boolean user setting, which decides whether the notice
' appears, and offers shortcuts to the sample files and the online documentation.
Imports System.Windows.Forms

Public NotInheritable Class DlgFreeNotice

    Private Sub AboutBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If nothing has been stored yet, the default of True shows the notice.
        chk_show_at_startup.Checked = UserSettings.QueryBoolean("Free Version", "Show Startup Notice", True)

        If Main.IsPersonalEdition Then
            TitleLabel.Text = TitleLabel.Text + " Personal Edition"
        End If
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        ' Only the OK button saves the checkbox, so closing the dialog any other way discards a
        ' change to it.
        UserSettings.SaveBoolean("Free Version", "Show Startup Notice", chk_show_at_startup.Checked)
        Me.Close()
    End Sub

    Public Function ShowAtStartup() As Boolean
        ' Reads the stored setting rather than the checkbox, so it reflects only what OK last
        ' saved.
        Return UserSettings.QueryBoolean("Free Version", "Show Startup Notice", True)
    End Function

    Private Sub btnSample_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSample.Click
        Me.Close()
        ' The dialog is closed before the sample files are opened.
        Main.OpenSampleFiles()
    End Sub

    Private Sub btnHowto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHowto.Click
        Help.ShowHelp(Me, "http://www.vendor.example/support/stepnc_docs/")
    End Sub
End Class
