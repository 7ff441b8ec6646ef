Imports System.Reflection
Imports STEPNCLib

Public NotInheritable Class DlgAbout

    Private Sub AboutBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set the title of the form.
        Dim applicationTitle As String
        ' When no title is set, the assembly name without its extension is used instead.
        If (Not String.IsNullOrEmpty(My.Application.Info.Title)) Then
            applicationTitle = My.Application.Info.Title
        Else
            applicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = String.Format("About {0}", applicationTitle)
        ' Initialize all of the text displayed on the About Box.
        Me.txtProduct.Text = My.Application.Info.ProductName
        ' The personal edition hides the license box, though its text is still filled below.
        If Main.IsPersonalEdition Then
            Me.txtProduct.Text &= " Personal Edition"
            tbLicense.Visible = False
        End If
        Me.txtVersion.Text = String.Format("Version {0}.{1}", My.Application.Info.Version.Major, My.Application.Info.Version.Minor)
        Me.tbCopyright.Text = My.Application.Info.Copyright & " by " & My.Application.Info.CompanyName
        Me.tbCopyright.AppendText(vbCrLf)
        Me.tbCopyright.AppendText(vbCrLf)
        Me.tbCopyright.AppendText(My.Application.Info.Trademark)
        Me.tbCopyright.AppendText(vbCrLf)
        Me.tbCopyright.AppendText(vbCrLf)
        Me.tbCopyright.AppendText("For the latest updates and information, visit us on the web at www.drabetro.com")

        ' display certification information
        Dim sys As New StepncSystem
        tbLicense.Text = "Licensed To:" & vbCrLf
        ' Owner and company are read only when a key is present; otherwise a fixed message follows
        ' the heading.
        If sys.GetKeyPresent() Then
            tbLicense.AppendText(sys.GetKeyOwner() & vbCrLf)
            tbLicense.AppendText(sys.GetKeyCompany())
        Else
            tbLicense.AppendText("Machining Partner (no key present)")
        End If
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

End Class
