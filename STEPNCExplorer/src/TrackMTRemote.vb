' Drives the 3D view from a machine reached through the MTConnectBuiltin link, or steps through
' exported blocks one per tick when that link is not connected. Initialize must run first because
' it binds the data and the control, creates the timer and loads the saved URL. Turning Track on
' re-exports the CNC codes so block numbers can be looked up, prepares the in-process shell when
' SimRemove is set, loads the CNC link and starts the timer. On each tick the reported block and
' position are mapped to a toolpath parameter, the position is recorded and SimMove is raised. Any
' data change restarts tracking, so the block lookup is rebuilt.
Imports System.IO
Imports stepnc_plugin

Public Class TrackMTRemote
    Const regsection As String = "MT Connect"
    ''' <summary>
    ''' Timer intervals are in milliseconds. The slower one is used while SimRemove is on, when
    ''' ticks call SimulateToToolpathT, and the faster one is used for plain tool positioning.
    ''' </summary>
    Const IntervalSim As Integer = 500
    Const IntervalTrack As Integer = 100
    Const IntervalOffline As Integer = 20

    '''''''''''''''''
    '' Variables 
    '''''''''''''''''

    Dim cnclink As New MTConnectBuiltin
    Dim oCtl As CtlSTEPNCExplore
    Private WithEvents oStp As StpData
    ''' <summary>
    ''' Holds the last block number read from the machine or, when offline, a counter stepped by one
    ''' each tick. It is reset to 0 after each export.
    ''' </summary>
    Dim cncblock As Long

    ''' <summary>
    ''' A VB array bound of 3 gives four elements, but only indexes 0 to 2 (X, Y, Z) are used.
    ''' </summary>
    Dim cncpos(3) As Double
    ''' <summary>
    ''' The timer's Enabled state is the Track property itself.
    ''' </summary>
    Private WithEvents simtime As System.Windows.Forms.Timer
    Dim _simremove As Boolean = False
    Public Event SimMove(ByVal sender As TrackMTRemote)

    '''''''''''''''''
    '' Properties
    '''''''''''''''''

    Public Property TrackURL() As String
        Get
            Return cnclink.ServerURL
        End Get

        Set(ByVal value As String)
            cnclink.ServerURL = value
            ' The URL is saved under the "MT Connect" section so that Initialize restores it next
            ' time.
            SaveString(regsection, "Machine URL", cnclink.ServerURL)
        End Set
    End Property

    Public Property Track() As Boolean
        Get
            Track = simtime.Enabled
        End Get
        Set(ByVal value As Boolean)
            ' Setting the same value does nothing, so no re-export or reload takes place.
            If simtime.Enabled = value Then Return

            ' The order matters: the export builds the block lookup first, then the shell is
            ' prepared, then the CNC link is loaded, and only after that does the timer start.
            If value = True Then
                SyncExportCodes()
                If SimRemove Then ForceSimShell()
                cnclink.LoadCNC()
            End If
            simtime.Interval = IIf(SimRemove, IntervalSim, IntervalTrack)
            simtime.Enabled = value
        End Set
    End Property

    Public Property SimRemove() As Boolean
        Get
            Return _simremove
        End Get
        Set(ByVal value As Boolean)
            ' Changing SimRemove retimes the timer even while it is running.
            _simremove = value
            simtime.Interval = IIf(_simremove, IntervalSim, IntervalTrack)
        End Set
    End Property

    Public ReadOnly Property LastBlock() As Long
        Get
            LastBlock = cncblock
        End Get
    End Property

    Public ReadOnly Property LastX() As Double
        Get
            LastX = cncpos(0)
        End Get
    End Property
    Public ReadOnly Property LastY() As Double
        Get
            LastY = cncpos(1)
        End Get
    End Property
    Public ReadOnly Property LastZ() As Double
        Get
            LastZ = cncpos(2)
        End Get
    End Property
    Public ReadOnly Property LastMachineDesc() As String
        Get
            LastMachineDesc = cnclink.GetMachineDesc
        End Get
    End Property

    Public ReadOnly Property LastCommandFeed() As Double
        Get
            LastCommandFeed = cnclink.GetCommandedFeed
        End Get
    End Property

    Public ReadOnly Property LastActualFeed() As Double
        Get
            LastActualFeed = cnclink.GetActualFeed
        End Get
    End Property

    Public ReadOnly Property LastBlockCode() As String
        Get
            LastBlockCode = cnclink.GetBlockCode
        End Get
    End Property

    Public ReadOnly Property LastProgName() As String
        Get
            Return cnclink.GetProgName
        End Get
    End Property

    Public ReadOnly Property Status() As String
        Get
            ' The checks run from broadest to narrowest: tracking off, then no connection, then a
            ' live machine with its block.
            If Not Track Then Return "Disconnected"
            If Not cnclink.IsConnected Then Return "Can Not Connect"
            Return String.Format("{0} / block {1}", cnclink.GetMachineDesc, cncblock)
        End Get
    End Property

    '''''''''''''''''''
    ' High Level Functions
    '''''''''''''''''''

    Public Sub Initialize(ByRef ctl As CtlSTEPNCExplore)
        ' The timer must exist before Track and SimRemove are set, because both touch it. Track =
        ' False with a disabled timer returns at once.
        oStp = ctl.Data
        oCtl = ctl

        cncblock = 0

        simtime = New Windows.Forms.Timer

        Track = False

        ' The current ServerURL serves as the default, and the TrackURL setter writes the result
        ' straight back to the registry.
        TrackURL = QueryString(regsection, "Machine URL", cnclink.ServerURL)
        SimRemove = False

    End Sub

    Public Sub GotoBlock(ByVal blk As Long)
        Dim exeid As Long
        Dim tpid As Long
        Dim tpt As Double

        ' Looks up the executable, toolpath and toolpath parameter for a sequential block count
        ' from the last export. A zero id means no match, and the call returns without moving the
        ' view.
        exeid = oStp.oApt.GetCNCexportExecForBlock(blk)
        tpid = oStp.oApt.GetCNCexportToolpathForBlock(blk)
        tpt = oStp.oApt.GetCNCexportToolpathParamForBlock(blk)

        If exeid = 0 Or tpid = 0 Then Return

        oStp.NotifyFocusOnExec(Me, exeid)
        If _simremove Then
            Dim oldtrackstate As Boolean
            oldtrackstate = simtime.Enabled
            ' The timer is paused around the simulation step and its earlier Enabled state is
            ' restored, so tracking resumes only if it was on.
            simtime.Enabled = False
            oCtl.ViewCtl.SimulateToToolpathT(tpid, tpt)
            simtime.Enabled = oldtrackstate
        Else
            oCtl.ViewCtl.SetToolpathT(tpid, tpt)
        End If
    End Sub

    Public Sub GotoBlockAndPoint(ByVal blk As Long, ByVal x As Double, ByVal y As Double, ByVal z As Double)
        Dim exeid As Long = 0
        Dim tpid As Long = 0
        Dim tpt As Double = 0
        Dim cu, du As UnitType
        Dim cunit As String
        Dim cfactor As Double

        ' When the machine reports STEP-NC positions, the block is read either as a sequential
        ' count or as an N-label value, depending on the program's block type. Any other type
        ' leaves the ids at 0, so the method returns.
        If cnclink.IsSTEPNCPosition Then
            Select Case cnclink.GetProgramBlockType()
                Case BlockNumberType.BlockCount
                    exeid = oStp.oApt.GetCNCexportExecForBlock(blk)
                    tpid = oStp.oApt.GetCNCexportToolpathForBlock(blk)
                    tpt = oStp.oApt.GetCNCexportToolpathParamForBlock(blk)
                Case BlockNumberType.NLabel
                    exeid = oStp.oApt.GetCNCexportExecForBlockNval(blk)
                    tpid = oStp.oApt.GetCNCexportToolpathForBlockNval(blk)
                    tpt = oStp.oApt.GetCNCexportToolpathParamForBlockNval(blk)
            End Select
            If exeid = 0 Or tpid = 0 Then Return
        End If

        cu = GetProgramPositionUnit()
        du = UnitForName(oStp.oFind.GetExecutableDistanceUnit(exeid))
        ' default to same unit as the workplan if the block number is zero
        If exeid = 0 Then
            du = UnitForName(oStp.oFind.GetExecutableDistanceUnit(oStp.oFind.GetMainWorkplan))
        Else
            du = UnitForName(oStp.oFind.GetExecutableDistanceUnit(exeid))
        End If
        ' Machine coordinates are scaled into the executable's unit. For example, if
        ' ConvertUnitFactor gave 25.4 for inch to mm, x = 2 would become 50.8.
        If cu <> du Then
            cfactor = ConvertUnitFactor(cu, du)
            x *= cfactor
            y *= cfactor
            z *= cfactor
        End If
        cunit = UnitName(du)

        ' If the position is not specified by step, then just advance the tool position
        If Not cnclink.IsSTEPNCPosition Then
            ' Without a STEP-NC block mapping, the tool is simply placed at the converted point.
            oCtl.ViewCtl.SetToolPos(x, y, z)
            Return
        End If

        Dim estop As Double
        Dim estart As Double

        ' SolveToolpathT searches a window around the block's parameter, from tpt-2 (clamped at 0)
        ' to tpt+1. A tpt of 1.5 searches 0 to 2.5, and a tpt of 4 searches 2 to 5.
        estop = tpt + 1
        estart = tpt - 2
        If estart < 0 Then estart = 0
        tpt = oCtl.ViewCtl.SolveToolpathT(tpid, x, y, z, estart, estop)
        oStp.NotifyFocusOnExec(Me, exeid)
        If _simremove Then
            Dim oldtrackstate As Boolean
            oldtrackstate = simtime.Enabled
            simtime.Enabled = False
            oCtl.ViewCtl.SimulateToToolpathT(tpid, tpt)
            simtime.Enabled = oldtrackstate
        Else
            oCtl.ViewCtl.SetToolpathT(tpid, tpt)
        End If

    End Sub

    ''' <summary>
    ''' Translates the plugin's unit enum into the application's enum, mapping anything other than
    ''' inch or mm to UnitUnknown.
    ''' </summary>
    Public Function GetProgramPositionUnit() As UnitType
        Dim sunit As stepnc_plugin.UnitType

        sunit = cnclink.GetProgramPositionUnit()

        Select Case sunit
            Case stepnc_plugin.UnitType.UnitInch : Return UnitType.UnitInch
            Case stepnc_plugin.UnitType.UnitMM : Return UnitType.UnitMM
            Case Else : Return UnitType.UnitUnknown
        End Select
    End Function

    Public Sub ForceSimShell()
        ' Acts only when SimRemove is on and the in-process shell is not yet shown.
        If Not (_simremove And Not Main.ctlExplore.ViewCtl.DisplayInProcessShell) Then Return
        Dim wpart As Long
        Dim ws As Long = Main.ctlExplore.FindFirstSignificantWorkingstep
        wpart = oStp.oFind.GetExecutableWorkpieceAsIs(ws)
        ' A zero workpiece id converts to False, so nothing is rendered.
        If wpart Then Main.ctlExplore.ViewCtl.RenderInstance(wpart)

        ' The shell is switched on only if the as-is workpiece actually rendered. Otherwise the
        ' next tick calls this method again.
        If Main.ctlExplore.ViewCtl.IsInstanceRendered(wpart) Then
            Main.ctlExplore.ViewCtl.DisplayInProcessShell = True
            Main.ctlExplore.ViewCtl.InProcessInit()
        End If
    End Sub

    Private Sub simtime_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles simtime.Tick
        ' While the shell is missing under SimRemove, ticks only retry the shell and never move
        ' the tool or raise SimMove.
        If _simremove And Not Main.ctlExplore.ViewCtl.DisplayInProcessShell Then
            ForceSimShell()
            Return
        End If

        Dim x, y, z As Double

        ' block number goes here too
        If cnclink.IsConnected Then
            ' The view moves only when the position read succeeds. cncpos is still updated, with
            ' whatever the call left in x, y and z, which start at 0 each tick.
            If cnclink.GetProgramPosition(cncblock, x, y, z) Then
                GotoBlockAndPoint(cncblock, x, y, z)
            End If
            cncpos(0) = x
            cncpos(1) = y
            cncpos(2) = z
        Else
            ' Offline, each tick replays the next exported block.
            cncblock += 1
            GotoBlock(cncblock)
        End If

        RaiseEvent SimMove(Me)
    End Sub

    Private Sub SyncExportCodes()
        Dim oOpt As New CNCExport.ExportConfig
        Dim cfg As CNCExport.OffsetConfig
        Dim res As String

        ' Chocie block numbers for now - this code is not very important anyway
        cfg = oOpt.Presets(0)
        ' Registry settings are loaded, then block numbers are forced on so that machine block
        ' numbers can be matched to the export.
        oOpt.GetReg()
        oOpt.UseBlkNums = True
        cfg.File = System.IO.Path.GetTempFileName()

        ' A machine-relative unit setting is resolved to the machine's reported unit, falling back
        ' to the file's unit when that unit is unknown.
        If oOpt.UseUnits = CNCExport.CodeUnit.AsIsMachine Then
            Select Case GetProgramPositionUnit()
                Case UnitType.UnitInch : oOpt.UseUnits = CNCExport.CodeUnit.AlwaysInch
                Case UnitType.UnitMM : oOpt.UseUnits = CNCExport.CodeUnit.AlwaysMM
                Case Else : oOpt.UseUnits = CNCExport.CodeUnit.AsIsFile
            End Select
        End If

        oStp.oApt.SetCNCexportIsTracking(True)
        res = CNCExport.ExportCode(oStp, oOpt, cfg)
        ' The exported file itself is deleted, and GotoBlock and GotoBlockAndPoint then query the
        ' export lookups through oStp.oApt.
        IO.File.Delete(cfg.File)

        ' Resetting the counter makes offline replay start again at block 1.
        cncblock = 0

    End Sub

    Private Sub oStp_AnyChange(ByVal sender As Object) Handles oStp.AnyChange
        ' Toggling Track off and on reruns the export, shell setup and CNC load against the
        ' changed data.
        If Track = True Then
            Track = False
            Track = True
        End If
    End Sub
End Class
