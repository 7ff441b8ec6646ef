''' <summary>
''' Loads probe measurements from a text file into a STEPNCLib Tolerance, one result per index
''' starting at zero. ReadFile picks the parser from the file extension: ReadAsDistance for ".prb"
''' files and ReadAsXYZ for everything else. ReadAsHeidenhain is a third, separate entry point. The
''' XYZ and Heidenhain readers scan the file byte by byte, build lines in a buffer, and pass each
''' finished line to a helper. Each helper takes the probe counter ByRef and advances it only when
''' it stores a value, so indices stay consecutive across the whole file.
''' </summary>
Module ProbeParse
    Public Function ReadFile(ByRef oTol As STEPNCLib.Tolerance, ByRef FileName As String) As Boolean
        ' The extension check ignores case, so "part.PRB" also goes to ReadAsDistance.
        If StrComp(Right(FileName, 4), ".prb", CompareMethod.Text) = 0 Then
            Return ReadAsDistance(oTol, FileName) 'is it one of the ones with just the distance in the file
        End If
        Return ReadAsXYZ(oTol, FileName) 'Working copy of the probe converter.
    End Function
    ' Parse F2 Probe Files where a tolerance sign/type is given as a prb file with just the distance in them
    ' The distance can be positive or negative
    Public Function ReadAsDistance(ByRef oTol As STEPNCLib.Tolerance, ByVal FileName As String) As Boolean
        Dim FileLine As String
        Dim iPos As Integer
        Dim dValue As Double
        Dim iFileNum As Integer
        ' Returns False for an empty name or a file that does not exist, without touching oTol;
        ' otherwise it returns True even if no line matched.
        iFileNum = FreeFile()
        If FileName = "" Then
            Return False
        ElseIf Dir(FileName) = "" Then
            Return False
        Else
            Dim probenum As Integer
            Dim VarName As String

            probenum = 0
            FileOpen(iFileNum, FileName, OpenMode.Input)
            Do While Not EOF(iFileNum)
                FileLine = LineInput(iFileNum)

                'find the text following the ":"
                iPos = InStr(FileLine, ":")
                If iPos Then
                    If Left(FileLine, iPos - 1) = "VAR" Then
                        VarName = Trim(Right(FileLine, Len(FileLine) - iPos))
                    ElseIf Left(FileLine, iPos - 1) = "VALUE" Then
                        FileLine = Right(FileLine, Len(FileLine) - iPos)
                        dValue = Val(FileLine)
                        oTol.PutProbeResult(probenum, dValue)
                        probenum += 1
                    End If
                End If
            Loop
            FileClose(iFileNum)
            Return True
        End If
    End Function
    ' Reads F1 probe files where every measurement gives a 3D coordinate
    Public Function ReadAsXYZ(ByRef oTol As STEPNCLib.Tolerance, ByVal FileName As String) As Boolean
        Dim ch As Byte
        Dim LineBuffer As String = ""
        Dim iFileNum As Integer

        ' A line ends at a LF, CR or Ctrl-Z byte, and that byte is kept in the buffer. With CRLF
        ' endings the CR closes the real line and the LF then forms a one-character line of its
        ' own, which is dropped because it has no PROBE_VAR.
        iFileNum = FreeFile()
        If FileName = "" Then
            Return False
        ElseIf Dir(FileName) = "" Then
            Return False
        Else
            Dim probenum As Integer

            probenum = 0
            FileOpen(iFileNum, FileName, OpenMode.Binary)
            Try
            Do While Not EOF(iFileNum)
                FileGet(iFileNum, ch)
                Select Case ch
                    Case &HAS, &HDS, &H1AS
                        LineBuffer &= Chr(ch)
                        If Len(LineBuffer) = 0 Then
                        ElseIf InStr(LineBuffer, "PROBE_VAR") Then
                            DoProbeVar(oTol, probenum, LineBuffer)
                            ' Setting the buffer to Nothing empties it, because VB string
                            ' concatenation and Len treat Nothing as "".
                            LineBuffer = Nothing
                        Else
                            LineBuffer = Nothing
                        End If
                    Case Else
                        LineBuffer &= Chr(ch)
                End Select
            Loop
            ' Handles a last line that has no terminator.
            If Len(LineBuffer) Then
                If InStr(LineBuffer, "PROBE_VAR") Then
                    DoProbeVar(oTol, probenum, LineBuffer)
                    LineBuffer = Nothing
                Else
                    LineBuffer = Nothing
                End If
            End If
            Finally
                ' The file is closed even when DoProbeVar throws on a malformed number, and that
                ' exception still reaches the caller.
                FileClose(iFileNum)
            End Try
            Return True
        End If
    End Function

    ''' <summary>
    ''' Takes the number between the quoted name and the closing parenthesis and uses the text after
    ''' it to choose the axis. For PROBE_VAR("A",1.25); X at, the text after (" is A",1.25); X at,
    ''' the text after ", is 1.25); X at, so the value is 1.25 and the rest is "; X at". The number
    ''' is parsed with the invariant culture, so a period is always the decimal separator.
    ''' </summary>
    Private Sub DoProbeVar(ByRef oTol As STEPNCLib.Tolerance, ByRef probenum As Integer, ByVal buf As String)
        Dim iPos As Integer
        Dim dt As Double
        Dim ds As String

        'buf contains the probe var line scrap everthing before the open paren, clean up last paren, and comma
        iPos = InStr(buf, "(""")
        buf = Mid(buf, iPos + 2)  'get the text to the right of the first occurance of (")
        iPos = InStr(buf, """,")
        ds = Left(buf, iPos - 1) 'get the name (F1 to X...)

        buf = Mid(buf, iPos + 2) ' skip past the ",
        iPos = InStr(buf, ")")  ' look for the end paren
        ' left of the paren should be the value
        dt = Double.Parse(Left(buf, iPos - 1), System.Globalization.CultureInfo.InvariantCulture)

        ' determine if X,Y or Z and increment probenum
        'after ); (comment)
        buf = Mid(buf, iPos + 1)
        ' Each recognised axis line uses its own index, so X, Y and Z lines for one point land on
        ' consecutive probe numbers. A line with none of the three markers stores nothing and
        ' leaves probenum unchanged.
        If (InStr(buf, "; X at")) Then
            oTol.PutProbeResultXPos(probenum, dt)
            probenum += 1
        ElseIf (InStr(buf, "; Y at")) Then
            oTol.PutProbeResultYPos(probenum, dt)
            probenum += 1
        ElseIf (InStr(buf, "; Z at")) Then
            oTol.PutProbeResultZPos(probenum, dt)
            probenum += 1
        End If

    End Sub
    ' Reads F Probe Files in a Heidenahin Format
    Public Function ReadAsHeidenhain(ByRef oTol As STEPNCLib.Tolerance, ByVal FileName As String) As Boolean
        Dim ch As Byte
        Dim LineBuffer As String = ""
        Dim iFileNum As Integer

        iFileNum = FreeFile()
        If FileName = "" Then
            Return False
        ElseIf Dir(FileName) = "" Then
            Return False
        Else
            Dim probenum As Integer

            probenum = 0
            Dim axis As Short
            Dim x, y, z, measured_value As Double
            ' The axis and coordinates build up over many lines and are written out only when an
            ' end-of-log line appears in English or French. They are then reset so that the next
            ' log starts from zero.
            ClearHeidenhainValues(axis, x, y, z, measured_value)
            FileOpen(iFileNum, FileName, OpenMode.Binary)
            Try
            Do While Not EOF(iFileNum)
                FileGet(iFileNum, ch)
                Select Case ch
                    ' Unlike ReadAsXYZ, the terminator byte is not added to the buffer, and every
                    ' completed line is either treated as an end marker or searched for a value.
                    Case &HAS, &HDS, &H1AS
                        If InStr(LineBuffer, "End of Measuring Log") Or InStr(LineBuffer, "Fin du protocole de mesure") Then
                            SaveHeidenhainValues(oTol, probenum, axis, x, y, z, measured_value)
                            ClearHeidenhainValues(axis, x, y, z, measured_value)
                        Else
                            GetHeidenhainValues(LineBuffer, axis, x, y, z, measured_value)
                        End If
                        LineBuffer = Nothing
                    Case Else
                        LineBuffer &= Chr(ch)
                End Select
            Loop
            If Len(LineBuffer) Then
                If InStr(LineBuffer, "End of Measuring Log") Or InStr(LineBuffer, "Fin du protocole de mesure") Then
                    SaveHeidenhainValues(oTol, probenum, axis, x, y, z, measured_value)
                    ClearHeidenhainValues(axis, x, y, z, measured_value)
                End If
            End If
            Finally
                FileClose(iFileNum)
            End Try
            Return True
        End If
    End Function

    ''' <summary>
    ''' Reads the integer that follows the marker, skipping leading spaces and one colon. For
    ''' "Measuring axis (1=X, 2=Y, 3=Z): 2", the text after the marker trims to "2", so the result
    ''' is 2. If the rest of the line is not numeric, CShort throws.
    ''' </summary>
    Private Function GetMarkedInt(ByVal buf As String, ByVal marker As String, ByRef value As Short) As Boolean
        Dim i As Integer
        i = InStr(buf, marker)
        If i Then
            buf = LTrim(Mid(buf, i + Len(marker)))
            If Left(buf, 1) = ":" Then buf = Mid(buf, 2) 'chop off the colon
            value = CShort(buf)
            Return True
        End If
        GetMarkedInt = False
    End Function
    ''' <summary>
    ''' Works like GetMarkedInt, but for "Actual value : 10.02" the text after the marker becomes ":
    ''' 10.02" and then " 10.02". Double.Parse accepts the leading space. Any trailing text makes it
    ''' throw.
    ''' </summary>
    Private Function GetMarkedDouble(ByVal buf As String, ByVal marker As String, ByRef value As Double) As Boolean
        Dim i As Integer
        i = InStr(buf, marker)
        If i Then
            buf = LTrim(Mid(buf, i + Len(marker)))
            If Left(buf, 1) = ":" Then buf = Mid(buf, 2) 'chop off the colon
            value = Double.Parse(buf, System.Globalization.CultureInfo.InvariantCulture)
            Return True
        End If
        GetMarkedDouble = False
    End Function
    Private Sub ClearHeidenhainValues(ByRef axis As Short, ByRef x As Double, ByRef y As Double, ByRef z As Double, ByRef measured_value As Double)
        axis = 0
        x = 0
        y = 0
        z = 0
        measured_value = 0
    End Sub
    ''' <summary>
    ''' Only the first marker found on a line is read. The tests run in order, so a line matching
    ''' two markers fills only the earlier field.
    ''' </summary>
    Private Sub GetHeidenhainValues(ByVal buf As String, ByRef axis As Short, ByRef x As Double, ByRef y As Double, ByRef z As Double, ByRef measured_value As Double)
        If GetMarkedInt(buf, "Measuring axis (1=X, 2=Y, 3=Z):", axis) Then Return
        If GetMarkedInt(buf, "Axe de mesure (1=axe principal, 2=axe auxiliaire, 3=axe palpeur):", axis) Then Return
        If GetMarkedDouble(buf, "1st measuring point in main axis", x) Then Return
        If GetMarkedDouble(buf, "1er point de mesure axe principal", x) Then Return
        If GetMarkedDouble(buf, "1st measuring point in secondary axis", y) Then Return
        If GetMarkedDouble(buf, "1er point de mesure axe auxiliaire", y) Then Return
        If GetMarkedDouble(buf, "Measuring height", z) Then Return
        If GetMarkedDouble(buf, "Hauteur de mesure", z) Then Return
        If GetMarkedDouble(buf, "Actual value", measured_value) Then Return
        If GetMarkedDouble(buf, "Valeur effective", measured_value) Then Return
    End Sub
    ''' <summary>
    ''' Stores the absolute difference between the actual value and the nominal coordinate of the
    ''' measured axis. For example, axis 1 with x = 10.0 and measured 10.02 stores 0.02. If no axis
    ''' line was seen, axis is 0 and nothing is stored.
    ''' </summary>
    Private Sub SaveHeidenhainValues(ByRef oTol As STEPNCLib.Tolerance, ByRef probenum As Integer, ByVal axis As Short, ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal measured_value As Double)
        If axis = 1 Then
            oTol.PutProbeResult(probenum, Math.Abs(measured_value - x))
            probenum += 1
        ElseIf axis = 2 Then
            oTol.PutProbeResult(probenum, Math.Abs(measured_value - y))
            probenum += 1
        ElseIf axis = 3 Then
            oTol.PutProbeResult(probenum, Math.Abs(measured_value - z))
            probenum += 1
        End If
    End Sub
End Module
