''' <summary>
''' Keeps one process-wide CNC plugin connection behind shared members. ScanPlugins finds plugin
''' types once in the "plugins" folder beside the executing assembly. ActivePlugin names the
''' assembly and class, whose values LoadReg and SaveReg keep in user settings. InitPlugin turns
''' ActivePlugin into the live ActivePluginObj. It unloads any previous connection first, then calls
''' LoadCNC. Every query wrapper returns a fixed fallback when no plugin object exists, so callers
''' such as ExportConfig.GetPluginOverrides can run without a connection.
''' </summary>
Public Class ConnectCNCPlugin
    Private Const regsection As String = "CNC Plugin Export"

    Private Shared plug_inited As Boolean = False
    Public Shared ActivePlugin As PluginServices.AvailablePlugin
    Private Shared pluglst As PluginServices.AvailablePlugin() = Nothing

    Public Shared ActivePluginObj As stepnc_plugin.ICNCPlugin = Nothing

    ''' <summary>
    ''' Existing values of ActivePlugin serve as defaults when settings hold nothing.
    ''' </summary>
    Public Shared Sub LoadReg()
        ActivePlugin.AssemblyPath = UserSettings.QueryString(regsection, "CNC Plugin DLL", ActivePlugin.AssemblyPath)
        ActivePlugin.ClassName = UserSettings.QueryString(regsection, "CNC Plugin Class", ActivePlugin.ClassName)
    End Sub

    Public Shared Sub SaveReg()
        UserSettings.SaveString(regsection, "CNC Plugin DLL", ActivePlugin.AssemblyPath)
        UserSettings.SaveString(regsection, "CNC Plugin Class", ActivePlugin.ClassName)
    End Sub

    Public Shared Function ScanPlugins() As PluginServices.AvailablePlugin()
        ' The result is cached, so plugins added to the folder later are not seen until restart. A
        ' Nothing result becomes an empty array, so callers can iterate it and the scan is not
        ' repeated.
        If pluglst Is Nothing Then 'once-only plugin scan
            Dim pluginpath As String = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) 'library base dir
            pluginpath = IO.Path.Combine(pluginpath, "plugins")
            pluglst = PluginServices.FindPlugins(pluginpath, "stepnc_plugin.ICNCPlugin")
            If pluglst Is Nothing Then pluglst = {}
        End If
        Return pluglst
    End Function

    ''' <summary>
    ''' Set ActivePlugin before calling. The LoadCNC result is discarded, so a returned object may
    ''' still be unconnected, and IsConnected should be checked.
    ''' </summary>
    Public Shared Function InitPlugin() As stepnc_plugin.ICNCPlugin
        If ActivePluginObj IsNot Nothing Then ActivePluginObj.UnloadCNC() 'unload current connection if any
        ActivePluginObj = DirectCast(PluginServices.CreateInstance(ActivePlugin), stepnc_plugin.ICNCPlugin)
        ' The built-in reader polls the machine URL that the CNC toolbar keeps.
        If TypeOf ActivePluginObj Is stepnc_plugin.MTConnectBuiltin Then DirectCast(ActivePluginObj, stepnc_plugin.MTConnectBuiltin).ServerURL = UserSettings.QueryString("MT Connect", "Machine URL")
        LoadCNC()
        Return ActivePluginObj
    End Function

    Public Shared Function LoadCNC() As Boolean
        If ActivePluginObj Is Nothing Then Return False
        Return ActivePluginObj.LoadCNC()
    End Function

    Public Shared Function IsConnected() As Boolean
        If ActivePluginObj Is Nothing Then Return False
        Return ActivePluginObj.IsConnected()
    End Function

    Public Shared Function IsSTEPNCPosition() As Boolean
        If ActivePluginObj Is Nothing Then Return False
        Return ActivePluginObj.IsSTEPNCPosition()
    End Function

    Public Shared Sub UnloadCNC()
        If ActivePluginObj IsNot Nothing Then ActivePluginObj.UnloadCNC()
    End Sub

    Public Shared Function GetProgramPosition(ByRef block As Long, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        If ActivePluginObj Is Nothing Then Return False
        Return ActivePluginObj.GetProgramPosition(block, x, y, z)
    End Function

    ''' <summary>
    ''' Translates the plugin's unit enum to the application's own. Any value other than inch or
    ''' millimetre, or no plugin, gives UnitUnknown.
    ''' </summary>
    Public Shared Function GetProgramPositionUnit() As Utilities.UnitType
        If ActivePluginObj Is Nothing Then Return Utilities.UnitType.UnitUnknown
        Select Case ActivePluginObj.GetProgramPositionUnit()
            Case stepnc_plugin.UnitType.UnitInch : Return Utilities.UnitType.UnitInch
            Case stepnc_plugin.UnitType.UnitMM : Return Utilities.UnitType.UnitMM
            Case Else : Return Utilities.UnitType.UnitUnknown
        End Select
    End Function

    Public Shared Function GetProgramPositionUnitName() As String
        Return Utilities.UnitName(GetProgramPositionUnit())
    End Function

    ''' <summary>
    ''' With no plugin, block positions are treated as counts.
    ''' </summary>
    Public Shared Function GetProgramBlockType() As stepnc_plugin.BlockNumberType
        If ActivePluginObj Is Nothing Then Return stepnc_plugin.BlockNumberType.BlockCount
        Return ActivePluginObj.GetProgramBlockType()
    End Function

    Public Shared Function GetMachineDesc() As String
        If ActivePluginObj Is Nothing Then Return "No Plugin Loaded"
        Return ActivePluginObj.GetMachineDesc()
    End Function

    ''' <summary>
    ''' Fixed at 5, whatever plugin is active.
    ''' </summary>
    Public Shared Function GetMaxWorkOffset() As Integer
        Return 5
    End Function

    ''' <summary>
    ''' The user's Personal folder, used by ExportConfig.GetReg as the default program directory.
    ''' </summary>
    Public Shared Function GetDefaultProgramPath() As String
        Return Environment.GetFolderPath(Environment.SpecialFolder.Personal)
    End Function

    ''' <summary>
    ''' Does nothing when no plugin is loaded.
    ''' </summary>
    Public Shared Sub SelectMainProgram(ByVal path As String)
        If ActivePluginObj Is Nothing Then Return
        ActivePluginObj.SetCurrentProgram(path)
    End Sub
End Class
