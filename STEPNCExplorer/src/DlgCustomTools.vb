''' <summary>
''' Lets the user review each tool's flute count and override the actual number used for CNC export.
''' Initialize must be called first: it stores the StpData, builds an in-memory DataTable with one
''' row per tool, and binds it to the toolprops grid, where only the Actual Flutes column is
''' editable. Any cell edit sets bDirtyTool through CellValueChanged. When OK is clicked and the
''' flag is set, every row's actual flute count is written back through oApt, while Cancel writes
''' nothing.
''' </summary>
Friend Class DlgCustomTools
	Inherits System.Windows.Forms.Form
    ' -----------------------------------------------------------------------
    ' local data
    ' -----------------------------------------------------------------------
    Private oStp As StpData
    ''' <summary>
    ''' Set when any grid cell changes and read by OK_Click to decide whether anything is saved.
    ''' </summary>
    Private bDirtyTool As Boolean
    Private bDirtyMach As Boolean
    ' -----------------------------------------------------------------------
    Public Sub Initialize(ByVal data As StpData)
        Dim j As Long
        oStp = data
        ' -----------------------------------------------------------------------
        ' time to fill in the data on custom ids
        ' big datatable with all the values up to date
        ' -----------------------------------------------------------------------
        Dim _Table2 As DataTable = New DataTable("toolparams")
        ' Column names here are the keys OK_Click uses to read cells, so renaming one breaks the
        ' save step.
        _Table2.Columns.Add("id", Type.GetType("System.Int32"))
        _Table2.Columns.Add("name", Type.GetType("System.String"))
        _Table2.Columns.Add("nom_flutes", Type.GetType("System.Int32"))
        _Table2.Columns.Add("act_flutes", Type.GetType("System.Int32"))
        toolprops.DataSource = _Table2
        toolprops.Columns.Item(0).HeaderText = "ID"
        toolprops.Columns.Item(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        toolprops.Columns.Item(0).ReadOnly = True
        toolprops.Columns.Item(1).HeaderText = "Tool"
        toolprops.Columns.Item(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        toolprops.Columns.Item(1).ReadOnly = True
        toolprops.Columns.Item(2).HeaderText = "Planned Flutes"
        toolprops.Columns.Item(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        toolprops.Columns.Item(2).ReadOnly = True
        toolprops.Columns.Item(3).HeaderText = "Actual Flutes"
        toolprops.Columns.Item(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        toolprops.Columns.Item(3).ReadOnly = False
        Dim plan_flutes As Integer
        Dim act_flutes As Long
        Dim no_nom_flutes As Boolean
        Dim tool_code As Long
        Dim tool_id As String
        For j = 0 To oStp.oFind.GetToolAllCount - 1
            tool_code = oStp.oFind.GetToolAllNext(j)
            plan_flutes = CInt(oStp.oFind.GetToolFluteNumber(tool_code, no_nom_flutes))
            ' If the flag filled in by GetToolFluteNumber comes back False, the planned count is
            ' shown as 0.
            If no_nom_flutes = False Then
                plan_flutes = 0
            End If
            act_flutes = oStp.oApt.GetCNCexportActualFlutes(tool_code)
            ' A stored actual count of 0 falls back to the planned one, so a 4-flute tool with
            ' nothing saved shows 4 in both columns.
            If act_flutes = 0 Then
                act_flutes = plan_flutes
            End If
            tool_id = oStp.oFind.GetToolIdentifier(tool_code)
            ' An empty identifier is replaced by the tool number so that the Tool column is never
            ' blank.
            If String.IsNullOrEmpty(tool_id) Then
                tool_id = oStp.oFind.GetToolNumber(tool_code, no_nom_flutes)
            End If
            ' Values go in the same order as the columns declared above.
            _Table2.Rows.Add(New Object() {tool_code, tool_id, plan_flutes, act_flutes})
        Next
        ' The id column is hidden only after binding, but its cells are still read when saving.
        toolprops.Columns(0).Visible = False
        ' Cleared after loading so that OK writes nothing unless the user edits a cell afterwards.
        bDirtyTool = False
    End Sub

	Private Sub Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

	Private Sub OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        Dim row As DataGridViewRow
        ' -----------------------------------------------------------------------
        ' save tool ids
        ' -----------------------------------------------------------------------
        If bDirtyTool = True Then
            ' Once any cell has changed, every row is written, not just the edited ones, and empty
            ' cells are skipped.
            For Each row In toolprops.Rows
                If Not IsDBNull(row.Cells("act_flutes").Value) Then
                    oStp.oApt.SetCNCexportActualFlutes(CInt(row.Cells("id").Value), CInt(row.Cells("act_flutes").Value))
                End If
            Next
        End If
        ' -----------------------------------------------------------------------
        Cursor = System.Windows.Forms.Cursors.Default
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub ToolValChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles toolprops.CellValueChanged
        bDirtyTool = True
    End Sub
    ''' <summary>
    ''' A cell entry that cannot be converted to the column's Int32 type is ignored here instead of
    ''' raising an exception.
    ''' </summary>
    Private Sub BadData(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles toolprops.DataError
        e.ThrowException = False
        e.Cancel = False
    End Sub
End Class
