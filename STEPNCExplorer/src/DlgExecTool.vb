' A dialog for swapping the cutting tool used by one workingstep, or by every workingstep that
' uses a given tool. InitializeWS or InitializeTool must be called first: they set the shared data
' object, workingstep id and tool id, then restore the match criteria and fill the list. Any
' change to a checkbox rebuilds the list, either filtered to tools compatible with the current one
' or showing every tool. OK applies the chosen tool through the data object and sends
' notifications so other views reload. Both buttons save the criteria to user settings.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class DlgExecTool
  Inherits System.Windows.Forms.Form

  Private oStp As StpData
  ''' <summary>
  ''' Zero means the dialog was opened for a tool rather than a workingstep, which makes OK use the
  ''' all-workingsteps branch.
  ''' </summary>
  Private nWSID As Long
  Private nToolID As Long

  ''' <summary>
  ''' Restores each criterion from user settings, defaulting to True. The compatible filter always
  ''' starts on. Setting Checked can raise CheckedChanged and so call Reload, which is why both
  ''' Initialize methods set oStp and nToolID before calling this.
  ''' </summary>
  Public Sub InitMatch()
    chkCompat.Checked = True
    chkMan.Checked = UserSettings.QueryBoolean("Tool Match", "Manufacturer", True)
    chkDia.Checked = UserSettings.QueryBoolean("Tool Match", "Diameter", True)
    chkLen.Checked = UserSettings.QueryBoolean("Tool Match", "Length", True)
    chkRad.Checked = UserSettings.QueryBoolean("Tool Match", "Radius", True)
    chkType.Checked = UserSettings.QueryBoolean("Tool Match", "Type", True)
    chkFlute.Checked = UserSettings.QueryBoolean("Tool Match", "Flute Count", True)
  End Sub

  Public Sub InitializeWS(ByVal data As STEPNCExplorer.StpData, ByVal ws As Long)
    oStp = data
    nWSID = ws
    ' The workingstep's current tool becomes the reference for compatibility matching and the
    ' initial selection.
    nToolID = oStp.oFind.GetWorkingstepTool(nWSID)
    InitMatch()
    Reload()
  End Sub

  Public Sub InitializeTool(ByVal data As STEPNCExplorer.StpData, ByVal tid As Long)
    oStp = data
    nToolID = tid
    nWSID = 0
    InitMatch()
    Reload()
  End Sub

  Public Sub Reload()
    ' With no tool id set, the list is left as it is.
    If nToolID = 0 Then Exit Sub
    lstTool.Initialize(oStp)
    lstTool.Text = " - Select Tool - "
    If chkCompat.Checked Then
      lstTool.MatchManuf = chkMan.Checked
      lstTool.MatchDiam = chkDia.Checked
      lstTool.MatchLen = chkLen.Checked
      lstTool.MatchRadius = chkRad.Checked
      lstTool.MatchType = chkType.Checked
      lstTool.MatchFluteCnt = chkFlute.Checked
      lstTool.LoadToolsCompatibleWith(nToolID)
    Else
      lstTool.LoadTools()
    End If
    ' Preselecting the current tool means pressing OK without a new choice changes nothing,
    ' because OK_Click skips equal ids.
    lstTool.SelectedTool = nToolID
  End Sub

  ''' <summary>
  ''' Cancel still keeps the criteria the user chose, though no tool is changed.
  ''' </summary>
  Private Sub Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
    UserSettings.SaveBoolean("Tool Match", "Manufacturer", chkMan.Checked)
    UserSettings.SaveBoolean("Tool Match", "Diameter", chkDia.Checked)
    UserSettings.SaveBoolean("Tool Match", "Length", chkLen.Checked)
    UserSettings.SaveBoolean("Tool Match", "Radius", chkRad.Checked)
    UserSettings.SaveBoolean("Tool Match", "Type", chkType.Checked)
    UserSettings.SaveBoolean("Tool Match", "Flute Count", chkFlute.Checked)
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
    Me.Refresh()
    UserSettings.SaveBoolean("Tool Match", "Manufacturer", chkMan.Checked)
    UserSettings.SaveBoolean("Tool Match", "Diameter", chkDia.Checked)
    UserSettings.SaveBoolean("Tool Match", "Length", chkLen.Checked)
    UserSettings.SaveBoolean("Tool Match", "Radius", chkRad.Checked)
    UserSettings.SaveBoolean("Tool Match", "Type", chkType.Checked)
    UserSettings.SaveBoolean("Tool Match", "Flute Count", chkFlute.Checked)

    ' Zero means nothing is selected.
    If lstTool.SelectedTool <> 0 And lstTool.SelectedTool <> nToolID Then
      If nWSID = 0 Then
        ' Geometry is flagged as changing before the edit, then geometry and tools are reloaded
        ' and focus moves to the new tool.
        oStp.NotifyGeometryChanging(Me)
        oStp.oApt.ChangeWorkingstepToolAll(nToolID, lstTool.SelectedTool)
        oStp.NotifyGeometryReload(Me, True)
        oStp.NotifyToolsReload(Me, True)
        oStp.NotifyFocusOnTool(Me, lstTool.SelectedTool)
        My.Forms.Main.ctlExplore.ZoomAll()
      Else
        ' Only this workingstep changes, and focus returns to it instead of to the tool.
        oStp.NotifyGeometryChanging(Me)
        oStp.oApt.ChangeWorkingstepTool(nWSID, lstTool.SelectedTool)
        oStp.NotifyGeometryReload(Me, True)
        oStp.NotifyToolsReload(Me, True)
        oStp.NotifyFocusOnExec(Me, nWSID)
        My.Forms.Main.ctlExplore.ZoomAll()
      End If
    End If
    Me.Cursor = System.Windows.Forms.Cursors.Default
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  ''' <summary>
  ''' The individual criteria only apply while compatible filtering is on, so they are disabled
  ''' otherwise.
  ''' </summary>
  Private Sub chkCompat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCompat.CheckedChanged
    chkMan.Enabled = chkCompat.Checked
    chkDia.Enabled = chkCompat.Checked
    chkLen.Enabled = chkCompat.Checked
    chkRad.Enabled = chkCompat.Checked
    chkType.Enabled = chkCompat.Checked
    chkFlute.Enabled = chkCompat.Checked
    Reload()
  End Sub

  Private Sub chkConditions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMan.CheckedChanged, chkType.CheckedChanged, chkDia.CheckedChanged, chkLen.CheckedChanged, chkRad.CheckedChanged, chkFlute.CheckedChanged
    Reload()
  End Sub

End Class
