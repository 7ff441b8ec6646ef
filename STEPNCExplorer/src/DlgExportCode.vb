Option Strict Off
Option Explicit On
Friend Class DlgExportCode
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' StpData instance handed in by Initialize and passed on to the tool settings dialog. Its oApt
	''' object receives every export option and the export call in OKButton_Click, and its oFind
	''' object is walked by the probing check.
	''' </summary>
	Private oStp As StpData 'holds handles to step
	Public bSyncChanges As Boolean 'used to decide which ones to update automatically
	''' <summary>
	''' Export style name. It chooses the file filter in GetFile and is passed to ExportCNC. An
	''' empty value makes the style box editable so the user can type a custom style.
	''' </summary>
	Private strCodeStyle As String
	Private bShowAll As Boolean
	
	''' <summary>
	''' Resets the dialog for a new export. Calling CodeStyle with the current field value reapplies
	''' the editable or read-only look of the style box, and clearing the path makes OK ask for a
	''' file first.
	''' </summary>
	Public Sub Initialize(ByVal data As StpData)
		oStp = data
		CodeStyle(strCodeStyle)
		bSyncChanges = False
		txtPath.Text = String.Empty
	End Sub
	''' <summary>
	''' Stores the style and sets up the style box. With no style, the box shows the last saved
	''' custom style (or a prompt), becomes editable and gets the focus with its text selected. With
	''' a given style, it shows the style read-only and moves the focus to OK.
	''' </summary>
	Public Sub CodeStyle(ByRef style As String)
		strCodeStyle = style
		If String.IsNullOrEmpty(strCodeStyle) Then
			lblStyle.Text = UserSettings.QueryString("CNC Export", "Custom Style", "Specify Export Style")
			lblStyle.BackColor = System.Drawing.SystemColors.Window
			lblStyle.ReadOnly = False
			lblStyle.Select()
			lblStyle.SelectAll()
		Else
			lblStyle.Text = strCodeStyle
			lblStyle.BackColor = System.Drawing.SystemColors.Control
			lblStyle.ReadOnly = True
			OKButton.Select()
		End If
	End Sub
	''' <summary>
	''' Picks an extension filter from the style, shows the save dialog and copies the chosen name
	''' into the path box. It returns True only when the dialog was accepted and a name was chosen.
	''' </summary>
	Public Function GetFile() As Boolean
		dlgFileOpen.Title = "Export Code As"
		dlgFileSave.Title = "Export Code As"
		' Several styles share one extension, for example all three heidenhain variants use *.i.
		' The match is case-sensitive, so a custom typed style falls to the text filter.
		Select Case strCodeStyle
			Case "fanuc"
				dlgFileOpen.Filter = "Fanuc Files (*.fanuc)|*.fanuc|All Files (*.*)|*.*||"
				dlgFileSave.Filter = "Fanuc Files (*.fanuc)|*.fanuc|All Files (*.*)|*.*||"
            Case "siemens", "siemens-810", "siemens-traori"
				dlgFileOpen.Filter = "Siemens Files (*.mpf)|*.mpf|All Files (*.*)|*.*||"
				dlgFileSave.Filter = "Siemens Files (*.mpf)|*.mpf|All Files (*.*)|*.*||"
			Case "lorvelio"
				dlgFileOpen.Filter = "Lorvelio Files (*.min)|*.min|All Files (*.*)|*.*||"
				dlgFileSave.Filter = "Lorvelio Files (*.min)|*.min|All Files (*.*)|*.*||"
			Case "mdsi"
				dlgFileOpen.Filter = "MDSI Files (*.mdsi)|*.mdsi|All Files (*.*)|*.*||"
				dlgFileSave.Filter = "MDSI Files (*.mdsi)|*.mdsi|All Files (*.*)|*.*||"
			Case "haas"
				dlgFileOpen.Filter = "Haas Files (*.nc)|*.nc|All Files (*.*)|*.*||"
				dlgFileSave.Filter = "Haas Files (*.nc)|*.nc|All Files (*.*)|*.*||"
			Case "esab"
				dlgFileOpen.Filter = "ESAB Files (*.cnc)|*.cnc|All Files (*.*)|*.*||"
				dlgFileSave.Filter = "ESAB Files (*.cnc)|*.cnc|All Files (*.*)|*.*||"
			Case "dmis", "dmis-manual"
				dlgFileOpen.Filter = "DMIS Files (*.dmi)|*.dmi|All Files (*.*)|*.*||"
				dlgFileSave.Filter = "DMIS Files (*.dmi)|*.dmi|All Files (*.*)|*.*||"
			Case "heidenhain", "heidenhain-ac", "heidenhain-bc"
				dlgFileOpen.Filter = "Heidenhain Files (*.i)|*.i|All Files (*.*)|*.*||"
				dlgFileSave.Filter = "Heidenhain Files (*.i)|*.i|All Files (*.*)|*.*||"
			Case "apt"
				dlgFileOpen.Filter = "APT Files (*.cls)|*.cls|All Files (*.*)|*.*||"
				dlgFileSave.Filter = "APT Files (*.cls)|*.cls|All Files (*.*)|*.*||"
			Case Else
				dlgFileOpen.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*||"
				dlgFileSave.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*||"
		End Select
		
		' The open dialog is never shown. It only receives the chosen name so that both dialogs
		' hold the same file.
		If dlgFileSave.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Return False
		dlgFileOpen.FileName = dlgFileSave.FileName
		If Not String.IsNullOrEmpty(dlgFileOpen.FileName) Then
			txtPath.Text = dlgFileOpen.FileName
			GetFile = True
		Else
			GetFile = False
		End If
	End Function
	''' <summary>
	''' Fills the pick lists, then loads every option from the saved settings. It ends by clearing
	''' bSyncChanges, because loading sets controls the same way a user would.
	''' </summary>
	Public Sub DoInitialSetup()
		Dim ctl As Control
		bShowAll = True
		
		'add common digit types
		pickDigits.Items.Clear()
        ' Each item's text equals its index, so the saved digit count is restored directly as
        ' SelectedIndex and read back with CInt on the text. The default index 3 gives 3 digits.
        pickDigits.Items.Add("0")
		pickDigits.Items.Add("1")
		pickDigits.Items.Add("2")
		pickDigits.Items.Add("3")
		pickDigits.Items.Add("4")
		pickDigits.Items.Add("5")
		pickDigits.Items.Add("6")
		
		'add work offsets
		pickOffset.Items.Clear()
		' Index 0 cancels offsets and indexes 1 to 5 are the five work offsets. OKButton_Click
		' passes this index straight to SetCNCexportWorkoffset.
		pickOffset.Items.Add("none (cancel offsets)")
        pickOffset.Items.Add("work offset #1 (G54)")
        pickOffset.Items.Add("work offset #2 (G55)")
        pickOffset.Items.Add("work offset #3 (G56)")
        pickOffset.Items.Add("work offset #4 (G57)")
        pickOffset.Items.Add("work offset #5 (G58)")

        'add comments
        pickComments.Items.Clear()
        pickComments.Items.Add("none")
        pickComments.Items.Add("basic comments")
        pickComments.Items.Add("each workingstep")
        pickComments.Items.Add("each toolpath")
        pickComments.Items.Add("each movement point")
        pickComments.Items.Add("maximum comments")
		
		'get settings from file
		' Units are saved as a CNCExport.CodeUnit, which the quick export reads too; the rows are
		' file units (also for machine units), mm and inch.
		ctl = ctnUnit.GetControlFromPosition(0, Math.Max(UserSettings.QueryDword("CNC Export", "Units", CodeUnit.AsIsFile) - 1, 0))
		If Not ctl Is Nothing Then CType(ctl, RadioButton).Checked = True
		
		chkOffset.Checked = UserSettings.QueryBoolean("CNC Export", "Use Work Offset", False)
		pickOffset.SelectedIndex = UserSettings.QueryDword("CNC Export", "Work Offset", 0)
		' Changing Checked from code raises CheckedChanged only when the value actually changes.
		' This direct call therefore makes sure the list's enabled state and colour match the box
		' even when it stays unchecked.
		chkOffset_Changed(chkOffset, New System.EventArgs())
		chkDigits.Checked = UserSettings.QueryBoolean("CNC Export", "Use Digits", False)
		pickDigits.SelectedIndex = UserSettings.QueryDword("CNC Export", "Digits", 3)
		chkDigits_Changed(chkDigits, New System.EventArgs())
        pickComments.SelectedIndex = UserSettings.QueryDword("CNC Export", "Comments", 2)
		chkStop.Checked = UserSettings.QueryBoolean("CNC Export", "Use Optional Stop", False)
		chkTCP.Checked = UserSettings.QueryBoolean("CNC Export", "Disable TCP", False)
		chkBlknums.Checked = UserSettings.QueryBoolean("CNC Export", "Use Block Numbers", False)
		chkTrace.Checked = UserSettings.QueryBoolean("CNC Export", "Use Trace Extensions", False)
		chkForceBase.Checked = UserSettings.QueryBoolean("CNC Export", "Disable Feed Optimization", False)
		chkToolFeeds.Checked = UserSettings.QueryBoolean("CNC Export", "Actual Tool Feed Optimization", False)
		bSyncChanges = False
	End Sub
	
	Private Sub btnSelect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSelect.Click
		GetFile()
	End Sub
	
	Private Sub CancelClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
		DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
	
	''' <summary>
	''' Enables the offset list only while the box is checked, and greys its background otherwise.
	''' </summary>
	Private Sub chkOffset_Changed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkOffset.CheckedChanged
		pickOffset.Enabled = chkOffset.Checked
		If chkOffset.Checked Then
			pickOffset.BackColor = System.Drawing.SystemColors.Window
		Else
			pickOffset.BackColor = System.Drawing.SystemColors.Control
		End If
	End Sub
	
	Private Sub chkDigits_Changed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDigits.CheckedChanged
		pickDigits.Enabled = chkDigits.Checked
		If chkDigits.Checked Then
			pickDigits.BackColor = System.Drawing.SystemColors.Window
		Else
			pickDigits.BackColor = System.Drawing.SystemColors.Control
		End If
	End Sub
	
	''' <summary>
	''' Checks the path and style, saves each option both to the user settings and to the exporter,
	''' then exports and closes. If any step raises an error, control jumps to L0 from wherever it
	''' is.
	''' </summary>
	Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
		On Error GoTo L0
		' With no path yet, the save dialog is shown. If the user cancels it, the handler returns
		' with the form still open.
		If String.IsNullOrEmpty(txtPath.Text) AndAlso Not GetFile() Then Exit Sub
		
		Cursor = System.Windows.Forms.Cursors.WaitCursor
		Refresh()
		
		' An editable style box means a custom style. The prompt text or an empty box is rejected,
		' and an accepted style is saved for next time.
		If Not lblStyle.ReadOnly Then
            If lblStyle.Text = "" Or lblStyle.Text = "Specify Export Style" Then
                MessageBox.Show("Please specify an export style", "Export Code", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
            strCodeStyle = lblStyle.Text
            UserSettings.SaveString("CNC Export", "Custom Style", strCodeStyle)
        End If
		' Set once the checks pass: a message shown while it is OK would close the form.
		DialogResult = System.Windows.Forms.DialogResult.OK
		
		bSyncChanges = False
		
		'save show options choice
		UserSettings.SaveBoolean("CNC Export", "Show Options", bShowAll)
		
		'save unit changes
		If optUnit_0.Checked Then
			oStp.oApt.SetCNCexportUnits("asis")
			UserSettings.SaveDword("CNC Export", "Units", CodeUnit.AsIsFile)
		ElseIf optUnit_1.Checked Then 
			oStp.oApt.SetCNCexportUnits("millimeter")
			UserSettings.SaveDword("CNC Export", "Units", CodeUnit.AlwaysMM)
		ElseIf optUnit_2.Checked Then 
			oStp.oApt.SetCNCexportUnits("inch")
			UserSettings.SaveDword("CNC Export", "Units", CodeUnit.AlwaysInch)
		End If
		
		'save precision digit changes
		If chkDigits.Checked Then
			Dim digits As Integer
			digits = CInt(pickDigits.Text)
			UserSettings.SaveDword("CNC Export", "Digits", digits)
			oStp.oApt.SetCNCexportNumberOfDigits(digits)
		End If
		UserSettings.SaveBoolean("CNC Export", "Use Digits", chkDigits.Checked)
		
		'save work offset changes
		If chkOffset.Checked Then
			oStp.oApt.SetCNCexportWorkoffset(pickOffset.SelectedIndex)
			UserSettings.SaveDword("CNC Export", "Work Offset", pickOffset.SelectedIndex)
		Else
			' -1 tells the exporter to use no work offset. The saved index is kept so the list
			' shows it again next time.
			oStp.oApt.SetCNCexportWorkoffset(-1)
		End If
		UserSettings.SaveBoolean("CNC Export", "Use Work Offset", chkOffset.Checked)
		
		'save optional stop changes
		oStp.oApt.SetCNCexportInsertStopAfterWorkingstep(chkStop.Checked)
		UserSettings.SaveBoolean("CNC Export", "Use Optional Stop", chkStop.Checked)
		
		'save TCP changes
		oStp.oApt.SetCNCexportUsingTCP(Not chkTCP.Checked)
		UserSettings.SaveBoolean("CNC Export", "Disable TCP", chkTCP.Checked)
		
		'save Block Number changes
		oStp.oApt.SetCNCexportUsingBlocknumbers(chkBlknums.Checked)
		UserSettings.SaveBoolean("CNC Export", "Use Block Numbers", chkBlknums.Checked)
		
		'save trace changes
		oStp.oApt.SetCNCexportTraceability(chkTrace.Checked)
		UserSettings.SaveBoolean("CNC Export", "Use Trace Extensions", chkTrace.Checked)
		
		'save speed differentiation changes
		oStp.oApt.SetCNCexportSpeedOverride(Not chkForceBase.Checked)
		UserSettings.SaveBoolean("CNC Export", "Disable Feed Optimization", chkForceBase.Checked)
		
        'save set feeds based on actual tools changes
		oStp.oApt.SetCNCexportToolOpts(chkToolFeeds.Checked)
		UserSettings.SaveBoolean("CNC Export", "Actual Tool Feed Optimization", chkToolFeeds.Checked)

        'save comments option
        oStp.oApt.SetCNCexportComments(pickComments.SelectedIndex)
        UserSettings.SaveDword("CNC Export", "Comments", pickComments.SelectedIndex)
		
		'export code
		oStp.oApt.ExportCNC(txtPath.Text, strCodeStyle)
		
		Cursor = System.Windows.Forms.Cursors.Default
		Me.Close()
		Exit Sub
' Any error in the handler shows a generic warning, restores the cursor and closes the form. The
' result may already be OK if the failure came after the checks.
L0: 
		MessageBox.Show("Problems exporting code for file", "Problems Exporting", MessageBoxButtons.OK, MessageBoxIcon.Warning)
		Cursor = System.Windows.Forms.Cursors.Default
		Me.Close()
	End Sub
	''' <summary>
	''' Looks for a WORKPIECE_COMPLETE_PROBING executable under nId. A workplan is searched depth
	''' first through its nested executables and stops at the first match, so an empty workplan
	''' gives False. Any other executable is tested by its own type.
	''' </summary>
	Private Function HasWorkpieceCompleteProbing(ByRef nId As Long) As Boolean
		Dim i As Long
		If oStp.oFind.IsWorkplan(nId) Then
			For i = 0 To oStp.oFind.GetNestedExecutableCount(nId) - 1
				If HasWorkpieceCompleteProbing(oStp.oFind.GetNestedExecutableNext(nId, i)) Then
					HasWorkpieceCompleteProbing = True
					Exit Function
				End If
			Next i
			HasWorkpieceCompleteProbing = False
		Else
			HasWorkpieceCompleteProbing = (oStp.oFind.GetExecutableType(nId) = "WORKPIECE_COMPLETE_PROBING")
		End If
	End Function

    ''' <summary>
    ''' Opens the custom tool dialog on the same StpData. The outcome of the dialog is not used
    ''' here, and the dialog is disposed once it closes.
    ''' </summary>
    Private Sub cmdToolSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdToolSettings.Click
        Dim dlg As DlgCustomTools
        dlg = New DlgCustomTools
        dlg.Initialize(oStp)
        If dlg.ShowDialog(Me.FindForm) = System.Windows.Forms.DialogResult.OK Then
        Else
        End If
        dlg.Dispose()
    End Sub
End Class
