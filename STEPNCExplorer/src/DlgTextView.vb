''' <summary>
''' Modeless window that shows a text file, such as the setup sheet, read-only.
''' </summary>
Public Class DlgTextView
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtView As New TextBox

    Public Sub New()
        Text = "Setup Sheet"
        Size = New Size(640, 480)
        txtView.Multiline = True
        txtView.ReadOnly = True
        txtView.ScrollBars = ScrollBars.Both
        txtView.WordWrap = False
        txtView.Font = New Font(FontFamily.GenericMonospace, 9)
        txtView.Dock = DockStyle.Fill
        Controls.Add(txtView)
    End Sub

    Public Sub DisplayFile(ByVal strFile As String)
        txtView.Text = System.IO.File.ReadAllText(strFile)
        txtView.Select(0, 0)
    End Sub
End Class
