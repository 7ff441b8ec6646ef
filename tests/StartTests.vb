''' <summary>
''' Starts the application and checks that the main form has explorer data with its finder set up, a
''' title with the expected suffix, and a status label.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub StartShowsMainWithInitializedData()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   Assert.NotNull(m.ctlExplore.Data)
                   Assert.NotNull(m.ctlExplore.Data.oFind)
                   Assert.EndsWith("STEP-NC Machine", m.Text)
                   Assert.Equal("status", m.ctlExplore.StatusLabel.Name)
               End Sub)
    End Sub
End Class
