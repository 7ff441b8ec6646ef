''' <summary>
''' Dialog for changing the mounting offset and nudging the machine axes of the viewer in the
''' explorer control. Initialize stores the control, builds the rows and then subscribes to its
''' position events, and closing the form unsubscribes. RefreshControls rebuilds a two-column table:
''' the machine title in row 0, the offset header in row 1, offset spinners in rows 2 to 4, the axes
''' header in row 5, and one spinner per axis from row 6. Each spinner edit writes to the viewer and
''' then reads the value back.
''' </summary>
Friend Class DlgMachineAxis
    Dim oCtl As CtlSTEPNCExplore
    Dim BoldFont As System.Drawing.Font

    Private posx As NumericUpDown
    Private posy As NumericUpDown
    Private posz As NumericUpDown

    Public Sub Initialize(ByRef ctl As CtlSTEPNCExplore)
        oCtl = ctl
        ' This must come before RefreshControls, because AddTitle uses BoldFont.
        BoldFont = New System.Drawing.Font(Me.Font, System.Drawing.FontStyle.Bold)
        RefreshControls()

        AddHandler oCtl.PositionChanged, AddressOf ExplorePositionChanged
        AddHandler oCtl.PositionUnknown, AddressOf ExplorePositionUnknown
    End Sub

    Private Sub DlgFormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Errors are ignored here, for example when Initialize never ran and oCtl is Nothing.
            RemoveHandler oCtl.PositionChanged, AddressOf ExplorePositionChanged
            RemoveHandler oCtl.PositionUnknown, AddressOf ExplorePositionUnknown
        Catch ex As Exception
        End Try
    End Sub

    Private Sub AddTitle(ByVal txt As String, ByVal row As Int32, Optional ByVal img As Image = Nothing)
        Dim l As New Label
        l.Text = txt
        l.Font = BoldFont
        l.Dock = DockStyle.Top
        l.TextAlign = ContentAlignment.MiddleLeft
        ' With an image, the icon takes column 0 and the text column 1; without one, the text
        ' spans both columns.
        If img IsNot Nothing Then
            Dim i As New Label
            i.Image = img
            i.ImageAlign = ContentAlignment.MiddleCenter
            table.Controls.Add(i, 0, row)
            table.Controls.Add(l, 1, row)
        Else
            table.Controls.Add(l, 0, row)
            table.SetColumnSpan(l, 2)
        End If
    End Sub

    Private Function addspinner(ByVal txt As String, ByVal val As Double, ByVal inc As Double, ByVal row As Integer) As NumericUpDown
        Dim l As New Label
        l.Text = txt
        l.TextAlign = ContentAlignment.MiddleRight

        Dim s As New NumericUpDown
        s.Dock = DockStyle.Top
        ' The full Decimal range replaces the default range of 0 to 100, so the control does not
        ' clamp viewer values.
        s.Maximum = Decimal.MaxValue
        s.Minimum = Decimal.MinValue
        ' The value is set before any ValueChanged handler is attached, so filling the spinner
        ' does not write back to the viewer.
        s.Value = val
        s.Increment = inc
        s.DecimalPlaces = 3

        table.Controls.Add(l, 0, row)
        table.Controls.Add(s, 1, row)
        Return s
    End Function

    Public Sub RefreshControls()
        table.Controls.Clear()
        posx = Nothing
        posy = Nothing
        posz = Nothing
        AddTitle(oCtl.ViewCtl.GetMachineDescription(oCtl.ViewCtl.GetMachineMode()), 0)
        AddTitle("Adjust Mounting Offset", 1, My.Resources.MovePan)
        Dim inc As Double
        Dim x1, y1, z1, wpinc As Double
        Try
            oCtl.ViewCtl.GetWorkpieceOffset(x1, y1, z1, wpinc)
            ' The step is a twentieth of the reported increment; for example, 10 gives a step of
            ' 0.5.
            inc = wpinc / 20
            posx = addspinner("Ofs X", x1, inc, 2)
            posy = addspinner("Ofs Y", y1, inc, 3)
            posz = addspinner("Ofs Z", z1, inc, 4)
            AddHandler posx.ValueChanged, AddressOf MountValueChanged
            AddHandler posy.ValueChanged, AddressOf MountValueChanged
            AddHandler posz.ValueChanged, AddressOf MountValueChanged
        Catch ex As Exception
            ' If the offset cannot be read, the spinners show zero, are disabled and get no
            ' handlers.
            posx = addspinner("Ofs X", 0.0, 0.0, 2)
            posx.Enabled = False
            posy = addspinner("Ofs Y", 0.0, 0.0, 3)
            posy.Enabled = False
            posz = addspinner("Ofs Z", 0.0, 0.0, 4)
            posz.Enabled = False
        End Try

        AddTitle("Nudge Machine Axes", 5, My.Resources.Motion)

        Dim i As Int64 = 0
        Dim axmax As Double
        Dim axmin As Double
        Dim axval As Double
        For i = 0 To oCtl.ViewCtl.GetAxisCount() - 1
            axmax = oCtl.ViewCtl.GetAxisMax(i)
            axmin = oCtl.ViewCtl.getAxisMin(i)
            axval = oCtl.ViewCtl.GetAxisValue(i)
            ' For example, an axis from -100 to 300 gets a step of 20, and Abs keeps the step
            ' positive if max is below min.
            inc = Math.Abs((axmax - axmin) / 20)
            Dim s As NumericUpDown = addspinner(oCtl.ViewCtl.GetAxisName(i), axval, inc, CInt(6 + i))
            ' The Tag holds the axis index that AxisValueChanged passes to the viewer.
            s.Tag = i
            AddHandler s.ValueChanged, AddressOf AxisValueChanged
        Next i

        ' eh is the height of the title bar and borders, so the form is resized to fit the table's
        ' preferred height.
        Dim eh As Integer = Me.Height - Me.ClientRectangle.Height
        Dim s2 As Size = table.GetPreferredSize(Me.Size)
        Me.Height = eh + table.Top + s2.Height

    End Sub

    Private Sub ExplorePositionChanged(ByVal sender As System.Object)
        Dim i As Int64 = 0
        Dim s As NumericUpDown
        For i = 0 To oCtl.ViewCtl.GetAxisCount() - 1
            ' This finds each axis spinner by its row, 6 + i, so the axis count must match the
            ' rows built at the last refresh.
            s = table.GetControlFromPosition(1, CInt(6 + i))
            ' A changed value raises ValueChanged, which runs AxisValueChanged and writes the same
            ' value back to the viewer.
            s.Value = oCtl.ViewCtl.GetAxisValue(i)
        Next i
    End Sub

    Private Sub ExplorePositionUnknown(ByVal sender As System.Object)
    End Sub

    Private Sub AxisValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim s As NumericUpDown = sender
        Try
            oCtl.ViewCtl.SetAxisValue(CInt(s.Tag), s.Value)
        Catch ex As Exception
        End Try
        ' Reading back shows the value the viewer accepted; if it equals the current value,
        ' ValueChanged is not raised again.
        s.Value = oCtl.ViewCtl.GetAxisValue(CInt(s.Tag))
    End Sub

    Private Sub MountValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            oCtl.ViewCtl.SetWorkpieceOffset(posx.Value, posy.Value, posz.Value)
        Catch ex As Exception
        End Try
        ' The offsets are read back even after a failed set, so the spinners show what the viewer
        ' actually holds.
        Dim x1, y1, z1, wpinc As Double
        Try
            oCtl.ViewCtl.GetWorkpieceOffset(x1, y1, z1, wpinc)
            ' Each assignment that changes a value runs this handler again, which sets and reads
            ' back once more.
            posx.Value = x1
            posy.Value = y1
            posz.Value = z1
        Catch ex As Exception
        End Try
    End Sub
End Class
