' Records a region of the screen into an AVI file through AviWrite, with all state held in
' module-level fields. CapInitialize opens the file, asks for options, fixes the frame size from
' the target control and builds a title-card image. StartRecord and StopRecord then switch
' recording on and off. In live mode a timer grabs frames at the chosen rate through Record_Tick.
' Otherwise the caller pushes each frame with RecordFrame. For about the first second of video,
' the title card is drawn over the captured frames. CapClose stops recording and closes the file.
Imports System.Drawing.Imaging

Module ScreenCap

    ''' <summary>
    ''' Nothing means no movie is open, and StartRecord then ignores the request.
    ''' </summary>
    Private m_capavi As AviWrite = Nothing
    Private m_capimg As Bitmap
    Private m_capctl As Control
    Private WithEvents m_timer As New Timer

    Private m_titleimg As Bitmap
    ''' <summary>
    ''' The number of leading frames that carry the title card, set in CapInitialize to one second's
    ''' worth of frames.
    ''' </summary>
    Private m_titlecount As Integer

    Private bRec As Boolean = False
    Private bLive As Boolean = False

    Public File As String = "capture.avi"
    Public Title As String = "Machining Simulation"
    Public TitleStamp As Boolean = True
    Public FPS As Double = 15

    Public Enum TargetType
        Desktop
        MainWindow
        Control
    End Enum

    ''' <summary>
    ''' With no control set the target is the desktop. A control without a parent counts as the main
    ''' window.
    ''' </summary>
    Public Function Target() As TargetType
        If m_capctl Is Nothing Then
            Return TargetType.Desktop
        End If

        If m_capctl.Parent Is Nothing Then
            Return TargetType.MainWindow
        End If

        Return TargetType.Control
    End Function

    Public Sub TargetControl(ByVal ctl As Control)
        m_capctl = ctl
    End Sub

    'Capture the entire desktop.  This could be a multiscreen environment...
    Private Function GetRootImage() As Bitmap
        Dim cap As Bitmap
        Dim g As Graphics

        cap = New Bitmap(My.Computer.Screen.Bounds.Width, My.Computer.Screen.Bounds.Height, PixelFormat.Format24bppRgb)
        g = Graphics.FromImage(cap)
        g.CopyFromScreen(My.Computer.Screen.Bounds.X, My.Computer.Screen.Bounds.Y, 0, 0, Screen.PrimaryScreen.Bounds.Size, CopyPixelOperation.SourceCopy)
        g.Dispose()
        Return cap
    End Function


    Private Sub GrabScreen(ByVal cap As Bitmap)
        Dim g As Graphics

        g = Graphics.FromImage(cap)
        ' A top-level form's Location is already in screen coordinates. A child control needs
        ' PointToScreen to find its screen position.
        If (m_capctl.Parent Is Nothing) Then 'root level form
            g.CopyFromScreen(m_capctl.Location, Point.Empty, m_capctl.Size, CopyPixelOperation.SourceCopy)
        Else
            g.CopyFromScreen(m_capctl.PointToScreen(Point.Empty), Point.Empty, m_capctl.Size, CopyPixelOperation.SourceCopy)
        End If
        g.Dispose()
    End Sub

    Public Property Recording() As Boolean
        Get
            Return bRec
        End Get
        Set(ByVal value As Boolean)
            ' Setting True has no effect until CapInitialize has opened a movie, because
            ' StartRecord returns early.
            If value Then
                StartRecord()
            Else
                StopRecord()
            End If
        End Set
    End Property

    Public Property Live() As Boolean
        Get
            Return bLive
        End Get
        Set(ByVal value As Boolean)
            ' Only takes effect the next time StartRecord runs, since only StartRecord starts the
            ' timer.
            bLive = value
        End Set
    End Property

    Public Sub RecordFrame()
        If bRec And Not bLive Then
            GrabScreen(m_capimg)
            ' Before the title length is reached, one call writes m_titlecount copies of the
            ' titled frame at once. At 15 fps that is 15 identical frames, so later calls go
            ' straight to plain frames.
            If m_capavi.CountFrames() < m_titlecount Then
                Dim g As Graphics
                g = Graphics.FromImage(m_capimg)
                g.CompositingMode = Drawing2D.CompositingMode.SourceOver

                g.DrawImage(m_titleimg, 0, 0)
                g.Dispose()
                m_capavi.AddMultipleFrames(m_capimg, m_titlecount)
            Else
                m_capavi.AddFrame(m_capimg)
                Dim sec As Integer = m_capavi.Seconds()
                ' Shows the elapsed time as minutes and seconds; 125 seconds shows as " 2:05 ".
                Main.CapStatus(String.Format(" {0:0}:{1:00} ", sec \ 60, sec Mod 60))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Unlike RecordFrame, this overlays the title on each live frame one at a time until the frame
    ''' count reaches m_titlecount.
    ''' </summary>
    Private Sub Record_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_timer.Tick
        If Not m_capavi Is Nothing Then
            GrabScreen(m_capimg)

            If m_capavi.CountFrames() < m_titlecount Then
                Dim g As Graphics
                g = Graphics.FromImage(m_capimg)
                g.CompositingMode = Drawing2D.CompositingMode.SourceOver

                g.DrawImage(m_titleimg, 0, 0)
                g.Dispose()
            End If

            m_capavi.AddFrame(m_capimg)
            Dim sec As Integer = m_capavi.Seconds()
            Main.CapStatus(String.Format(" {0:0}:{1:00} ", sec \ 60, sec Mod 60))
        End If
    End Sub

    Public Function CapInitialize() As Boolean
        Dim [Resume] As Boolean = True
        ' Keeps trying to create the AVI file for as long as the user picks Retry, and returns
        ' False on Cancel.
        While [Resume]
            Try
                [Resume] = False
                m_capavi = New AviWrite(File)
            Catch ex As Exception
                If MessageBox.Show("Could not open " & File & " for writing. (open in another application?)" & Environment.NewLine & ex.Message, _
                                         "Error Opening Movie File", MessageBoxButtons.RetryCancel, MessageBoxIcon.Stop) = DialogResult.Retry Then
                    [Resume] = True
                Else
                    Return False
                End If
            End Try
        End While

        Dim opts As New DlgAviOpts(Main.ctlExplore.Data, FPS)

        If opts.ShowDialog(Main.FindForm) <> DialogResult.OK Then
            opts.Dispose()
            CapClose()
            Return False
        End If
        FPS = opts.Framerate()
        Title = opts.TitleText()
        TitleStamp = opts.TitleStamp()
        opts.Dispose()

        ' With no target chosen, the main form is captured.
        If m_capctl Is Nothing Then
            m_capctl = Main
        End If

        ' The video stream takes its frame size from this bitmap, so the capture size is fixed
        ' here. The 24bpp format matches GetRootImage.
        m_capimg = New Bitmap(m_capctl.Width, m_capctl.Height, PixelFormat.Format24bppRgb)

        Try
            m_capavi.DefaultVidOpts(FPS)
            m_capavi.CreateVideoStream(FPS, m_capimg)
        Catch e As Exception
            MessageBox.Show(e.Message, _
                    "Error Opening Movie File", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return False
        End Try

        ' Assigning to an Integer rounds the value, so 12.5 fps gives 12 title frames.
        m_titlecount = FPS * 1.0

        ' The 32bpp ARGB bitmap starts fully transparent, so drawing it with SourceOver lays only
        ' the text over the captured frame. AddTitleCard sizes its text from m_capimg, so that
        ' bitmap must exist first.
        m_titleimg = New Bitmap(m_capctl.Width, m_capctl.Height, PixelFormat.Format32bppArgb)
        AddTitleCard(m_titleimg)
        Return True
    End Function

    ''' <summary>
    ''' Does only the StopRecord part when no movie is open.
    ''' </summary>
    Public Sub CapClose()
        'If User quits without stopping the recording.
        StopRecord()
        If Not m_capavi Is Nothing Then
            m_capavi.Close()
            m_capavi = Nothing
        End If
    End Sub

    Private Sub AddTitleCard(ByVal cap As Bitmap)
        Dim g As Graphics = Graphics.FromImage(cap)
        Dim titleoffset As Integer = 2
        ' Font sizes scale with the frame height: a 600-pixel frame gives a 40 px title and 30 px
        ' secondary text.
        Dim titlefont As New Font("Arial", m_capimg.Height / 15, FontStyle.Bold, GraphicsUnit.Pixel)
        Dim datefont As New Font("Arial", m_capimg.Height / 20, FontStyle.Bold, GraphicsUnit.Pixel)

        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit

        Dim rect As RectangleF
        Dim msg As String
        Dim size As SizeF

        'Center the message, first drop shadow, then the text
        msg = Title
        rect = New RectangleF(0, m_capimg.Height / 10, m_capimg.Width, m_capimg.Height / 2)
        size = g.MeasureString(msg, titlefont, rect.Size)
        'draw the drop shadow 
        rect.X += titleoffset
        rect.Y += titleoffset
        g.DrawString(msg, titlefont, Drawing.Brushes.Black, rect)
        'draw the text
        rect.X -= titleoffset
        rect.Y -= titleoffset
        g.DrawString(msg, titlefont, Drawing.Brushes.White, rect)

        'Center the message, first drop shadow, then the text
        If (TitleStamp) Then
            msg = String.Format("{0:yyyy'-'MM'-'dd'  'HH':'mm}", DateTime.Now)
            ' Places the date stamp below the measured title height plus one twentieth of the
            ' frame height.
            rect.Y = rect.Y + size.Height + m_capimg.Height / 20
            rect.Height = m_capimg.Height / 4
            'draw the drop shadow
            rect.X += titleoffset
            rect.Y += titleoffset
            g.DrawString(msg, datefont, Drawing.Brushes.Black, rect)
            'draw the text
            rect.X -= titleoffset
            rect.Y -= titleoffset
            g.DrawString(msg, datefont, Drawing.Brushes.White, rect)
        End If

        msg = String.Format("{0} v{1}.{2:0}", My.Application.Info.ProductName, My.Application.Info.Version.Major, My.Application.Info.Version.Minor)
        size = g.MeasureString(msg, datefont, m_capimg.Width)
        Dim x As Single, y As Single
        x = (m_capimg.Width - size.Width) / 2
        ' Centres the product line vertically in the bottom third of the frame. For H = 600 and a
        ' text height of 30, y = (200 − 30) / 2 + 400 = 485.
        y = (m_capimg.Height / 3 - size.Height) / 2 + 2 * m_capimg.Height / 3

        g.DrawString(msg, datefont, Drawing.Brushes.Black, x + titleoffset, y + titleoffset)
        g.DrawString(msg, datefont, Drawing.Brushes.White, x, y)

        msg = "www.vendor.example"
        y = y + size.Height
        size = g.MeasureString(msg, datefont, m_capimg.Width)
        x = (m_capimg.Width - size.Width) / 2

        g.DrawString(msg, datefont, Drawing.Brushes.Black, x + titleoffset, y + titleoffset)
        g.DrawString(msg, datefont, Drawing.Brushes.White, x, y)
    End Sub

    Public Sub StartRecord()
        If (m_capavi Is Nothing) Then Return

        bRec = True
        If bLive Then
            If (FPS = 0) Then
                m_timer.Interval = 1000
            Else
                ' At 15 fps the interval is CInt(66.67), which is 67 ms. A zero FPS falls back to
                ' one frame per second so that there is no division by zero.
                m_timer.Interval = CInt(1000 / FPS)
            End If
            m_timer.Start()
        End If
    End Sub
    ''' <summary>
    ''' Stopping the timer is harmless when it was never started, so this also serves non-live
    ''' recording.
    ''' </summary>
    Public Sub StopRecord()
        bRec = False
        m_timer.Stop()
    End Sub

End Module
