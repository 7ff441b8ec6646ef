''' <summary>
''' Exports the current data as a machine program for one of three preset offsets, can hand it to
''' the connected controller, and then follows execution by moving the toolpath view. Initialize,
''' called by ShowPalette or InitializeIfNeeded, must run first: it binds the data and control,
''' creates the timer and restores the saved preset choice. While tracking, each simtime tick either
''' reads the controller's block and actual X/Y/Z for GotoBlockAndPoint or, when not connected,
''' steps simblock through GotoBlock. The checked preset button is yellow until a load writes the
''' program, lime afterward, and yellow again after any data change.
''' </summary>
Public Class PalLorvelio

    ''' <summary>
    ''' Settings section holding the saved preset index, read at start and on load and written
    ''' whenever a preset button becomes checked.
    ''' </summary>
    Private Const regsection As String = "Lorvelio Export"
    ''' <summary>
    ''' Timer intervals in milliseconds: IntervalSim when connected and simulating, IntervalTrack
    ''' when connected without simulation, IntervalOffline whenever not connected.
    ''' </summary>
    Private Const IntervalSim As Integer = 500
    Private Const IntervalTrack As Integer = 100
    Private Const IntervalOffline As Integer = 20 'Could just be 1, but our "block" progression is slow

    Private oCtl As CtlSTEPNCExplore
    Private WithEvents oStp As StpData
    ''' <summary>
    ''' Block last visited; reset to 0 by Initialize and bnLoad, and offline ticks increment before
    ''' use, so replay starts at block 1.
    ''' </summary>
    Private simblock As Long
    Private simpos(3) As Double
    Private preset_ofs As Integer
    ''' <summary>
    ''' Enabled doubles as the tracking-on flag that btTrack_Click toggles and the go-to methods
    ''' restore.
    ''' </summary>
    Private WithEvents simtime As Timer
    Public Sub Initialize(ByRef ctl As CtlSTEPNCExplore)
        Dim tmpfont As Font
        oStp = ctl.Data
        oCtl = ctl
        ConnectLorvelio.LoadCNC()

        oStp.oApt.SetCNCexportIsTracking(True)
        simblock = 0

        ' The timer must exist before DoTrack, which sets its Interval and Enabled.
        simtime = New Timer
        DoTrack(False)

        ' Enlarges the panel font by half, with CInt rounding, so a size of 8.25 becomes 12.
        tmpfont = New Font(Font.FontFamily, CInt(Font.Size * 1.5))
        TableLayoutPanel1.Font = tmpfont

        ' Labels come from presets 0 to 2 of the stored export configuration.
        SetPresetLabels()

        txtStatus.Text = String.Empty

        ' Checking a button raises Preset_CheckedChanged, which writes the index back and sets the
        ' yellow highlight; a stored value other than 0, 1 or 2 leaves the buttons unchanged.
        Select Case UserSettings.QueryDword(regsection, "Preset Offset", 0)
            Case 0
                rbOfsA.Checked = True
            Case 1
                rbOfsB.Checked = True
            Case 2
                rbOfsC.Checked = True
        End Select
        SetPresetColor(Color.Yellow)
        DoTrack(False)
    End Sub

    Public Sub InitializeIfNeeded(ByVal ctl As CtlSTEPNCExplore)
        ' oCtl is assigned only in Initialize, so it marks whether setup has run; ShowPalette
        ' re-runs setup every time.
        If oCtl Is Nothing Then
            Initialize(ctl)
        End If
    End Sub

    Private Sub DlgFormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Any exception while saving state is dropped so the form still closes.
        Try
            PaletteFormClosing(e)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DlgVisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        PaletteVisibleChanged()
    End Sub

    Public Sub ShowPalette(ByRef ctl As CtlSTEPNCExplore)
        Initialize(ctl)

        Show(Main.FindForm)
    End Sub

    Public Sub ClosePalette()
        Close()
    End Sub

    Public Function WasVisible(Optional ByVal dflt As Boolean = True) As Boolean
        ' Reads the flag PaletteFormClosing saves, under a key built from the form caption.
        Return UserSettings.QueryBoolean("Forms\" & Text, "Shown", dflt)
    End Function

    Private Sub PaletteVisibleChanged()
        ' Skips settings and layout work while the form is hosted in the designer.
        If DesignMode Then
            Return
        End If

        If Visible Then
            Utilities.RestoreFormLayout(Me, "")
        Else
            Utilities.SaveFormLayout(Me, "")
        End If
    End Sub

    Private Sub PaletteFormClosing(ByVal e As System.Windows.Forms.FormClosingEventArgs)
        If DesignMode Then
            Return
        End If

        DoTrack(False)

        ' Records Shown as true only when the form is visible and the close did not come from the
        ' user, so a user-closed palette is saved as not shown.
        UserSettings.SaveBoolean("Forms\" & Text, "Shown", Visible And e.CloseReason <> CloseReason.UserClosing)

        If Visible Then
            Utilities.SaveFormLayout(Me, "")
            Main.RefreshToolbar()
        End If
    End Sub

    Public Sub GotoBlock(ByVal blk As Long)
        Dim toolpathblk As Long
        Dim toolpathparam As Double
        ' A zero executable or toolpath from these lookups means the block has no mapping; the
        ' method returns without moving, so offline replay past the last mapped block does nothing
        ' on each tick.
        Dim execblk As Long = oStp.oApt.GetCNCexportExecForBlock(blk)
        toolpathblk = oStp.oApt.GetCNCexportToolpathForBlock(blk)
        toolpathparam = oStp.oApt.GetCNCexportToolpathParamForBlock(blk)
        If execblk = 0 Or toolpathblk = 0 Then
            Return
        End If

        oStp.NotifyFocusOnExec(Me, execblk)
        If cbSim.Checked Then
            ' The timer is paused while the view simulates and then put back to its prior state,
            ' so a tick cannot start another move during the step.
            Dim oldval As Boolean = simtime.Enabled
            simtime.Enabled = False
            oCtl.ViewCtl.SimulateToToolpathT(toolpathblk, toolpathparam)
            simtime.Enabled = oldval
        Else
            oCtl.ViewCtl.SetToolpathT(toolpathblk, toolpathparam)
        End If
    End Sub

    ''' <summary>
    ''' Like GotoBlock, but refines the position within the block by solving for the controller's
    ''' actual coordinates instead of using the tabled parameter.
    ''' </summary>
    Public Sub GotoBlockAndPoint(ByVal blk As Long, ByVal x As Double, ByVal y As Double, ByVal z As Double)
        Dim toolpathblk As Long
        Dim toolpathparam As Double
        Dim execblk As Long = oStp.oApt.GetCNCexportExecForBlock(blk)
        Dim paramstart, paramend As Double
        toolpathblk = oStp.oApt.GetCNCexportToolpathForBlock(blk)
        If execblk = 0 Or toolpathblk = 0 Then
            Return
        End If

        Dim morph_unit, lorvelio_unit, spl_unit As Utilities.UnitType
        Dim spl_unit_name As String
        'The first machine-relative x,y,z that the CNC gives us is in
        'Machine units, so we skip all but the final export unit conversion
        'Then, for searching the spline, however, we need to plug in values
        'in the mm basis for splines, so we need to a morph to what the 
        'GetXY functions actually use.
        morph_unit = Utilities.UnitType.UnitMM
        lorvelio_unit = ConnectLorvelio.GetCurrentProgramUnit()
        spl_unit = Utilities.UnitForName(oStp.oFind.GetExecutableDistanceUnit(execblk))
        ' Coordinates are scaled from millimetres into the unit of the executable's distances only
        ' when that unit differs from millimetres.
        If morph_unit <> spl_unit Then
            Dim frr As Double = Utilities.ConvertUnitFactor(morph_unit, spl_unit)
            x *= frr                'Factor from Lorvelio mm
            y *= frr
            z *= frr
        End If

        spl_unit_name = Utilities.UnitName(spl_unit) '"mm", "inch"

        toolpathparam = oStp.oApt.GetCNCexportToolpathParamForBlock(blk)
        ' Search window around the tabled parameter: 5.3 gives 3.3 to 6.3, while 1.0 gives a start
        ' below zero that is clamped, so 0 to 2.0.
        paramstart = toolpathparam - 2.0        'Estimate next two toolpath elements
        If paramstart < 0 Then
            paramstart = 0
        End If
        paramend = toolpathparam + 1
        ' The solved parameter replaces the tabled one for the move below.
        toolpathparam = oCtl.ViewCtl.SolveToolpathT(toolpathblk, x, y, z, paramstart, paramend)

        oStp.NotifyFocusOnExec(Me, execblk)
        If cbSim.Checked Then
            Dim oldval As Boolean = simtime.Enabled
            simtime.Enabled = False
            oCtl.ViewCtl.SimulateToToolpathT(toolpathblk, toolpathparam)
            simtime.Enabled = oldval
        Else
            oCtl.ViewCtl.SetToolpathT(toolpathblk, toolpathparam)
        End If
    End Sub

    Private Sub btTrack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTrack.Click
        ' Toggles tracking off the timer's own state; starting it also turns on the in-process
        ' shell when simulation is checked.
        DoTrack(Not simtime.Enabled)
        If simtime.Enabled Then
            ForceSimShell()
        End If
    End Sub

    Private Sub cbSim_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSim.CheckedChanged
        If ConnectLorvelio.IsConnected Then
            ' Changing simulation mid-tracking retimes the running timer immediately.
            simtime.Interval = IIf(cbSim.Checked, IntervalSim, IntervalTrack)
        Else
            simtime.Interval = IntervalOffline
        End If
        If simtime.Enabled Then
            ForceSimShell()
        End If
    End Sub

    Public Sub ForceSimShell()
        ' The shell display is switched on and InProcessInit called only on the transition from
        ' off, not on every call.
        If cbSim.Checked And Not Main.ctlExplore.ViewCtl.DisplayInProcessShell Then
            Main.ctlExplore.ViewCtl.DisplayInProcessShell = True
            Main.ctlExplore.ViewCtl.InProcessInit()
        End If
    End Sub

    Private Sub DoTrack(ByVal yn As Boolean)
        If yn Then
            btTrack.Text = "Stop Tracking"
        Else
            btTrack.Text = "Start Tracking"
        End If
        If ConnectLorvelio.IsConnected Then
            simtime.Interval = IIf(cbSim.Checked, IntervalSim, IntervalTrack)
        Else
            simtime.Interval = IntervalOffline
        End If
        ' Enabled is set last, so the timer starts with the interval chosen just above.
        simtime.Enabled = yn
    End Sub

    Private Sub simtime_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles simtime.Tick
        If ConnectLorvelio.IsConnected Then
            ' Connected ticks read the block and all three actual coordinates fresh from the
            ' controller.
            simblock = ConnectLorvelio.GetCurrentProgramBlock()
            GotoBlockAndPoint(simblock, ConnectLorvelio.GetActualProgramX(), _
                              ConnectLorvelio.GetActualProgramY(), _
                              ConnectLorvelio.GetActualProgramZ())
        Else
            ' Offline ticks replay the program one block per tick.
            simblock += 1
            GotoBlock(simblock)
        End If
    End Sub


    Private Sub bnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnLoad.Click
        ' Stops tracking before exporting and restarts offline replay from the beginning.
        DoTrack(False)
        simblock = 0
        Dim preset_ix As Integer = UserSettings.QueryDword(regsection, "Preset Offset", 0)

        Dim oCon As New DlgExportLorvelio.ExportConfig
        oCon.GetReg()

        ' The saved index must match the checked button, otherwise the load stops with an
        ' exception.
        If preset_ix <> ActivePresetIndex() Then
            Throw New Exception("Mismatch between saved and selected preset button")
        End If

        SetPresetColor(Color.Yellow)

        If oCon.Presets.Length <= preset_ix Then
            Throw New Exception("Could not find preset #{0}")
        End If

        Dim preset_cfg As DlgExportLorvelio.OffsetConfig = oCon.Presets(0)
        Dim tmpfn As String
        Try
            tmpfn = DlgExportLorvelio.ExportCode(oStp, oCon, oCon.Presets(preset_ix))
        Catch ex As Exception
            ' On export failure the highlight stays yellow and nothing is sent to the controller.
            MessageBox.Show("Could not create machine instructions: " & ex.Message, "Load Program", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End Try

        txtStatus.Text = "Wrote " & System.IO.Path.GetFileName(tmpfn)
        ' Lime marks that a program was written for the checked preset.
        SetPresetColor(Color.Lime)

        Try
            ' Selecting the program as main is optional; if it fails the user is told the file
            ' path to load by hand, and the lime highlight and the step below still happen.
            If oCon.ProgLoad Then
                ConnectLorvelio.SelectMainProgram(tmpfn)
                txtStatus.Text = "Loaded " & System.IO.Path.GetFileName(tmpfn)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not select as main.  Load " & tmpfn & " Manually", "Select Program", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        Main.ctlExplore.OpenFirstSignificantWorkingstep()
    End Sub

    Private Sub SetPresetColor(ByVal col As Color)
        ' Clears all three buttons before highlighting only the checked one.
        rbOfsA.BackColor = SystemColors.Control
        rbOfsB.BackColor = SystemColors.Control
        rbOfsC.BackColor = SystemColors.Control
        ActivePresetButton().BackColor = col
    End Sub

    Private Sub bnConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnConfig.Click
        Dim ok As New DlgExportLorvelio
        ok.Initialize(oStp)
        ok.ShowDialog(Me.FindForm)
        ok.Dispose()
        ' The configuration dialog can rename presets, so the labels are reloaded afterwards.
        SetPresetLabels()
        Me.Refresh()
    End Sub

    Private Sub SetPresetLabels()
        ' A fresh configuration is read from settings each call, so labels always reflect stored
        ' names.
        Dim ctl As New DlgExportLorvelio.ExportConfig
        ctl.GetReg()
        rbOfsA.Text = ctl.Presets(0).Name
        rbOfsB.Text = ctl.Presets(1).Name
        rbOfsC.Text = ctl.Presets(2).Name
    End Sub

    Private Sub Preset_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbOfsC.CheckedChanged, rbOfsB.CheckedChanged, rbOfsA.CheckedChanged
        Dim rb As RadioButton = CType(sender, RadioButton)
        ' The event fires for both the button being unchecked and the one being checked; only the
        ' checked one saves, so one switch writes the index once.
        If Not rb.Checked Then
            Return
        End If
        UserSettings.SaveDword(regsection, "Preset Offset", ActivePresetIndex())
        SetPresetColor(Color.Yellow)
    End Sub

    Public Function ActivePresetButton() As RadioButton
        If rbOfsA.Checked Then
            Return rbOfsA
        End If
        If rbOfsB.Checked Then
            Return rbOfsB
        End If
        If rbOfsC.Checked Then
            Return rbOfsC
        End If
        Return Nothing
    End Function

    Public Function ActivePresetIndex() As Integer
        If rbOfsA.Checked Then
            Return 0
        End If
        If rbOfsB.Checked Then
            Return 1
        End If
        If rbOfsC.Checked Then
            Return 2
        End If
        ' With no button checked this returns 0, the same as the first preset.
        Return 0
    End Function

    Private Sub oStp_AnyChange(ByVal sender As Object) Handles oStp.AnyChange
        ' Any change to the data returns the highlight to yellow, the state it has before a load.
        SetPresetColor(Color.Yellow)
    End Sub

End Class
