''' <summary>
''' Splash and About window. The constructor loads the splash bitmap and sets one key color on both
''' the bitmap and the form's TransparencyKey. The Load handler fills the version placeholders in
''' the Version label and shows edition or key-owner details. DoAbout shows the form on top, and a
''' click only hides it, so the same instance can be shown again.
''' </summary>
Public NotInheritable Class Splash

    Private Sub SplashScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim key As STEPNCLib.StepncSystem = New STEPNCLib.StepncSystem

        'Set version
        Version.Text = String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor)

        'adjust size to match image
        Me.Size = New Size(Me.BackgroundImage.Size.Width, Me.BackgroundImage.Size.Height)
        Dim sUser As String
        Dim sComp As String
        sUser = ""
        sComp = ""

        ' The key is queried only outside the personal edition; without a key, fixed placeholder
        ' texts are shown.
        If (Main.IsPersonalEdition) Then
            LicLabel.Text = "Personal Edition"
            txtOwner.Text = ""
            txtCompany.Text = ""
        Else
            If (key.GetKeyPresent()) Then
                txtOwner.Text = key.GetKeyOwner()
                txtCompany.Text = key.GetKeyCompany()
            Else
                txtOwner.Text = "Machining Partner"
                txtCompany.Text = "No key present"
            End If
        End If
    End Sub

    Public Sub DoAbout()
        Me.TopMost = True
        Me.Show()
    End Sub

    Private Sub Splash_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        Me.Hide()
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Turn the clear color into a transparent color
        Dim bmTmp As Bitmap = My.Resources.splash_v6

        bmTmp.MakeTransparent(Color.FromArgb(0, 0, 255, 0))

        Me.BackgroundImage = bmTmp
        Me.TransparencyKey = Color.FromArgb(0, 0, 255, 0)
    End Sub

End Class
