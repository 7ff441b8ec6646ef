' Shows the settings used to export CNC code in the lorvelio format and keeps them in user
' settings between sessions. Initialize must run before the form is shown: it loads an
' ExportConfig, binds each control to one of its properties, and adds one tab per offset preset
' through AddOffset and MakeOffsetPick. Edits go straight into that config; OK writes it back to
' settings, while Cancel closes without writing. The shared ExportCode takes a config and one
' preset, picks the output path, passes every option to data.oApt, and then runs the export.
Option Explicit On
Option Strict On
Imports System.IO

Friend Class DlgExportLorvelio
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Settings section shared by ExportConfig and OffsetConfig; each preset adds its own name to
    ''' it to get a separate section.
    ''' </summary>
    Const regsection As String = "Lorvelio Export"
    ''' <summary>
    ''' Shared by every instance of the form: it is filled on the first MakeOffsetPick call and
    ''' never rebuilt here, so the offset count is read from ConnectLorvelio only once.
    ''' </summary>
    Public Shared Property AvailableOffsets As List(Of WorkOffset)
    ''' <summary>
    ''' Binds every control to a fresh ExportConfig, so changes made in the dialog land in opts
    ''' without any copy step.
    ''' </summary>
    Public Sub Initialize(ByVal data As StpData)
        Dim i As Integer

        ' get data
        oStp = data
        ' load user config
        opts = New ExportConfig()
        ' Saved values are loaded before any binding is added, so the controls open showing them.
        opts.GetReg()
        ' have to resize stuff
        Dim newFont = New System.Drawing.Font(Font.FontFamily, CInt(Font.Size * 1.5))
        alltabs.Font = newFont
        OKButton.Font = newFont
        btnCancel.Font = newFont

        ' populate id fields
        pickDigits.Items.Clear()
        For i = 1 To 6
            pickDigits.Items.Add(i.ToString())
        Next i

        ' The unit name is read once, here, so this label does not follow later changes made on
        ' the machine side.
        Dim setupstr As String = "Machine Units: " + Utilities.UnitName(ConnectLorvelio.GetCurrentProgramUnit())
        ' list of units available
        Dim unitOptions = New List(Of KeyValuePair(Of Integer, String))
        ' The keys match GetUnitType: 0 machine units, 2 mm, 3 inch, and 1 (or any other code) the
        ' file's own units.
        unitOptions.Add(New KeyValuePair(Of Integer, String)(0, setupstr))
        unitOptions.Add(New KeyValuePair(Of Integer, String)(1, "File Units"))
        unitOptions.Add(New KeyValuePair(Of Integer, String)(2, "Always MM"))
        unitOptions.Add(New KeyValuePair(Of Integer, String)(3, "Always Inch"))
        pickUnits.DataSource = unitOptions
        pickUnits.DisplayMember = "Value"
        pickUnits.ValueMember = "Key"
        ' The selected item's Key is written back to opts.UnitCode, and the loaded UnitCode picks
        ' the starting item.
        pickUnits.DataBindings.Add(New Binding("SelectedValue", opts, "UnitCode", True))

        Dim digitOptions = New List(Of KeyValuePair(Of Integer, String))
        ' The keys equal the digit count shown, so NumDigits holds the plain number 1 to 6.
        For i = 1 To 6
            digitOptions.Add(New KeyValuePair(Of Integer, String)(i, i.ToString()))
        Next i
        pickDigits.DataSource = digitOptions
        pickDigits.DisplayMember = "Value"
        pickDigits.ValueMember = "Key"
        pickDigits.DataBindings.Add(New Binding("SelectedValue", opts, "NumDigits", True))
        chkDigits.DataBindings.Add(New Binding("Checked", opts, "UseDigits", True))
        ' Called directly so the picker's enabled state and colour match the loaded UseDigits
        ' value, even if binding raises no CheckedChanged.
        chkDigits_Changed(chkDigits, New System.EventArgs())

        ' comment options
        Dim commentOptions = New List(Of KeyValuePair(Of Integer, String))
        ' ExportCode passes these keys unchanged to SetCNCexportComments; GetReg's default of 2 is
        ' "each workingstep".
        commentOptions.Add(New KeyValuePair(Of Integer, String)(0, "none"))
        commentOptions.Add(New KeyValuePair(Of Integer, String)(1, "basic comments"))
        commentOptions.Add(New KeyValuePair(Of Integer, String)(2, "each workingstep"))
        commentOptions.Add(New KeyValuePair(Of Integer, String)(3, "each toolpath"))
        commentOptions.Add(New KeyValuePair(Of Integer, String)(4, "each movement point"))
        commentOptions.Add(New KeyValuePair(Of Integer, String)(5, "maximum comments"))
        pickComments.DataSource = commentOptions
        pickComments.DisplayMember = "Value"
        pickComments.ValueMember = "Key"
        pickComments.DataBindings.Add(New Binding("SelectedValue", opts, "CommentCode", True))

        ' other settings
        chkStop.DataBindings.Add(New Binding("Checked", opts, "UseOptStop", True))
        chkBlknums.DataBindings.Add(New Binding("Checked", opts, "UseBlkNums", True))
        chkForceBase.DataBindings.Add(New Binding("Checked", opts, "UseForceBase", True))
        chkToolFeeds.DataBindings.Add(New Binding("Checked", opts, "UseToolFeeds", True))
        cbLoadCNC.DataBindings.Add(New Binding("Checked", opts, "ProgLoad", True))
        ' A plain Text binding with no change event from opts, so GetDir_Click must reread it
        ' after setting ProgDir in code.
        txtDir.DataBindings.Add(New Binding("Text", opts, "ProgDir"))
        ' add other tabs
        For Each pr In opts.Presets
            AddOffset(pr)
        Next pr
    End Sub

    ''' <summary>
    ''' Builds a new picker over AvailableOffsets. The first call fills the list with -1 "no
    ''' offsets", 0 "cancel offsets with H0", then 1 to the machine's maximum; if that maximum is 3,
    ''' the list holds 5 entries, the last named "offset #3 (G15 H3)". A maximum of 0 or less leaves
    ''' only the first two.
    ''' </summary>
    Public Function MakeOffsetPick() As ComboBox
        Dim cb As ComboBox
        If AvailableOffsets Is Nothing Then
            AvailableOffsets = New List(Of WorkOffset)()
            Dim wo1 As New WorkOffset()
            wo1.OfsName = "no offsets"
            wo1.OfsNum = -1
            AvailableOffsets.Add(wo1)
            wo1 = New WorkOffset()
            wo1.OfsName = "cancel offsets with H0"
            wo1.OfsNum = 0
            AvailableOffsets.Add(wo1)
            Dim nOffsets As Integer = ConnectLorvelio.GetMaxWorkOffset()
            For i As Integer = 1 To nOffsets
                Dim ofs As New WorkOffset()
                ' Both placeholders take the same number i.
                ofs.OfsName = String.Format("offset #{0} (G15 H{0})", i)
                ofs.OfsNum = i
                AvailableOffsets.Add(ofs)
            Next
        End If
        cb = New System.Windows.Forms.ComboBox
        cb.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        cb.BackColor = System.Drawing.SystemColors.Window
        cb.Cursor = System.Windows.Forms.Cursors.Default
        ' DropDownList allows only list entries, so the bound value is always one of the OfsNum
        ' values.
        cb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cb.ForeColor = System.Drawing.SystemColors.WindowText
        cb.RightToLeft = System.Windows.Forms.RightToLeft.No
        ' Each picker gets its own BindingContext and BindingSource, so each has its own position.
        ' If every combo bound the shared list directly, they would share one CurrencyManager, and
        ' choosing an offset on one tab would move all the others.
        cb.BindingContext = New BindingContext()
        Dim bdn As New BindingSource()
        bdn.DataSource = AvailableOffsets
        cb.DataSource = bdn
        cb.DisplayMember = "OfsName"
        cb.ValueMember = "OfsNum"
        Return cb
    End Function

    ''' <summary>
    ''' Adds one tab with name, file and offset fields bound to cfg and returns the offset picker.
    ''' </summary>
    Public Function AddOffset(ByVal cfg As OffsetConfig) As ComboBox
        Dim tlp As New TableLayoutPanel()
        Dim pickOfs As ComboBox = MakeOffsetPick()
        Dim lName As New System.Windows.Forms.Label
        Dim lFile As New System.Windows.Forms.Label
        Dim lWkofs As New System.Windows.Forms.Label
        Dim txFile As New System.Windows.Forms.TextBox
        Dim txName As New System.Windows.Forms.TextBox
        Dim tabByO As New TabPage()
        ' The tab title is copied once, not bound, so editing the Name box later does not retitle
        ' the tab.
        tabByO.Text = cfg.Name
        tabByO.Padding = New System.Windows.Forms.Padding(3)
        tabByO.UseVisualStyleBackColor = True
        lName.Text = "Name"
        lFile.Text = "File"
        lWkofs.Text = "Offset"
        lName.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        lFile.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        lWkofs.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        txFile.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        txName.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)

        ' Labels size to their text and the middle column takes all spare width; the third column
        ' and the fixed 20 pixel fourth row stay empty.
        tlp.ColumnCount = 3
        tlp.ColumnStyles.Add(New ColumnStyle())
        tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        tlp.ColumnStyles.Add(New ColumnStyle())
        tlp.Controls.Add(lName, 0, 0)
        tlp.Controls.Add(txName, 1, 0)
        tlp.Controls.Add(lFile, 0, 1)
        tlp.Controls.Add(txFile, 1, 1)
        tlp.Controls.Add(lWkofs, 0, 2)
        tlp.Controls.Add(pickOfs, 1, 2)
        tlp.Location = New System.Drawing.Point(6, 17)
        tlp.RowCount = 4
        tlp.RowStyles.Add(New RowStyle())
        tlp.RowStyles.Add(New RowStyle())
        tlp.RowStyles.Add(New RowStyle())
        tlp.RowStyles.Add(New RowStyle(SizeType.Absolute, 20))
        tlp.Size = New System.Drawing.Size(418, 296)
        tlp.TabIndex = 8
        alltabs.Controls.Add(tabByO)
        tabByO.Controls.Add(tlp)
        ' Bound once on the form, so that the bindings take hold.
        txFile.DataBindings.Add(New Binding("Text", cfg, "File"))
        txName.DataBindings.Add(New Binding("Text", cfg, "Name"))

        ' Bound through SelectedValue, so the picker's OfsNum goes to cfg.Wkofs; a preset with no
        ' saved value starts at 0.
        pickOfs.DataBindings.Add(New Binding("SelectedValue", cfg, "Wkofs", True))
        Return pickOfs
    End Function

    ' get directory, change
    Private Sub GetDir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles bnDirPick.Click
        ' Starts the browser at the current export directory.
        dlgDirBrowse.SelectedPath = opts.ProgDir
        dlgDirBrowse.Description = "Export Directory"
        dlgDirBrowse.ShowDialog()
        ' Only the selected path is checked; after a cancelled browse it still holds the preset
        ' value, so ProgDir is set to the same path again.
        If Not String.IsNullOrEmpty(dlgDirBrowse.SelectedPath) Then
            opts.ProgDir = dlgDirBrowse.SelectedPath
            ' ExportConfig raises no change event, so the bound box is read again to show it.
            txtDir.DataBindings("Text").ReadValue()
        End If
    End Sub

    ' turn digit force on or off
    Private Sub chkDigits_Changed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDigits.CheckedChanged
        ' The chosen digit count stays in NumDigits and is still saved while the picker is off;
        ' ExportCode sends -1 instead whenever UseDigits is false.
        pickDigits.Enabled = chkDigits.Checked
        If chkDigits.Checked Then
            pickDigits.BackColor = SystemColors.Window
        Else
            pickDigits.BackColor = SystemColors.Control
        End If

    End Sub

    ' ok: store changes
    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        ' Writes the main options and then each preset to their settings sections.
        opts.SaveReg()
        Me.Close()
    End Sub

    ' cancel: discard
    Private Sub CancelClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        ' SaveReg is not called, so stored settings stay as they were.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ' class for program options
    Public Class ExportConfig
        ''' <summary>
        ''' Plain auto-properties with no change notification; controls push edits in, and only
        ''' ReadValue pulls a change made in code back out.
        ''' </summary>
        Public Property ProgDir As String
        Public Property ProgLoad As Boolean
        Public Property UseDigits As Boolean
        Public Property NumDigits As Integer
        Public Property CommentCode As Integer
        Public Property UnitCode As Integer
        Public Property UseOptStop As Boolean
        Public Property UseBlkNums As Boolean
        Public Property UseForceBase As Boolean
        Public Property UseToolFeeds As Boolean
        Public Property Presets As OffsetConfig()

        ''' <summary>
        ''' ReDim gives indices 0 to 2, and the character steps by code point from A, so the presets
        ''' are named "Offset A", "Offset B" and "Offset C".
        ''' </summary>
        Public Sub New()
            ReDim Presets(2)
            Dim chr As Char = "A"c
            For i As Integer = 0 To 2
                Presets(i) = New OffsetConfig(String.Format("Offset {0}", chr))
                chr = ChrW(Convert.ToUInt16(chr) + 1)
            Next
        End Sub

        ' get saved prefs
        Public Sub GetReg()
            ' The program path from ConnectLorvelio is used only when no directory has been saved
            ' yet.
            ProgDir = UserSettings.QueryString(regsection, "Program Directory", ConnectLorvelio.GetDefaultProgramPath())
            ProgLoad = UserSettings.QueryBoolean(regsection, "Program Load", False)
            UseDigits = UserSettings.QueryBoolean(regsection, "Use Digits", False)
            NumDigits = UserSettings.QueryDword(regsection, "Digits", 3)
            CommentCode = UserSettings.QueryDword(regsection, "Comments", 2)
            UnitCode = UserSettings.QueryDword(regsection, "Units", 0)
            UseOptStop = UserSettings.QueryBoolean(regsection, "Use Optional Stop", False)
            UseBlkNums = UserSettings.QueryBoolean(regsection, "Use Block Numbers", False)
            ' The stored key names differ from the property names; keep these keys as they are, or
            ' previously saved values will no longer be found.
            UseForceBase = UserSettings.QueryBoolean(regsection, "Disable Feed Optimization", False)
            UseToolFeeds = UserSettings.QueryBoolean(regsection, "Actual Tool Feed Optimization", False)
            ' Each preset reads its own section after the main options are loaded.
            For Each p In Presets
                p.GetReg()
            Next p
        End Sub

        ' write prefs
        Public Sub SaveReg()
            UserSettings.SaveString(regsection, "Program Directory", ProgDir)
            UserSettings.SaveBoolean(regsection, "Program Load", ProgLoad)
            UserSettings.SaveBoolean(regsection, "Use Digits", UseDigits)
            UserSettings.SaveDword(regsection, "Digits", NumDigits)
            UserSettings.SaveDword(regsection, "Comments", CommentCode)
            UserSettings.SaveDword(regsection, "Units", UnitCode)
            UserSettings.SaveBoolean(regsection, "Use Optional Stop", UseOptStop)
            UserSettings.SaveBoolean(regsection, "Use Block Numbers", UseBlkNums)
            UserSettings.SaveBoolean(regsection, "Disable Feed Optimization", UseForceBase)
            UserSettings.SaveBoolean(regsection, "Actual Tool Feed Optimization", UseToolFeeds)
            For Each p In Presets
                p.SaveReg()
            Next p
        End Sub

        ''' <summary>
        ''' Turns UnitCode into a unit type. Code 0 asks ConnectLorvelio each time it is called, so
        ''' the result can differ from the label built in Initialize. Code 1 and any unlisted code
        ''' give UnitUnknown, which ExportCode sends as "asis".
        ''' </summary>
        Public Function GetUnitType() As Utilities.UnitType
            Select Case UnitCode
                Case 0 ' current machine units
                    Return ConnectLorvelio.GetCurrentProgramUnit()
                Case 2 ' always mm
                    Return Utilities.UnitType.UnitMM
                Case 3 ' always inch
                    Return Utilities.UnitType.UnitInch
                Case Else ' default: file's units
                    Return Utilities.UnitType.UnitUnknown
            End Select
        End Function
    End Class

    Public Class WorkOffset
        ''' <summary>
        ''' OfsNum is the value bound to a preset's Wkofs; OfsName is the text shown in the picker.
        ''' </summary>
        Public Property OfsNum As Integer
        Public Property OfsName As String
    End Class

    ' export offset data tabs
    Public Class OffsetConfig
        ''' <summary>
        ''' Set once in the constructor. Name may change, but the settings section is always built
        ''' from regname, so renaming a preset does not move where it is stored.
        ''' </summary>
        Dim regname As String
        Public Property Name As String
        Public Property File As String
        Public Property Wkofs As Integer

        Public Sub New(ByVal nm As String)
            Name = nm
            regname = nm
        End Sub

        Public Sub GetReg()
            ' For the second preset this gives "Lorvelio Export Offset B".
            Dim secname As String = String.Format("{0} {1}", regsection, regname)
            Name = UserSettings.QueryString(secname, "Name", Name)
            File = UserSettings.QueryString(secname, "File", File)
            ' Defaults to 0, the "cancel offsets with H0" entry, when nothing is saved.
            Wkofs = UserSettings.QueryDword(secname, "Work Offset", 0)
        End Sub

        Public Sub SaveReg()
            Dim secname As String = String.Format("{0} {1}", regsection, regname)
            ' save it according to registry name
            If String.IsNullOrEmpty(Name) Then
                Name = regname
            End If
            UserSettings.SaveString(secname, "Name", Name)
            UserSettings.SaveString(secname, "File", File)
            UserSettings.SaveDword(secname, "Work Offset", Wkofs)
        End Sub
    End Class

    ''' <summary>
    ''' Set by Initialize; used by HasWorkpieceCompleteProbing and the tool dialog, so both need
    ''' Initialize to have run.
    ''' </summary>
    Private oStp As StpData
    Private exec_ids As List(Of Long)
    Dim opts As ExportConfig

    ''' <summary>
    ''' Shared, so it runs without a form. It returns an empty string when the user cancels the save
    ''' dialog, and otherwise the path it handed to ExportCNC.
    ''' </summary>
    Public Shared Function ExportCode(ByVal data As STEPNCExplorer.StpData, ByVal opts As STEPNCExplorer.DlgExportLorvelio.ExportConfig, ByVal wkofs As OffsetConfig) As String
        ' get a filename
        Dim savepath As String = Nothing
        ' With no preset file name the user is asked for one; otherwise the name is joined to
        ' ProgDir, so a ProgDir of "out" and a File of "part.min" give "out\part.min", and a
        ' rooted File is used as it is.
        If String.IsNullOrEmpty(wkofs.File) Then

            Dim dlgFileSave As New System.Windows.Forms.SaveFileDialog()
            dlgFileSave.Title = "Export Code As"
            dlgFileSave.Filter = "Lorvelio Files (*.min)|*.min|All Files (*.*)|*.*||"
            dlgFileSave.InitialDirectory = opts.ProgDir
            dlgFileSave.CheckPathExists = True

            If Not (dlgFileSave.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                Return String.Empty
            End If
            If String.IsNullOrEmpty(dlgFileSave.FileName) Then
                Return String.Empty
            End If
            savepath = dlgFileSave.FileName
        Else
            savepath = Path.Combine(opts.ProgDir, wkofs.File)
        End If

        ' configure export options
        ' units
        Select Case opts.GetUnitType()
            Case Utilities.UnitType.UnitUnknown
                data.oApt.SetCNCexportUnits("asis")
            Case Utilities.UnitType.UnitInch
                data.oApt.SetCNCexportUnits("inch")
            Case Utilities.UnitType.UnitMM
                data.oApt.SetCNCexportUnits("millimeter")
        End Select
        If opts.UseDigits Then
            data.oApt.SetCNCexportNumberOfDigits(opts.NumDigits)
        Else
            ' -1 is sent whenever forced digits are off.
            data.oApt.SetCNCexportNumberOfDigits(-1)
        End If
        data.oApt.SetCNCexportWorkoffset(wkofs.Wkofs)
        data.oApt.SetCNCexportInsertStopAfterWorkingstep(opts.UseOptStop)
        data.oApt.SetCNCexportUsingBlocknumbers(opts.UseBlkNums)
        ' Inverted: checking UseForceBase turns speed override off.
        data.oApt.SetCNCexportSpeedOverride(Not opts.UseForceBase)
        data.oApt.SetCNCexportToolOpts(opts.UseToolFeeds)
        data.oApt.SetCNCexportComments(opts.CommentCode)
        ' Traceability is always off and TCP always on, whatever the dialog holds.
        data.oApt.SetCNCexportTraceability(False)
        data.oApt.SetCNCexportUsingTCP(True)

        ' export
        Try
            data.oApt.ExportCNC(savepath, "lorvelio")
        Catch e As Exception
            MessageBox.Show("Problems exporting code for file", "Problems Exporting", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        Return savepath

    End Function

    ' is there a WORKPIECE_COMPLETE_PROBING in here?
    Private Function HasWorkpieceCompleteProbing(ByRef nId As Long) As Boolean
        If oStp.oFind.IsWorkplan(nId) Then
            For idx As Long = 0 To oStp.oFind.GetNestedExecutableCount(nId) - 1
                If HasWorkpieceCompleteProbing(oStp.oFind.GetNestedExecutableNext(nId, idx)) Then
                    Return True
                End If
            Next idx
            Return False
        Else
            ' is this a WORKPIECE_COMPLETE_PROBING ?
            Return oStp.oFind.GetExecutableType(nId) = "WORKPIECE_COMPLETE_PROBING"
        End If
    End Function

    ' edit tool names
    Private Sub cmdToolSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdToolSettings.Click
        ' The tool dialog works on the same oStp, so its edits are already in the data when it
        ' closes, and its result needs no handling.
        Dim dlgTooling = New DlgCustomTools()
        dlgTooling.Initialize(oStp)
        Dim tlResult As System.Windows.Forms.DialogResult = dlgTooling.ShowDialog(FindForm())
        If tlResult = System.Windows.Forms.DialogResult.OK Then
            ' do nothing (tools directly added)
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        dlgTooling.Dispose()
    End Sub
End Class
