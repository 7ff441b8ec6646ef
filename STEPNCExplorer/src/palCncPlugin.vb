' Docks a palette that links the STEP-NC view to a CNC plug-in, so that program blocks reported by
' the machine, or simulated offline, move the tool in the 3D view. A timer drives tracking: when a
' CNC is connected, each tick reads the machine's block and position and maps them onto a STEP-NC
' executable, toolpath and parameter; when offline, each tick advances a block counter by one.
' Initialize must run before any other member, because it creates the timer and binds the data
' object. Three radio buttons choose an export preset. Load exports machine code with that preset
' and hands the file to the plug-in. The preset's colour marks whether it has been exported since
' the last change.
Option Strict Off
Option Explicit On

Imports System
Imports stepnc_plugin
Imports STEPNCExplorer.ConnectCNCPlugin
Imports STEPNCExplorer.CNCExport
Imports STEPNCExplorer.Utilities

Public Class PalCNCPlugin
    Private oCtl As CtlSTEPNCExplore
    Private WithEvents oStp As StpData
    ''' <summary>
    ''' Block counter used by tracking; offline ticks increment it, and Load resets it to zero so
    ''' stepping restarts at the program start.
    ''' </summary>
    Private simblock As Long
    Private simpos(3) As Double
    Private preset_ofs As Integer

    ''' <summary>
    ''' Settings section that holds the "Preset Offset" index read at start-up and at load, and
    ''' written whenever a preset button is checked.
    ''' </summary>
    Private Const regsection As String = "CNC Plugin Export"
    Private Const IntervalSim As Integer = 500  ' msec update rate of actual CNC responses, or simulation steps
    Private Const IntervalTrack As Integer = 100  ' msec update rate of actual CNC responses, or simulation steps
    Private Const IntervalOffline As Integer = 20  ' msec update rate of simulation steps when no CNC connected (do it as fast as possible)
    Private WithEvents simtime As Timer

    ' API exposed for this plugin
    Public Sub Initialize(ByRef ctl As CtlSTEPNCExplore)
        ' The timer must exist before DoTrack runs, because DoTrack sets its interval and enabled
        ' state.
        Dim newFont As Font
        oStp = ctl.Data
        oCtl = ctl
        ' The plug-in chosen in the settings dialog is created and connected (InitPlugin calls LoadCNC).
        Call LoadReg()
        Call InitPlugin()
        oStp.oApt.SetCNCexportIsTracking(True)
        simblock = 0
        ' Disposing any earlier timer keeps a repeated Initialize, such as from ShowPalette, from
        ' leaving a second timer still raising ticks.
        If simtime IsNot Nothing Then simtime.Dispose()
        simtime = New Timer()
        DoTrack(False)
        ' we may now safely bump up font size
        newFont = New Drawing.Font(Me.Font.FontFamily, CType(Me.Font.Size * 1.5, Integer))
        TableLayoutPanel1.Font = newFont
        Call SetPresetLabels()
        Me.txtStatus.Text = String.Empty
        ' Checking a button raises Preset_CheckedChanged, which saves the same index back and
        ' colours the button yellow. A stored value other than 0 to 2 leaves the buttons as
        ' designed.
        Select Case UserSettings.QueryDword(regsection, "Preset Offset", 0)
            Case 0
                rbOfsA.Checked = True
            Case 1
                rbOfsB.Checked = True
            Case 2
                rbOfsC.Checked = True
        End Select
        ' Simulation can only be chosen when the system reports a key present.
        cbSimulate.Enabled = oStp.oSys.GetKeyPresent()
        Call SetPresetColor(System.Drawing.Color.Yellow)
        DoTrack(False)
    End Sub

    Public Sub InitializeIfNeeded(ctl As CtlSTEPNCExplore)
        ' oCtl is Nothing until the first Initialize, so later calls do not reset tracking or the
        ' timer.
        If oCtl Is Nothing Then
            Me.Initialize(ctl)
        End If
    End Sub

    Private Sub DlgFormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Call PaletteFormClosing(e)
        Catch exc As Exception
            ' probably won't happen, no need to show it
        End Try
    End Sub

    Private Sub DlgVisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Call PaletteVisibleChanged()
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Sub ShowPalette(ByRef ctl As CtlSTEPNCExplore)
        Me.Initialize(ctl)
        Me.Show(Main.FindForm)
    End Sub

    Public Sub ClosePalette()
        Me.Close()
    End Sub

    Public Function WasVisible(Optional ByVal dflt As Boolean = True) As Boolean
        Return UserSettings.QueryBoolean("Forms\" & Me.Text, "Shown", dflt)
    End Function
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Private Sub PaletteVisibleChanged()
        If Me.DesignMode Then Exit Sub
        If Me.Visible Then
            Call RestoreFormLayout(Me, "")
        Else
            Call SaveFormLayout(Me, "")
        End If
    End Sub

    Private Sub PaletteFormClosing(ByVal e As System.Windows.Forms.FormClosingEventArgs)
        If Me.DesignMode Then Exit Sub
        ' stop timer events firing during unload or subsequent load
        DoTrack(False)
        ' "Shown" stays true only when the form was visible and closed by something other than the
        ' user, such as application shutdown. Closing the palette by hand records it as hidden for
        ' WasVisible.
        UserSettings.SaveBoolean("Forms\" & Me.Text, "Shown", Me.Visible And (e.CloseReason <> System.Windows.Forms.CloseReason.UserClosing))
        If Me.Visible Then
            Call SaveFormLayout(Me, "")
            Main.RefreshToolbar()
        End If
    End Sub

    Public Sub GotoBlock(ByVal blk As Long)
        Dim e As Long, Wp As Long, tp As Double
        ' The block is taken as a plain block count. A zero executable or toolpath means the block
        ' has no STEP-NC mapping, and the view is left unchanged.
        e = oStp.oApt.GetCNCexportExecForBlock(blk)
        Wp = oStp.oApt.GetCNCexportToolpathForBlock(blk)
        tp = oStp.oApt.GetCNCexportToolpathParamForBlock(blk)
        If e = 0 Or Wp = 0 Then Exit Sub
        oStp.NotifyFocusOnExec(Me, e)
        If cbSimulate.Checked Then
            Dim bWasOn As Boolean
            ' simulating, do not go too fast
            bWasOn = simtime.Enabled
            ' The timer is paused while the animated move runs and then restored to its prior
            ' state, so tracking that was stopped stays stopped.
            simtime.Enabled = False
            oCtl.ViewCtl.SimulateToToolpathT(Wp, tp)
            simtime.Enabled = bWasOn
        Else
            ' immediate jump
            oCtl.ViewCtl.SetToolpathT(Wp, tp)
        End If
    End Sub

    Public Sub GotoBlockAndPoint(ByVal blk As Long, ByVal x As Double, ByVal y As Double, ByVal z As Double)
        Dim bn As Double, bx As Double, ut As UnitType, u2 As UnitType, un As String, uf As Double, e As Long = 0, Wp As Long = 0, tp As Double = 0
        ' Only STEP-NC positions are mapped by block. The block value is read as a count or as an
        ' N label, depending on the program's block type; any other type leaves both ids zero and
        ' returns.
        If IsSTEPNCPosition() Then  'convert block number to STEP-NC executable and toolpath id and param
            Select Case GetProgramBlockType()
                Case BlockNumberType.BlockCount
                    e = oStp.oApt.GetCNCexportExecForBlock(blk)
                    Wp = oStp.oApt.GetCNCexportToolpathForBlock(blk)
                    tp = oStp.oApt.GetCNCexportToolpathParamForBlock(blk)
                Case BlockNumberType.NLabel
                    e = oStp.oApt.GetCNCexportExecForBlockNval(blk)
                    Wp = oStp.oApt.GetCNCexportToolpathForBlockNval(blk)
                    tp = oStp.oApt.GetCNCexportToolpathParamForBlockNval(blk)
                Case Else
            End Select
            If e = 0 Or Wp = 0 Then Exit Sub
        End If

        ut = GetProgramPositionUnit()
        u2 = UnitForName(oStp.oFind.GetExecutableDistanceUnit(e))
        ' since default output is in workplan units, include units if any
        If e = 0 Then
            u2 = UnitForName(oStp.oFind.GetExecutableDistanceUnit(oStp.oFind.GetMainWorkplan()))
        Else
            u2 = UnitForName(oStp.oFind.GetExecutableDistanceUnit(e))
        End If
        ' The machine's coordinates are scaled into the executable's unit only when the two units
        ' differ.
        If ut <> u2 Then
            uf = ConvertUnitFactor(ut, u2)
            x *= uf
            y *= uf
            z *= uf
        End If
        un = UnitName(u2)

        ' Without STEP-NC positions, the tool is simply placed at the converted point, with no
        ' toolpath solving or executable focus.
        If Not IsSTEPNCPosition() Then
            oCtl.ViewCtl.SetToolPos(x, y, z)
            Exit Sub
        End If

        ' if desired point is within one step size of current, just use that
        bn = tp + 1
        ' The search window is the block's own parameter minus 2 to plus 1, clamped at 0. For tp =
        ' 0.5 the window runs from 0 to 1.5.
        bx = tp - 2
        If bx < 0 Then bx = 0

        ' The solved parameter on toolpath Wp is closest to the machine point within the window,
        ' and it replaces the block's nominal parameter.
        tp = oCtl.ViewCtl.SolveToolpathT(Wp, x, y, z, bx, bn)

        oStp.NotifyFocusOnExec(Me, e)
        If cbSimulate.Checked Then
            Dim bWasOn As Boolean
            ' simulating, do not go too fast
            bWasOn = simtime.Enabled
            simtime.Enabled = False
            oCtl.ViewCtl.SimulateToToolpathT(Wp, tp)
            simtime.Enabled = bWasOn
        Else
            ' immediate jump
            oCtl.ViewCtl.SetToolpathT(Wp, tp)
        End If
    End Sub

    Private Sub btTrack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTrack.Click
        ' The timer's enabled state is the tracking state, so the button toggles it. Starting also
        ' makes sure the in-process shell is shown when simulating.
        DoTrack(Not simtime.Enabled)
        If simtime.Enabled Then ForceSimShell()
    End Sub

    Private Sub Sim_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSimulate.CheckedChanged
        ' Offline always uses the fast rate.
        If IsConnected() Then
            ' Intervals are 500 ms when connected and simulating, 100 ms when connected and only
            ' tracking, and 20 ms whenever offline.
            simtime.Interval = IIf(cbSimulate.Checked, IntervalSim, IntervalTrack)
        Else
            simtime.Interval = IntervalOffline
        End If

        If simtime.Enabled Then ForceSimShell()
    End Sub

    Public Sub ForceSimShell()
        Dim wp As Long, id As Long
        ' Acts only when simulating and the in-process shell is not yet displayed.
        If Not (cbSimulate.Checked And Not Main.ctlExplore.ViewCtl.DisplayInProcessShell) Then
            Exit Sub
        End If

        ' The as-is workpiece of the first significant workingstep is the starting stock for
        ' material removal.
        wp = Main.ctlExplore.FindFirstSignificantWorkingstep()
        id = oStp.oFind.GetExecutableWorkpieceAsIs(wp)
        If id <> 0 Then
            Main.ctlExplore.ViewCtl.RenderInstance(id)
        End If
        ' The shell is switched on only when that instance reports as rendered, so a later tick
        ' retries otherwise.
        If Main.ctlExplore.ViewCtl.IsInstanceRendered(id) Then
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
        If IsConnected() Then
            simtime.Interval = IIf(cbSimulate.Checked, IntervalSim, IntervalTrack)
        Else
            simtime.Interval = IntervalOffline
        End If
        simtime.Enabled = yn
    End Sub

    Private Sub simtime_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles simtime.Tick
        Dim x As Double, y As Double, z As Double
        ' A tick spent preparing the shell does no movement, so the first move waits for the next
        ' tick.
        If cbSimulate.Checked And Not Main.ctlExplore.ViewCtl.DisplayInProcessShell Then
            Call ForceSimShell()
            Exit Sub
        End If

        If IsConnected() Then
            ' When connected, the plug-in supplies the block and machine coordinates, and the view
            ' moves only when it returns True.
            If GetProgramPosition(simblock, x, y, z) Then
                GotoBlockAndPoint(simblock, x, y, z)
            End If
        Else    ' offline, just add simulation time
            ' Offline stepping starts at block 1, because simblock is 0 after Initialize or Load.
            simblock += 1
            GotoBlock(simblock)
        End If
    End Sub

    Private Sub Load_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnLoad.Click
        Dim selected As Integer
        Dim exp As ExportConfig
        Dim fn As String
        Dim offCfg As OffsetConfig
        ' turn off tracking since we are going to abandon connection to the graphics buffer
        DoTrack(False)
        simblock = 0
        ' read selected preset
        selected = UserSettings.QueryDword(regsection, "Preset Offset", 0)
        ' read export config
        exp = New ExportConfig()
        exp.GetReg()
        ' verify the data agrees with our radio buttons
        If selected <> ActivePresetIndex() Then
            Throw New Exception("Mismatch between saved and selected preset button")
        End If
        Call SetPresetColor(System.Drawing.Color.Yellow)
        ' verify it exists
        If exp.Presets.Length <= selected Then
            Throw New Exception("Could not find preset #{0}")
        End If
        offCfg = exp.Presets(0)

        ' Programs labelled by N numbers need block numbers in the exported code, so that tracking
        ' can map the N values back.
        If GetProgramBlockType() = BlockNumberType.NLabel Then
            exp.UseBlkNums = True
        End If

        Try
            ' "As-is machine" is resolved into a fixed inch or mm setting from the machine's
            ' reported unit. An unknown unit falls back to the file's own units.
            If exp.UseUnits = CodeUnit.AsIsMachine Then
                Select Case GetProgramPositionUnit()
                    Case UnitType.UnitInch
                        exp.UseUnits = CodeUnit.AlwaysInch
                    Case UnitType.UnitMM
                        exp.UseUnits = CodeUnit.AlwaysMM
                    Case Else
                        exp.UseUnits = CodeUnit.AsIsFile
                End Select
            End If
            fn = ExportCode(oStp, exp, exp.Presets(selected))
        Catch exc As Exception
            MessageBox.Show("Could not create machine instructions: " & exc.Message, "Load Program", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        Me.txtStatus.Text = "Wrote " + System.IO.Path.GetFileName(fn)
        ' Lime marks the preset as exported. It is set even if the plug-in then fails to select
        ' the file.
        SetPresetColor(System.Drawing.Color.Lime)
        Try
            SelectMainProgram(fn)
            Me.txtStatus.Text = "Exported " + System.IO.Path.GetFileName(fn)
        Catch exc2 As Exception
            MessageBox.Show("CNC Plugin can not load " + fn, "Select Program", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        Main.ctlExplore.OpenFirstSignificantWorkingstep()
    End Sub

    Private Sub SetPresetColor(ByVal col As System.Drawing.Color)
        ' Only the active preset button is coloured. If none is checked, ActivePresetButton
        ' returns Nothing.
        rbOfsA.BackColor = System.Drawing.SystemColors.Control
        rbOfsB.BackColor = System.Drawing.SystemColors.Control
        rbOfsC.BackColor = System.Drawing.SystemColors.Control
        ActivePresetButton.BackColor = col
    End Sub

    Private Sub Config_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnConfig.Click
        Dim dlg As DlgExportPlugin
        dlg = New DlgExportPlugin
        dlg.Initialize(oStp)
        dlg.ShowDialog(Me.FindForm)
        dlg.Dispose()

        Call SetPresetLabels()
        Me.Refresh()
    End Sub

    Private Sub SetPresetLabels()
        Dim exp As ExportConfig

        ' read export config
        exp = New ExportConfig()
        exp.GetReg()
        ' Exactly three presets are shown, so the export configuration must hold at least three
        ' entries.
        rbOfsA.Text = exp.Presets(0).Name
        rbOfsB.Text = exp.Presets(1).Name
        rbOfsC.Text = exp.Presets(2).Name
    End Sub

    Private Sub Preset_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbOfsA.CheckedChanged, rbOfsB.CheckedChanged, rbOfsC.CheckedChanged
        ' The event fires for both the button being cleared and the one being set, and only the
        ' newly checked one is saved.
        If DirectCast(sender, RadioButton).Checked Then
            UserSettings.SaveDword(regsection, "Preset Offset", Me.ActivePresetIndex())
            Call SetPresetColor(System.Drawing.Color.Yellow)
        End If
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
        ' With no button checked, the index defaults to 0, the first preset.
        Return 0
    End Function

    Private Sub oStp_AnyChange(ByVal sender As Object) Handles oStp.AnyChange
        ' Any change to the STEP-NC data marks the preset yellow, so code exported earlier no
        ' longer counts as current.
        Call SetPresetColor(System.Drawing.Color.Yellow)
    End Sub
End Class
