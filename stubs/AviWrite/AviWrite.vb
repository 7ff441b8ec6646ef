' Stand-in for the AVI movie writer (AviWrite) that the screen-capture module records into; it is not
' in the tree and no served package provides it here. See README.md ("Stand-ins").
' This one writes a plain AVI 1.0 file: RIFF 'AVI ' with hdrl (avih, one strl of strh 'vids'/'DIB '
' and a 24-bit BITMAPINFOHEADER), a 'movi' list of uncompressed '00db' frames and an 'idx1' index.
' Frames are written as they come; Close() writes the index and patches the header counts.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Text

Public Class AviWrite
    ' Bytes from the start of the file to the first frame chunk: RIFF header (12), hdrl list (8 + 192),
    ' movi list header (12): 224. The 'movi' fourcc, which idx1 offsets count from, sits at 220.
    Private Const MoviFourcc As Integer = 220

    Private m_out As FileStream
    Private m_bw As BinaryWriter
    Private m_fps As Double = 15
    Private m_frames As Integer
    Private m_width As Integer
    Private m_height As Integer
    Private m_frameBytes As Integer      ' size of one '00db' chunk's data
    Private m_frame As Bitmap            ' 24-bit frame of the stream's size, for scaled images
    Private m_row() As Byte

    ' Creates (or empties) the file; a path that cannot be written throws here.
    Public Sub New(ByVal file As String)
        m_out = New FileStream(file, FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
        m_bw = New BinaryWriter(m_out, Encoding.ASCII)
    End Sub

    Public Sub DefaultVidOpts(ByVal fps As Double)
        SetRate(fps)
    End Sub

    ' Frame size comes from the first bitmap; the headers are written now, with counts of zero.
    Public Sub CreateVideoStream(ByVal fps As Double, ByVal img As Bitmap)
        If m_out Is Nothing Then Throw New InvalidOperationException("The movie file is closed.")
        If m_frame IsNot Nothing Then Throw New InvalidOperationException("The video stream already exists.")
        SetRate(fps)
        m_width = img.Width
        m_height = img.Height
        Dim stride As Integer = (m_width * 3 + 3) And Not 3
        m_frameBytes = stride * m_height
        ReDim m_row(stride - 1)
        m_frame = New Bitmap(m_width, m_height, PixelFormat.Format24bppRgb)
        WriteHeaders()
    End Sub

    Public Sub AddFrame(ByVal img As Bitmap)
        AddMultipleFrames(img, 1)
    End Sub

    ' The image is turned into one 24-bit bottom-up DIB and written count times.
    Public Sub AddMultipleFrames(ByVal img As Bitmap, ByVal count As Integer)
        If m_out Is Nothing Then Throw New InvalidOperationException("The movie file is closed.")
        If m_frame Is Nothing Then CreateVideoStream(m_fps, img)
        ' A frame of the stream's size is read as it is (LockBits converts the pixel format; Mono cannot
        ' draw from 16bpp); another size is drawn scaled onto the stream's frame.
        Dim src As Bitmap = img
        If img.Width <> m_width OrElse img.Height <> m_height Then
            Using g As Graphics = Graphics.FromImage(m_frame)
                g.CompositingMode = CompositingMode.SourceCopy
                g.InterpolationMode = InterpolationMode.HighQualityBicubic
                g.DrawImage(img, New Rectangle(0, 0, m_width, m_height))
            End Using
            src = m_frame
        ElseIf Type.GetType("Mono.Runtime") IsNot Nothing AndAlso Image.GetPixelFormatSize(img.PixelFormat) = 16 Then
            ' Mono's LockBits copies 16bpp bytes unconverted; its GetPixel reads them right.
            For y As Integer = 0 To m_height - 1
                For x As Integer = 0 To m_width - 1
                    m_frame.SetPixel(x, y, img.GetPixel(x, y))
                Next
            Next
            src = m_frame
        End If

        Dim data As BitmapData = src.LockBits(New Rectangle(0, 0, m_width, m_height), _
                                              ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)
        Dim pixels(m_frameBytes - 1) As Byte
        Try
            ' DIB rows run bottom-up, each padded to 4 bytes (the padding stays zero).
            For y As Integer = 0 To m_height - 1
                Dim p As IntPtr = New IntPtr(data.Scan0.ToInt64() + CLng(m_height - 1 - y) * data.Stride)
                Runtime.InteropServices.Marshal.Copy(p, m_row, 0, m_width * 3)
                Buffer.BlockCopy(m_row, 0, pixels, y * m_row.Length, m_row.Length)
            Next
        Finally
            src.UnlockBits(data)
        End Try

        For i As Integer = 1 To count
            ' AVI 1.0 sizes are 32-bit: frames that would pass 4 GB (with their index) are dropped.
            If m_out.Position + 16L + m_frameBytes + 16L * (m_frames + 1) > UInteger.MaxValue Then Exit For
            WriteFourcc("00db")
            m_bw.Write(CUInt(m_frameBytes))
            m_bw.Write(pixels)
            m_frames += 1
        Next
    End Sub

    Public Function CountFrames() As Integer
        Return m_frames
    End Function

    ' Whole seconds of movie written so far.
    Public Function Seconds() As Integer
        Return CInt(Math.Floor(m_frames / m_fps))
    End Function

    ' Appends the index, patches the sizes and counts, and closes the file. A second call does nothing.
    Public Sub Close()
        If m_out Is Nothing Then Return
        Try
            If m_frame IsNot Nothing Then
                m_out.Seek(0, SeekOrigin.End)
                Dim moviEnd As Long = m_out.Position
                WriteFourcc("idx1")
                m_bw.Write(CUInt(16 * m_frames))
                For i As Integer = 0 To m_frames - 1
                    WriteFourcc("00db")
                    m_bw.Write(&H10UI)                                   ' AVIIF_KEYFRAME
                    m_bw.Write(CUInt(4 + CLng(i) * (8 + m_frameBytes)))  ' from the 'movi' fourcc
                    m_bw.Write(CUInt(m_frameBytes))
                Next
                Dim fileEnd As Long = m_out.Position
                m_out.Seek(0, SeekOrigin.Begin)
                WriteHeaders()
                m_out.Seek(4, SeekOrigin.Begin)
                m_bw.Write(CUInt(fileEnd - 8))                          ' RIFF size
                m_out.Seek(MoviFourcc - 4, SeekOrigin.Begin)
                m_bw.Write(CUInt(moviEnd - MoviFourcc))                 ' movi LIST size
                m_frame.Dispose()
                m_frame = Nothing
            End If
            m_bw.Flush()
        Finally
            m_out.Dispose()
            m_out = Nothing
        End Try
    End Sub

    ' A rate of zero or less is taken as one frame a second, as the capture timer does.
    Private Sub SetRate(ByVal fps As Double)
        m_fps = If(fps > 0, fps, 1.0)
    End Sub

    Private Sub WriteFourcc(ByVal cc As String)
        m_bw.Write(Encoding.ASCII.GetBytes(cc))
    End Sub

    ' Everything before the first frame, HeaderSize bytes; the RIFF and movi sizes are patched by Close.
    Private Sub WriteHeaders()
        ' rate / scale = fps, with scale the smallest power of ten that makes rate whole.
        Dim scale As UInteger = 1
        While scale < 1000000UI AndAlso Math.Abs(m_fps * scale - Math.Round(m_fps * scale)) > 0.000001
            scale *= 10UI
        End While
        Dim rate As UInteger = CUInt(Math.Round(m_fps * scale))

        WriteFourcc("RIFF") : m_bw.Write(0UI) : WriteFourcc("AVI ")
        WriteFourcc("LIST") : m_bw.Write(192UI) : WriteFourcc("hdrl")

        WriteFourcc("avih") : m_bw.Write(56UI)
        m_bw.Write(CUInt(Math.Round(1000000.0 / m_fps)))             ' microseconds per frame
        m_bw.Write(CUInt(Math.Min(UInteger.MaxValue, Math.Ceiling(m_frameBytes * m_fps)))) ' max bytes/s
        m_bw.Write(0UI)                                              ' padding granularity
        m_bw.Write(&H10UI)                                           ' AVIF_HASINDEX
        m_bw.Write(CUInt(m_frames))                                  ' total frames
        m_bw.Write(0UI)                                              ' initial frames
        m_bw.Write(1UI)                                              ' streams
        m_bw.Write(CUInt(m_frameBytes + 8))                          ' suggested buffer size
        m_bw.Write(CUInt(m_width)) : m_bw.Write(CUInt(m_height))
        m_bw.Write(New Byte(15) {})                                  ' reserved

        WriteFourcc("LIST") : m_bw.Write(116UI) : WriteFourcc("strl")
        WriteFourcc("strh") : m_bw.Write(56UI)
        WriteFourcc("vids") : WriteFourcc("DIB ")
        m_bw.Write(0UI)                                              ' flags
        m_bw.Write(0US) : m_bw.Write(0US)                            ' priority, language
        m_bw.Write(0UI)                                              ' initial frames
        m_bw.Write(scale) : m_bw.Write(rate)
        m_bw.Write(0UI)                                              ' start
        m_bw.Write(CUInt(m_frames))                                  ' length in frames
        m_bw.Write(CUInt(m_frameBytes + 8))                          ' suggested buffer size
        m_bw.Write(&HFFFFFFFFUI)                                     ' quality: default
        m_bw.Write(0UI)                                              ' sample size: 0 for video
        m_bw.Write(0S) : m_bw.Write(0S) : m_bw.Write(CShort(m_width)) : m_bw.Write(CShort(m_height))

        WriteFourcc("strf") : m_bw.Write(40UI)                       ' BITMAPINFOHEADER
        m_bw.Write(40UI)
        m_bw.Write(m_width) : m_bw.Write(m_height)                   ' positive height: bottom-up
        m_bw.Write(1US) : m_bw.Write(24US)                           ' planes, bits per pixel
        m_bw.Write(0UI)                                              ' BI_RGB
        m_bw.Write(CUInt(m_frameBytes))
        m_bw.Write(0) : m_bw.Write(0) : m_bw.Write(0UI) : m_bw.Write(0UI)

        WriteFourcc("LIST") : m_bw.Write(0UI) : WriteFourcc("movi")
    End Sub
End Class
