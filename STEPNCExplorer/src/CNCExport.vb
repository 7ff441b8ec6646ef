''' <summary>
''' Holds the CNC code export settings and runs the export. ExportConfig and its OffsetConfig
''' presets load from and save to user settings under sections named from "CNC Export".
''' GetPluginOverrides then settles any machine-dependent unit choice using the connected CNC
''' plugin. ExportCode takes a config and one work offset, picks an output path from the offset's
''' file or a save dialog, and pushes each option to data.oApt before calling ExportCNC with the
''' chosen style. ExportCodeAsStyle chains these steps from stored settings. KnownStyles pairs each
''' style symbol, which is passed to ExportCNC and ConfigFileSave, with a display label.
''' </summary>
Public Module CNCExport
    ''' <summary>
    ''' Settings section for the global export options, and the prefix of each offset's own section,
    ''' such as "CNC Export Offset A".
    ''' </summary>
    Private Const regsection As String = "CNC Export"

    ''' <summary>
    ''' Stored as an integer and passed by value to SetCNCexportComments. MaxComments is a defined
    ''' member, so it passes the IsDefined check in GetReg.
    ''' </summary>
    Public Enum CodeComment
        None = 0
        BasicComments
        EachWorkingstep
        EachToolpath
        EachPoint
        MaxComments
    End Enum

    ''' <summary>
    ''' AsIsMachine is meant to be replaced by GetPluginOverrides before export. ExportCode has no
    ''' case for it, so if it is still set, no unit call is made.
    ''' </summary>
    Public Enum CodeUnit
        AsIsMachine = 0
        AsIsFile
        AlwaysMM
        AlwaysInch
    End Enum

    ''' <summary>
    ''' Built on first read and kept for the life of the process. AddCustomStyle appends to this
    ''' same list.
    ''' </summary>
    Private _KnownStyles As List(Of KeyValuePair(Of String, String)) = Nothing
    Public ReadOnly Property KnownStyles As List(Of KeyValuePair(Of String, String))
        Get
            If _KnownStyles Is Nothing Then 'each new postprocessor has to be added here
                _KnownStyles = New List(Of KeyValuePair(Of String, String))
                _KnownStyles.Add(New KeyValuePair(Of String, String)("fanuc", "FANUC"))
                _KnownStyles.Add(New KeyValuePair(Of String, String)("siemens", "Siemens"))
                _KnownStyles.Add(New KeyValuePair(Of String, String)("siemens-810", "Siemens 810"))
                _KnownStyles.Add(New KeyValuePair(Of String, String)("siemens-traori", "Siemens with TRAORI"))
                _KnownStyles.Add(New KeyValuePair(Of String, String)("lorvelio", "Lorvelio"))
                _KnownStyles.Add(New KeyValuePair(Of String, String)("mdsi", "MDSI Lathe"))
                _KnownStyles.Add(New KeyValuePair(Of String, String)("haas", "Haas"))
                _KnownStyles.Add(New KeyValuePair(Of String, String)("heidenhain", "Heidenhain"))
                _KnownStyles.Add(New KeyValuePair(Of String, String)("heidenhain-ac", "Heidenhain AC"))
                _KnownStyles.Add(New KeyValuePair(Of String, String)("heidenhain-bc", "Heidenhain BC"))
                _KnownStyles.Add(New KeyValuePair(Of String, String)("dmis", "DMIS"))
                _KnownStyles.Add(New KeyValuePair(Of String, String)("dmis-cnc", "DMIS CNC"))
                _KnownStyles.Add(New KeyValuePair(Of String, String)("dmis-manual", "DMIS Manual"))
                _KnownStyles.Add(New KeyValuePair(Of String, String)("esab", "ESAB Plate Cutting"))
                _KnownStyles.Add(New KeyValuePair(Of String, String)("apt", "APT"))
            End If
            Return _KnownStyles
        End Get
    End Property

    ''' <summary>
    ''' Matches on either the symbol or the label, so passing "FANUC" returns the existing ("fanuc",
    ''' "FANUC") pair. An unknown symbol such as "okuma" is added as ("okuma", "okuma (custom)").
    ''' Repeat calls return that entry and add no duplicate.
    ''' </summary>
    Public Function AddCustomStyle(ByVal sym As String) As KeyValuePair(Of String, String)
        For Each kvp In KnownStyles
            If kvp.Key = sym Or kvp.Value = sym Then
                Return kvp 'already exists
            End If
        Next
        Dim newkvp As New KeyValuePair(Of String, String)(sym, sym & " (custom)")
        KnownStyles.Add(newkvp)
        Return newkvp
    End Function

    ''' <summary>
    ''' Only the filter and title are set, and the caller owns the dialog. Styles not named below,
    ''' including "dmis-cnc" and any custom style, fall to the text-file filter.
    ''' </summary>
    Public Sub ConfigFileSave(ByRef dlg As SaveFileDialog, ByVal filetype As String, Optional ByVal title As String = "")
        If String.IsNullOrEmpty(title) Then
            dlg.Title = "Export Code As"
        Else
            dlg.Title = title
        End If
        Select Case filetype 'each new postprocessor has to added here
            Case "fanuc"
                dlg.Filter = "Fanuc Files (*.fanuc)|*.fanuc|All Files (*.*)|*.*||"
            Case "siemens", "siemens-810", "siemens-traori"
                dlg.Filter = "Siemens Files (*.mpf)|*.mpf|All Files (*.*)|*.*||"
            Case "lorvelio"
                dlg.Filter = "Lorvelio Files (*.min)|*.min|All Files (*.*)|*.*||"
            Case "mdsi"
                dlg.Filter = "MDSI Files (*.mdsi)|*.mdsi|All Files (*.*)|*.*||"
            Case "haas"
                dlg.Filter = "Haas Files (*.nc)|*.nc|All Files (*.*)|*.*||"
            Case "esab"
                dlg.Filter = "ESAB Files (*.cnc)|*.cnc|All Files (*.*)|*.*||"
            Case "dmis", "dmis-manual"
                dlg.Filter = "DMIS Files (*.dmi)|*.dmi|All Files (*.*)|*.*||"
            Case "heidenhain", "heidenhain-ac", "heidenhain-bc"
                dlg.Filter = "Heidenhain Files (*.i)|*.i|All Files (*.*)|*.*||"
            Case "apt"
                dlg.Filter = "APT Files (*.cls)|*.cls|All Files (*.*)|*.*||"
            Case Else
                dlg.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*||"
        End Select
    End Sub

    ''' <summary>
    ''' One named work-offset preset. regname is fixed by the constructor and keys its settings
    ''' section, while Name is a display name that settings may replace.
    ''' </summary>
    Public Class OffsetConfig
        Private regname As String
        Public Property Name As String
        Public Property File As String
        Public Property Wkofs As Integer

        Public Sub New(ByVal nm As String)
            Me.Name = nm
            Me.regname = nm
        End Sub

        ''' <summary>
        ''' The current Name and File serve as defaults when nothing is stored, but Work Offset
        ''' always defaults to 0.
        ''' </summary>
        Public Sub GetReg()
            Dim sname As String = String.Format("{0} {1}", regsection, regname)
            Name = UserSettings.QueryString(sname, "Name", Name)
            File = UserSettings.QueryString(sname, "File", File)
            Wkofs = UserSettings.QueryDword(sname, "Work Offset", 0)
        End Sub

        Public Sub SaveReg()
            Dim sname As String = String.Format("{0} {1}", regsection, regname)
            ' A blank display name is reset to the section name before saving, so a later GetReg
            ' never reads back an empty name.
            If String.IsNullOrEmpty(Me.Name) Then Me.Name = regname
            UserSettings.SaveString(sname, "Name", Me.Name)
            UserSettings.SaveString(sname, "File", Me.File)
            UserSettings.SaveDword(sname, "Work Offset", Me.Wkofs)
        End Sub
    End Class

    Public Class WorkOffset
        Public Property OfsNum As Integer
        Public Property OfsName As String

        Public Sub New()
        End Sub
    End Class

    ''' <summary>
    ''' Call GetReg before use, then GetPluginOverrides, since the constructor leaves every option
    ''' but the offset presets at its type default.
    ''' </summary>
    Public Class ExportConfig
        Public Property ProgDir As String
        Public Property ProgStyle As String
        Public Property UseDigits As Boolean
        Public Property NumDigits As Integer
        Public Property UseComments As CodeComment
        Public Property UseUnits As CodeUnit
        Public Property UseOptStop As Boolean
        Public Property UseBlkNums As Boolean
        Public Property UseForceBase As Boolean
        Public Property UseToolFeeds As Boolean
        Public Property Presets() As OffsetConfig()
        Public Property DfltOfs As OffsetConfig

        Public Sub New()
            ' Three presets, indexes 0 to 2.
            ReDim Presets(2)
            Dim cnt As Char = "A"c
            For i As Integer = 0 To 2
                Presets(i) = New OffsetConfig(String.Format("Offset {0}", cnt))
                ' Steps the letter by its code point: 'A' is 65, giving 66 'B' and then 67 'C'.
                cnt = ChrW(Convert.ToUInt16(cnt) + 1)
            Next
            DfltOfs = New OffsetConfig("Default Work Offset")
        End Sub

        Public Sub GetReg()
            'defaults
            Me.ProgDir = UserSettings.QueryString(regsection, "Program Directory", ConnectCNCPlugin.GetDefaultProgramPath())
            Me.ProgStyle = UserSettings.QueryString(regsection, "Program Style", "fanuc")
            Me.UseDigits = UserSettings.QueryBoolean(regsection, "Use Digits", False)
            Me.NumDigits = UserSettings.QueryDword(regsection, "Digits", 3)
            ' A stored value outside the enum, such as 9, falls back to 0, which is None. A
            ' missing value gives EachWorkingstep.
            Dim cmt As Integer = UserSettings.QueryDword(regsection, "Comments", CodeComment.EachWorkingstep)
            If Not [Enum].IsDefined(GetType(CodeComment), cmt) Then cmt = 0 'unknown comment level
            Me.UseComments = CType(cmt, CodeComment)
            Dim un As Integer = UserSettings.QueryDword(regsection, "Units", CodeUnit.AsIsFile)
            ' An undefined stored unit falls back to 1, which is AsIsFile.
            If Not [Enum].IsDefined(GetType(CodeUnit), un) Then un = 1 'invalid unit setting
            Me.UseUnits = CType(un, CodeUnit)
            Me.UseOptStop = UserSettings.QueryBoolean(regsection, "Use Optional Stop", False)
            Me.UseBlkNums = UserSettings.QueryBoolean(regsection, "Use Block Numbers", False)
            ' The stored key reads as disabling feed optimization, and ExportCode passes this
            ' value negated as the speed override.
            Me.UseForceBase = UserSettings.QueryBoolean(regsection, "Disable Feed Optimization", False)
            Me.UseToolFeeds = UserSettings.QueryBoolean(regsection, "Actual Tool Feed Optimization", False)

            ' Offsets load after the global options. Their sections are separate and do not depend
            ' on the values above.
            Me.DfltOfs.GetReg()
            For Each pre In Me.Presets
                pre.GetReg()
            Next
        End Sub

        Public Sub SaveReg()
            UserSettings.SaveString(regsection, "Program Directory", Me.ProgDir)
            UserSettings.SaveString(regsection, "Program Style", Me.ProgStyle)
            UserSettings.SaveBoolean(regsection, "Use Digits", Me.UseDigits)
            UserSettings.SaveDword(regsection, "Digits", Me.NumDigits)
            UserSettings.SaveDword(regsection, "Comments", CInt(Me.UseComments))
            UserSettings.SaveDword(regsection, "Units", CInt(Me.UseUnits))
            UserSettings.SaveBoolean(regsection, "Use Optional Stop", Me.UseOptStop)
            UserSettings.SaveBoolean(regsection, "Use Block Numbers", Me.UseBlkNums)
            UserSettings.SaveBoolean(regsection, "Disable Feed Optimization", Me.UseForceBase)
            UserSettings.SaveBoolean(regsection, "Actual Tool Feed Optimization", Me.UseToolFeeds)

            Me.DfltOfs.SaveReg()
            For Each pre In Me.Presets
                pre.SaveReg()
            Next
        End Sub

        ''' <summary>
        ''' Depends on the active plugin from ConnectCNCPlugin, so it gives AsIsFile when no plugin
        ''' is loaded or its unit is unknown. Other unit settings are left untouched.
        ''' </summary>
        Public Sub GetPluginOverrides()
            'apply CNC-imposed restrictions on units
            If Me.UseUnits = CodeUnit.AsIsMachine Then
                Select Case ConnectCNCPlugin.GetProgramPositionUnit()
                    Case Utilities.UnitType.UnitInch
                        Me.UseUnits = CodeUnit.AlwaysInch
                    Case Utilities.UnitType.UnitMM
                        Me.UseUnits = CodeUnit.AlwaysMM
                    Case Else
                        Me.UseUnits = CodeUnit.AsIsFile
                End Select
            End If
        End Sub
    End Class

    ''' <summary>
    ''' The result is the program path on success, an empty string when the dialog is cancelled or
    ''' gives no name, and Nothing when export throws. Callers should treat both empty and Nothing
    ''' as no output.
    ''' </summary>
    Public Function ExportCode(data As StpData, ByVal opts As ExportConfig, ByVal wkofs As OffsetConfig) As String
        Dim prgpath As String
        ' A preset with a stored file name skips the dialog and writes into ProgDir without
        ' asking, overwriting whatever is there.
        If String.IsNullOrEmpty(wkofs.File) Then
            Dim dlg As New SaveFileDialog
            ConfigFileSave(dlg, opts.ProgStyle)
            dlg.InitialDirectory = opts.ProgDir
            dlg.CheckPathExists = True
            If dlg.ShowDialog() <> DialogResult.OK Then Return String.Empty
            If String.IsNullOrEmpty(dlg.FileName) Then Return String.Empty
            prgpath = dlg.FileName
        Else
            prgpath = IO.Path.Combine(opts.ProgDir, wkofs.File)
        End If

        Select Case opts.UseUnits
            Case CodeUnit.AsIsFile : data.oApt.SetCNCexportUnits("asis")
            Case CodeUnit.AlwaysInch : data.oApt.SetCNCexportUnits("inch")
            Case CodeUnit.AlwaysMM : data.oApt.SetCNCexportUnits("millimeter")
        End Select

        ' Passing -1 is how "no fixed digit count" is sent when UseDigits is off.
        If opts.UseDigits Then
            data.oApt.SetCNCexportNumberOfDigits(opts.NumDigits)
        Else
            data.oApt.SetCNCexportNumberOfDigits(-1)
        End If

        ' Every option is set on data.oApt before ExportCNC, so export sees the options of this
        ' call. Traceability and TCP are forced to fixed values here, whatever the config says.
        data.oApt.SetCNCexportWorkoffset(wkofs.Wkofs)
        data.oApt.SetCNCexportInsertStopAfterWorkingstep(opts.UseOptStop)
        data.oApt.SetCNCexportUsingBlocknumbers(opts.UseBlkNums)
        data.oApt.SetCNCexportSpeedOverride(Not opts.UseForceBase)
        data.oApt.SetCNCexportToolOpts(opts.UseToolFeeds)
        data.oApt.SetCNCexportComments(CInt(opts.UseComments))
        data.oApt.SetCNCexportTraceability(False)
        data.oApt.SetCNCexportUsingTCP(True)

        Try
            data.oApt.ExportCNC(prgpath, opts.ProgStyle)
        Catch ex As Exception
            MessageBox.Show("Could not create machine instructions: " & ex.Message, "Load Program", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return Nothing
        End Try
        Return prgpath
    End Function

    ''' <summary>
    ''' An empty or Nothing style keeps the stored program style. Export always uses the default
    ''' work offset, never a preset. Exceptions from reading settings are reported the same way as
    ''' export failures.
    ''' </summary>
    Public Function ExportCodeAsStyle(ByVal data As StpData, ByVal style As String) As String
        Try
            Dim conv As New ExportConfig
            conv.GetReg()
            conv.GetPluginOverrides()
            If Not String.IsNullOrEmpty(style) Then conv.ProgStyle = style
            Return ExportCode(data, conv, conv.DfltOfs)
        Catch ex As Exception
            MessageBox.Show("Could not create machine instructions: " & ex.Message, "Load Program", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Depth-first search through nested workplans, stopping at the first executable of type
    ''' WORKPIECE_COMPLETE_PROBING. An empty workplan gives False.
    ''' </summary>
    Private Function HasWorkpieceCompleteProbing(data As StpData, ByRef nId As Long) As Boolean
        If data.oFind.IsWorkplan(nId) Then
            For i = 0L To data.oFind.GetNestedExecutableCount(nId) - 1L
                If HasWorkpieceCompleteProbing(data, data.oFind.GetNestedExecutableNext(nId, i)) Then
                    Return True
                End If
            Next
            Return False
        Else
            Return data.oFind.GetExecutableType(nId) = "WORKPIECE_COMPLETE_PROBING"
        End If
    End Function

End Module
