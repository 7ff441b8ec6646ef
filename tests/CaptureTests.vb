''' <summary>
''' Movie capture from the status bar's menu (Main's cap_* handlers, ScreenCap, AviWrite): the AVI
''' written is read back from its headers, index and frames.
''' </summary>
Public Class CaptureTests
    <Fact>
    Public Sub LiveCaptureOfMainWindowHoldsTitleAndCapturedFrames()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   OnScreen(m)
                   Dim path = NewPath("live")
                   UI.Click(m, "cap_winmain")
                   UI.Answering(Answer(path, "10"), Sub() UI.Click(m, "cap_dolive"))
                   Assert.True(m.cap_go.Visible)
                   UI.Click(m, "cap_go")
                   Assert.True(ScreenCap.Recording)
                   WaitFor(Function() FramesWritten(path) >= 14)
                   UI.Click(m, "cap_stop")
                   Assert.False(m.cap_go.Visible)

                   Dim avi = New Avi(path)
                   Assert.Equal(m.Size, avi.Size)
                   Assert.Equal(10.0, avi.Fps)
                   Assert.True(avi.Frames >= 14)
                   ' The first second (10 frames) carries the title card; the frames after it show the window alone.
                   Assert.NotEqual(avi.Frame(9), avi.Frame(10))
                   Assert.Equal(avi.Frame(10), avi.Frame(avi.Frames - 1))
               End Sub)
    End Sub

    <Fact>
    Public Sub CaptureOf3DViewPerMoveTakesAFrameEachSimulationStep()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   OnScreen(m)
                   m.OpenFile(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(CaptureTests).Assembly.Location), "samples", "bracket.stpnc"))
                   Dim path = NewPath("moves")
                   UI.Click(m, "cap_winmodel")
                   UI.Answering(Answer(path, "5"), Sub() UI.Click(m, "cap_domoves"))
                   Assert.True(ScreenCap.Recording)
                   UI.Click(m.ctlExplore, "cmd_play")
                   Assert.True(m.ctlExplore.MoveSimRunning())
                   WaitFor(Function() Not m.ctlExplore.MoveSimRunning())
                   UI.Click(m, "cap_stop")

                   Dim avi = New Avi(path)
                   Assert.Equal(m.ctlExplore.ViewCtl.Size, avi.Size)
                   ' One frame a step through the four workingsteps with tool paths; the first carries
                   ' the title for a second (5 frames).
                   Assert.Equal(5 + 3, avi.Frames)
               End Sub)
    End Sub

    <Fact>
    Public Sub PausedLiveCaptureAddsNoFramesUntilItGoesOn()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   OnScreen(m)
                   Dim path = NewPath("pause")
                   UI.Answering(Answer(path, "20"), Sub() UI.Click(m, "cap_dolive"))
                   UI.Click(m, "cap_go")
                   WaitFor(Function() FramesWritten(path) >= 3)
                   UI.Click(m, "cap_go")
                   Assert.False(ScreenCap.Recording)
                   Dim paused = FramesWritten(path)
                   Dim until = DateTime.Now.AddMilliseconds(500)
                   While DateTime.Now < until
                       Application.DoEvents()
                   End While
                   Assert.Equal(paused, FramesWritten(path))
                   UI.Click(m, "cap_go")
                   WaitFor(Function() FramesWritten(path) >= paused + 3)
                   UI.Click(m, "cap_stop")
                   Assert.True(New Avi(path).Frames >= paused + 3)
               End Sub)
    End Sub

    <Fact>
    Public Sub MovieFileThatCannotBeWrittenShowsTheProgramsMessage()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   ' No file can be made in /proc.
                   UI.Answering(Answer("/proc/capture.avi", "10"), Sub() UI.Click(m, "cap_dolive"))
                   Assert.Equal("Error Opening Movie File", Shown)
                   Assert.False(m.cap_go.Visible)
                   Assert.False(m.cap_stop.Visible)

                   ' Cancelled movie options leave the file free: a capture to it goes on.
                   Dim path = NewPath("again"), again = Answer(path, "10")
                   UI.Answering(Sub(f)
                                    If TypeOf f Is DlgAviOpts Then UI.Click(f, "Cancel_Button") Else again(f)
                                End Sub, Sub() UI.Click(m, "cap_dolive"))
                   Assert.False(m.cap_go.Visible)
                   ' The save dialog asks to replace the file the cancelled capture made.
                   UI.Answering(Sub(f)
                                    If f.GetType().Name = "MessageBoxForm" AndAlso f.Text <> "Error Opening Movie File" Then UI.Choosing("OK")(f) Else again(f)
                                End Sub, Sub() UI.Click(m, "cap_dolive"))
                   Assert.Null(Shown)
                   Assert.True(m.cap_go.Visible)
                   UI.Click(m, "cap_stop")
                   Assert.Equal(0, New Avi(path).Frames)
               End Sub)
    End Sub

    ''' <summary>Only what lies on the screen can be grabbed: the window goes to its top left corner.</summary>
    Private Shared Sub OnScreen(ByVal m As Form)
        Dim b = Screen.PrimaryScreen.Bounds
        m.SetBounds(b.X, b.Y, Math.Min(m.Width, b.Width), Math.Min(m.Height, b.Height))
        Application.DoEvents()
    End Sub

    ''' <summary>Number of frame chunks in the file so far (the writer adds them as they come).</summary>
    Private Shared Function FramesWritten(ByVal path As String) As Integer
        Dim len = New FileInfo(path).Length
        If len <= 224 Then Return 0
        Using s As New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Dim b(223) As Byte
            s.Read(b, 0, 224)
            Return CInt((len - 224) \ (BitConverter.ToInt32(b, 192) + 8))
        End Using
    End Function

    Private Shared Function NewPath(ByVal name As String) As String
        Return IO.Path.Combine(IO.Path.GetTempPath(), "capture_" & name & "_" & Guid.NewGuid().ToString("N") & ".avi")
    End Function

    ''' <summary>Pumps the program's messages (its timers) until the condition holds, for 20 s at most.</summary>
    Private Shared Sub WaitFor(ByVal cond As Func(Of Boolean))
        Dim until = DateTime.Now.AddSeconds(20)
        While Not cond() AndAlso DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        End While
        Assert.True(cond())
    End Sub

    ''' <summary>
    ''' Answers the dialogs of a capture command: the save dialog gets the path, the movie options
    ''' get the frame rate and OK; the program's message is cancelled and its caption kept in Shown.
    ''' </summary>
    Private Shared Function Answer(ByVal path As String, ByVal fps As String) As Action(Of Form)
        Shown = Nothing
        Return Sub(f As Form)
                   If TypeOf f Is DlgAviOpts Then
                       UI.AllControls(f).First(Function(c) c.Name = "txtFPS").Text = fps
                       UI.Click(f, "OK_Button")
                   ElseIf f.GetType().Name = "MessageBoxForm" Then
                       Shown = f.Text
                       UI.Choosing("Cancel")(f)
                   Else
                       UI.Choosing(path)(f)
                   End If
               End Sub
    End Function
    Private Shared Shown As String

    ''' <summary>
    ''' An AVI file read back: checks that its RIFF and list sizes, header counts and index agree with
    ''' the frame chunks it holds, and gives its size, rate and frames. The file is removed once read.
    ''' </summary>
    Private Class Avi
        Public Size As Drawing.Size
        Public Fps As Double
        Public Frames As Integer
        Private ReadOnly data() As Byte
        Private ReadOnly starts As New List(Of Integer)

        Public Sub New(ByVal path As String)
            data = IO.File.ReadAllBytes(path)
            IO.File.Delete(path)
            Assert.Equal("RIFF", Cc(0))
            Assert.Equal(data.Length - 8, Int(4))
            Assert.Equal("AVI ", Cc(8))
            Assert.Equal("avih", Cc(24))
            Assert.Equal("strh", Cc(100))
            Assert.Equal("vids", Cc(108))
            Frames = Int(48)
            Size = New Drawing.Size(Int(64), Int(68))
            Fps = Int(132) / Int(128)
            Assert.Equal(Frames, Int(140))
            Assert.Equal(24, BitConverter.ToInt16(data, 172 + 14))
            Assert.Equal("movi", Cc(220))
            Dim p = 224
            Dim moviEnd = 220 + Int(216)
            While p < moviEnd
                Assert.Equal("00db", Cc(p))
                starts.Add(p + 8)
                p += 8 + Int(p + 4)
            End While
            Assert.Equal(Frames, starts.Count)
            Assert.Equal("idx1", Cc(p))
            Assert.Equal(Frames * 16, Int(p + 4))
            Assert.Equal(data.Length, p + 8 + Frames * 16)
        End Sub

        ''' <summary>A frame's pixels above the status bar, where the time runs (the bottom 60 rows).</summary>
        Public Function Frame(ByVal i As Integer) As String
            Dim skip = 60 * ((Size.Width * 3 + 3) And Not 3)
            Return Convert.ToBase64String(data, starts(i) + skip, Int(starts(i) - 4) - skip)
        End Function

        Private Function Cc(ByVal at As Integer) As String
            Return Text.Encoding.ASCII.GetString(data, at, 4)
        End Function
        Private Function Int(ByVal at As Integer) As Integer
            Return BitConverter.ToInt32(data, at)
        End Function
    End Class
End Class
