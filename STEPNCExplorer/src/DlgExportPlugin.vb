''' <summary>
''' Settings of the machine code export (CNCExport.ExportConfig) and of the CNC plug-in. Shaped
''' after DlgExportLorvelio: one settings tab, then one tab a work offset preset and the default.
''' </summary>
Public Class DlgExportPlugin
    Inherits System.Windows.Forms.Form

    Private oStp As StpData
    Private opts As ExportConfig

    ''' <summary>
    ''' Filled once, on the first MakeOffsetPick call; every preset picker lists the same entries.
    ''' </summary>
    Private Shared AvailableOffsets As List(Of WorkOffset)

    Public Sub Initialize(ByVal stp As StpData)
        Dim i As Integer
        oStp = stp
        ' load user config; it must be read before the bindings below
        opts = New ExportConfig()
        opts.GetReg()
        ' have to resize stuff
        Dim newFont As New Font(Font.FontFamily, CInt(Font.Size * 1.5))
        alltabs.Font = newFont
        OKButton.Font = newFont
        btnCancel.Font = newFont

        ' A saved style that is not known is added as custom, so the box can show it.
        Dim cur As KeyValuePair(Of String, String) = AddCustomStyle(opts.ProgStyle)
        For Each kvp In KnownStyles
            pickStyle.Items.Add(kvp.Value)
        Next
        pickStyle.Text = cur.Value

        ' plug-ins found beside the program; the saved one is selected, else the first
        ConnectCNCPlugin.LoadReg()
        For Each plg In ConnectCNCPlugin.ScanPlugins()
            pickPlugin.Items.Add(plg.ClassName)
            If plg.ClassName = ConnectCNCPlugin.ActivePlugin.ClassName Then pickPlugin.SelectedIndex = pickPlugin.Items.Count - 1
        Next
        If pickPlugin.SelectedIndex < 0 AndAlso pickPlugin.Items.Count > 0 Then pickPlugin.SelectedIndex = 0

        ' list of units available, keyed by CodeUnit
        Dim unitOptions As New List(Of KeyValuePair(Of CodeUnit, String))
        unitOptions.Add(New KeyValuePair(Of CodeUnit, String)(CodeUnit.AsIsMachine, "Machine Units: " + ConnectCNCPlugin.GetProgramPositionUnitName()))
        unitOptions.Add(New KeyValuePair(Of CodeUnit, String)(CodeUnit.AsIsFile, "File Units"))
        unitOptions.Add(New KeyValuePair(Of CodeUnit, String)(CodeUnit.AlwaysMM, "Always MM"))
        unitOptions.Add(New KeyValuePair(Of CodeUnit, String)(CodeUnit.AlwaysInch, "Always Inch"))
        pickUnits.DataSource = unitOptions
        pickUnits.DisplayMember = "Value"
        pickUnits.ValueMember = "Key"
        pickUnits.DataBindings.Add(New Binding("SelectedValue", opts, "UseUnits", True, DataSourceUpdateMode.OnPropertyChanged))

        Dim digitOptions As New List(Of KeyValuePair(Of Integer, String))
        For i = 1 To 6
            digitOptions.Add(New KeyValuePair(Of Integer, String)(i, i.ToString()))
        Next i
        pickDigits.DataSource = digitOptions
        pickDigits.DisplayMember = "Value"
        pickDigits.ValueMember = "Key"
        pickDigits.DataBindings.Add(New Binding("SelectedValue", opts, "NumDigits", True, DataSourceUpdateMode.OnPropertyChanged))
        chkDigits.DataBindings.Add(New Binding("Checked", opts, "UseDigits", True, DataSourceUpdateMode.OnPropertyChanged))
        chkDigits_Changed(chkDigits, New System.EventArgs())

        ' comment options, keyed by CodeComment
        Dim commentOptions As New List(Of KeyValuePair(Of CodeComment, String))
        commentOptions.Add(New KeyValuePair(Of CodeComment, String)(CodeComment.None, "none"))
        commentOptions.Add(New KeyValuePair(Of CodeComment, String)(CodeComment.BasicComments, "basic comments"))
        commentOptions.Add(New KeyValuePair(Of CodeComment, String)(CodeComment.EachWorkingstep, "each workingstep"))
        commentOptions.Add(New KeyValuePair(Of CodeComment, String)(CodeComment.EachToolpath, "each toolpath"))
        commentOptions.Add(New KeyValuePair(Of CodeComment, String)(CodeComment.EachPoint, "each movement point"))
        commentOptions.Add(New KeyValuePair(Of CodeComment, String)(CodeComment.MaxComments, "maximum comments"))
        pickComments.DataSource = commentOptions
        pickComments.DisplayMember = "Value"
        pickComments.ValueMember = "Key"
        pickComments.DataBindings.Add(New Binding("SelectedValue", opts, "UseComments", True, DataSourceUpdateMode.OnPropertyChanged))

        ' other settings
        chkStop.DataBindings.Add(New Binding("Checked", opts, "UseOptStop", True, DataSourceUpdateMode.OnPropertyChanged))
        chkBlknums.DataBindings.Add(New Binding("Checked", opts, "UseBlkNums", True, DataSourceUpdateMode.OnPropertyChanged))
        chkForceBase.DataBindings.Add(New Binding("Checked", opts, "UseForceBase", True, DataSourceUpdateMode.OnPropertyChanged))
        chkToolFeeds.DataBindings.Add(New Binding("Checked", opts, "UseToolFeeds", True, DataSourceUpdateMode.OnPropertyChanged))
        txtDir.DataBindings.Add(New Binding("Text", opts, "ProgDir", False, DataSourceUpdateMode.OnPropertyChanged))
        ' add other tabs
        For Each pr In opts.Presets
            AddOffset(pr)
        Next pr
        AddOffset(opts.DfltOfs)
    End Sub

    Public Function MakeOffsetPick() As ComboBox
        Dim cb As ComboBox
        If AvailableOffsets Is Nothing Then
            AvailableOffsets = New List(Of WorkOffset)()
            ' -1 leaves the offsets alone, 0 cancels them, 1..n is G54 onwards.
            AvailableOffsets.Add(New WorkOffset() With {.OfsNum = -1, .OfsName = "no offsets"})
            AvailableOffsets.Add(New WorkOffset() With {.OfsNum = 0, .OfsName = "none (cancel offsets)"})
            For i As Integer = 1 To ConnectCNCPlugin.GetMaxWorkOffset()
                AvailableOffsets.Add(New WorkOffset() With {.OfsNum = i, .OfsName = String.Format("work offset #{0} (G{1})", i, 53 + i)})
            Next
        End If
        cb = New System.Windows.Forms.ComboBox
        cb.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        cb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ' Each picker gets its own BindingContext, so choosing an offset on one tab leaves the
        ' others where they are, and the list is there before the picker is on the form.
        cb.BindingContext = New BindingContext()
        cb.DataSource = AvailableOffsets
        cb.DisplayMember = "OfsName"
        cb.ValueMember = "OfsNum"
        Return cb
    End Function

    ''' <summary>
    ''' Builds one preset tab whose controls edit cfg directly; the values reach user settings only
    ''' through SaveReg on OK.
    ''' </summary>
    Public Function AddOffset(ByVal cfg As OffsetConfig) As ComboBox
        Dim tlp As New TableLayoutPanel()
        Dim pickOfs As ComboBox = MakeOffsetPick()
        Dim txFile As New System.Windows.Forms.TextBox
        Dim txName As New System.Windows.Forms.TextBox
        Dim tabByO As New TabPage()
        tabByO.Text = cfg.Name
        tabByO.Padding = New System.Windows.Forms.Padding(3)
        tabByO.UseVisualStyleBackColor = True
        txFile.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        txName.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)

        tlp.ColumnCount = 2
        tlp.ColumnStyles.Add(New ColumnStyle())
        tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        tlp.Controls.Add(New Label With {.Text = "Name", .Anchor = AnchorStyles.Left}, 0, 0)
        tlp.Controls.Add(txName, 1, 0)
        tlp.Controls.Add(New Label With {.Text = "File", .Anchor = AnchorStyles.Left}, 0, 1)
        tlp.Controls.Add(txFile, 1, 1)
        tlp.Controls.Add(New Label With {.Text = "Offset", .Anchor = AnchorStyles.Left}, 0, 2)
        tlp.Controls.Add(pickOfs, 1, 2)
        tlp.RowCount = 4
        tlp.RowStyles.Add(New RowStyle())
        tlp.RowStyles.Add(New RowStyle())
        tlp.RowStyles.Add(New RowStyle())
        tlp.RowStyles.Add(New RowStyle(SizeType.Percent, 100))
        tlp.Dock = DockStyle.Fill
        alltabs.Controls.Add(tabByO)
        tabByO.Controls.Add(tlp)
        ' Bound once on the form, so that the bindings take hold.
        txFile.DataBindings.Add(New Binding("Text", cfg, "File", False, DataSourceUpdateMode.OnPropertyChanged))
        txName.DataBindings.Add(New Binding("Text", cfg, "Name", False, DataSourceUpdateMode.OnPropertyChanged))
        ' The saved Wkofs is matched against OfsNum to select the entry.
        pickOfs.DataBindings.Add(New Binding("SelectedValue", cfg, "Wkofs", True, DataSourceUpdateMode.OnPropertyChanged))
        Return pickOfs
    End Function

    ' get directory, change
    Private Sub GetDir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles bnDirPick.Click
        dlgDirBrowse.SelectedPath = opts.ProgDir
        dlgDirBrowse.Description = "Export Directory"
        If dlgDirBrowse.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' set through the box, so that it shows the new folder
            txtDir.Text = dlgDirBrowse.SelectedPath
        End If
    End Sub

    ' turn digit force on or off
    Private Sub chkDigits_Changed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDigits.CheckedChanged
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
        ' A typed style matches a key or a display name; any other is added as custom.
        opts.ProgStyle = AddCustomStyle(pickStyle.Text).Key
        opts.SaveReg()
        ' The plug-in is picked here; the palette loads it (LoadReg, InitPlugin).
        If pickPlugin.SelectedIndex >= 0 Then
            ConnectCNCPlugin.ActivePlugin = ConnectCNCPlugin.ScanPlugins()(pickPlugin.SelectedIndex)
            ConnectCNCPlugin.SaveReg()
        End If
        Me.Close()
    End Sub

    ' cancel: discard
    Private Sub CancelClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ' edit tool flute counts
    Private Sub cmdToolSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdToolSettings.Click
        Dim dlgTooling As New DlgCustomTools()
        dlgTooling.Initialize(oStp)
        dlgTooling.ShowDialog(FindForm())
        dlgTooling.Dispose()
    End Sub
End Class
