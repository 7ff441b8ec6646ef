' Builds a palette that lists the feed and spindle speed records of a loaded machining program in
' a grid and writes user edits back through the process object of the shared data. The scope of
' the list follows a chosen style (entire program, current tool, current workingstep or toolpath).
' Focus events from the data rebuild or re-flag the rows, and selecting a row highlights that
' technology in the main control and its view. The current executable, tool and toolpath IDs act
' as a cache: insert routines skip work when the ID has not changed unless forced, and Reload
' forces a rebuild from whatever IDs are cached. The bUpdating flag keeps grid rebuilds from
' triggering highlight requests.
Option Strict On
Option Explicit On
Option Infer Off

Public Class PalFeeds
    ' The current view control and data
    Private oCtl As CtlSTEPNCExplore
    ''' <summary>
    ''' Shared program data; its oFind, oProcess and oApt members supply every read and write made
    ''' by this palette.
    ''' </summary>
    Private oStp As StpData

    ' Internal control
    Private bUpdating As Boolean
    Private eStyle As ChangeStyleType
    ''' <summary>
    ''' Cached IDs of what the grid is showing; zero means none. The insert routines compare against
    ''' these to skip redundant rebuilds and reset the ones that do not apply to the new view.
    ''' </summary>
    Private nCurrentExec As Long
    Private nCurrentTool As Long
    Private nCurrentTpath As Long
    ''' <summary>
    ''' Mirrors the process constant-chip mode, so SetConstChip only calls the process when the
    ''' requested mode differs.
    ''' </summary>
    Private IsConstChip As Boolean

    ''' <summary>
    ''' Scope of the rows listed in the grid; the toolbar menu items carry these values in their
    ''' Tag.
    ''' </summary>
    Public Enum ChangeStyleType
        All
        AllTool
        Workingstep
        Toolpath
    End Enum

    ''' <summary>
    ''' Must run before the form is shown, because it creates every grid column that the other
    ''' methods look up by index or by name.
    ''' </summary>
    Public Sub Initialize(ByRef ctl As CtlSTEPNCExplore)
        oCtl = ctl
        oStp = ctl.Data
        bUpdating = False
        nCurrentExec = 0
        nCurrentTool = 0
        nCurrentTpath = 0
        eStyle = ChangeStyleType.AllTool

        ' Get the user settings form the registry
        tb_high_path.Checked = UserSettings.QueryBoolean("Feed Speed Edit", "Highlight Paths", True)
        ' The expand option only applies to executable highlighting, so it is enabled only while
        ' that option is checked.
        tb_high_exec.Checked = UserSettings.QueryBoolean("Feed Speed Edit", "Highlight Execs", True)
        tb_high_expand.Checked = UserSettings.QueryBoolean("Feed Speed Edit", "Highlight Expand", False)
        tb_high_expand.Enabled = tb_high_exec.Checked

        ' See if are in const chip mode
        IsConstChip = oStp.oProcess.SetTechnolgyConstChipModeIsOn <> 0
        SetConstChip(IsConstChip)

        ' Set the style of the dataview
        dv.CellBorderStyle = DataGridViewCellBorderStyle.None
        dv.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
        dv.RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.None
        dv.RowHeadersDefaultCellStyle.BackColor = dv.RowsDefaultCellStyle.BackColor
        dv.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToFirstHeader
        dv.AllowUserToResizeRows = False
        dv.AllowUserToResizeColumns = False
        dv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dv.ShowEditingIcon = False

        Dim i As Integer
        Dim c As DataGridViewComboBoxColumn

        ' setup the line list
        i = dv.Columns.Add("ID", "ID")
        dv.Columns(i).ValueType = Type.GetType("System.Int32")
        dv.Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        dv.Columns(i).ReadOnly = True
        i = dv.Columns.Add("Feed", "Feed")
        dv.Columns(i).ValueType = Type.GetType("System.Double")
        dv.Columns(i).DefaultCellStyle.Format = "0.###"
        dv.Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        dv.Columns(i).ReadOnly = False
        dv.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        i = dv.Columns.Add("Feed Unit", "")
        dv.Columns(i).ValueType = Type.GetType("System.String")
        dv.Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader
        dv.Columns(i).ReadOnly = True
        dv.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        i = dv.Columns.Add("Spindle", "Spindle")
        dv.Columns(i).ValueType = Type.GetType("System.Double")
        dv.Columns(i).DefaultCellStyle.Format = "0.###"
        dv.Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        dv.Columns(i).ReadOnly = False
        dv.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        i = dv.Columns.Add("Spindle Unit", "")
        dv.Columns(i).ValueType = Type.GetType("System.String")
        dv.Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader
        dv.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        dv.Columns(i).ReadOnly = True
        ' The direction list must contain every string InsertTech and ToolValChanged write ("CW",
        ' "CCW", "off"), or the combo cell cannot show the value.
        c = New DataGridViewComboBoxColumn
        c.Name = "Dir"
        c.HeaderText = "Dir"
        c.Items.Add("CW")
        c.Items.Add("CCW")
        c.Items.Add("off")
        c.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
        c.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader
        c.SortMode = DataGridViewColumnSortMode.Automatic
        c.ReadOnly = False
        dv.Columns.Add(c)
        Dim im As DataGridViewImageColumn
        im = New DataGridViewImageColumn
        im.Name = "Used"
        im.HeaderText = "WS"
        im.ToolTipText = "Feed/Speed used by current executable"
        im.ValuesAreIcons = False
        ' A blank 16x16 bitmap is shown in Used cells whose value is Nothing, which is how
        ' FlagTechsForExec clears a mark.
        im.Image = New Bitmap(16, 16)
        im.ImageLayout = DataGridViewImageCellLayout.Normal
        im.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        im.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        im.ReadOnly = True
        im.SortMode = DataGridViewColumnSortMode.Automatic
        dv.Columns.Add(im)
        i = dv.Columns.Add("Per Tooth", "Per Tooth")
        dv.Columns(i).ValueType = Type.GetType("System.String")
        dv.Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        dv.Columns(i).ReadOnly = True
        dv.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Attach events
        AddHandler oStp.FileLoaded, AddressOf FileReloadEvent
        AddHandler oStp.FocusOn, AddressOf DoFocusOn

        ' Enable the style toolbar icons
        do_all.Tag = ChangeStyleType.All
        do_alltool.Tag = ChangeStyleType.AllTool
        do_wstep.Tag = ChangeStyleType.Workingstep
        do_tpath.Tag = ChangeStyleType.Toolpath

        ' Set the correct tooltip
        tb_edit.ToolTipText = "Select how to view and edit the speeds and feeds in the program"

        ' Clear the fields
        tb_status.Text = ""
        ' With both cached IDs still zero this Reload goes through InsertTechsForTool(0, True) and
        ' leaves the grid empty; the ShowExec call below then fills it.
        ChangeStyle(ChangeStyleType.AllTool)

        ' Set the correct highlight
        ShowExec(oStp.FocusExec)

        ' Feed_speed is the ID, so hide it
        dv.Columns(0).Visible = False

    End Sub

    Private Sub DlgFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' window is being closed or hidden
        ' but first clear off selected toolpath
        Try
            ' Highlights are cleared and the data events are detached before closing, so a closed
            ' palette neither leaves marks in the view nor reacts to later loads or focus changes.
            ClearSelectedTech()
            RemoveHandler oStp.FileLoaded, AddressOf FileReloadEvent
            RemoveHandler oStp.FocusOn, AddressOf DoFocusOn
            PaletteFormClosing(e)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DlgVisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        PaletteVisibleChanged()
    End Sub


    ' Change the view style
    Public Sub ChangeStyle(ByVal sty As ChangeStyleType)
        Dim mnu As ToolStripMenuItem

        Select Case sty
            Case ChangeStyleType.All : mnu = do_all
            Case ChangeStyleType.AllTool : mnu = do_alltool
            Case ChangeStyleType.Toolpath : mnu = do_tpath
            Case ChangeStyleType.Workingstep : mnu = do_wstep
            Case Else : mnu = do_all
        End Select

        eStyle = sty
        tb_edit.Image = mnu.Image
        RefreshToolbarText()

        ' Reload the data preserving the current selection
        Dim tech As Long = SelectedTech()
        Reload()
        FocusOnTech(tech)

    End Sub
    Private Sub RefreshToolbarText()
        Dim s As String

        Select Case eStyle
            Case ChangeStyleType.All : s = "Show: Entire Program"
            Case ChangeStyleType.AllTool : s = "Show: Current Tool"
            Case ChangeStyleType.Toolpath : s = "Show: Current Toolpath"
            Case ChangeStyleType.Workingstep : s = "Show: Current Workingstep"
            Case Else : s = "Unknown"
        End Select

        tb_edit.Text = s
    End Sub

    ''' <summary>
    ''' Rebuilds the grid for the current style from the cached IDs, always forcing the rebuild.
    ''' Without loaded data the grid is left as it is.
    ''' </summary>
    Private Sub Reload()
        If oCtl Is Nothing Then Exit Sub
        If Not oStp.HasData Then Exit Sub

        bUpdating = True

        Select Case eStyle
            Case ChangeStyleType.All : InsertTechsForAll()
            Case ChangeStyleType.AllTool
                ' In tool style a cached executable takes priority, so the tool is taken from that
                ' workingstep and its records are flagged; otherwise the cached tool is listed
                ' directly.
                If nCurrentExec <> 0 Then
                    InsertTechsForToolByWS(nCurrentExec, True)
                Else
                    InsertTechsForTool(nCurrentTool, True)
                End If
            Case ChangeStyleType.Toolpath : InsertTechsForToolpath(0)
            Case ChangeStyleType.Workingstep : InsertTechsForExec(nCurrentExec, True)
            Case Else : dv.Rows.Clear()
        End Select

        bUpdating = False

    End Sub

    ''' <summary>
    ''' Responds to a focus change to an executable and does nothing when it is already cached. In
    ''' entire-program style the rows stay and only the Used marks move. The other styles rebuild
    ''' and keep the previous selection where possible. Highlighting runs once at the end, after
    ''' bUpdating is cleared.
    ''' </summary>
    Private Sub ShowExec(ByVal nWS As Long)
        If oStp Is Nothing Then Exit Sub
        If nWS = nCurrentExec Then Exit Sub

        bUpdating = True

        Select Case eStyle
            Case ChangeStyleType.All
                FlagTechsForExec(nWS)
                nCurrentExec = nWS
                nCurrentTool = 0
            Case ChangeStyleType.AllTool
                Dim tech As Long = SelectedTech()
                InsertTechsForToolByWS(nWS)
                FocusOnTech(tech)
            Case ChangeStyleType.Toolpath
                Dim tech As Long = SelectedTech()
                InsertTechsForToolpath(0)
                FocusOnTech(tech)
            Case ChangeStyleType.Workingstep
                Dim tech As Long = SelectedTech()
                ' The early exit above guarantees nWS differs from the cache, so this rebuild runs
                ' even though force is not set.
                InsertTechsForExec(nWS)
                FocusOnTech(tech)
        End Select

        bUpdating = False
        HighlightSelectedTech()
    End Sub

    ''' <summary>
    ''' Responds to a focus change to a tool. In entire-program style nothing is rebuilt and only
    ''' the highlight is refreshed. In workingstep style a tool is not an executable, so the grid is
    ''' cleared through InsertTechsForExec(0).
    ''' </summary>
    Private Sub ShowTool(ByVal nId As Long)
        If oStp Is Nothing Then Exit Sub
        If nId = nCurrentTool Then Exit Sub

        bUpdating = True

        Select Case eStyle
            Case ChangeStyleType.All
            Case ChangeStyleType.AllTool
                Dim tech As Long = SelectedTech()
                InsertTechsForTool(nId)
                FocusOnTech(tech)
            Case ChangeStyleType.Toolpath
                Dim tech As Long = SelectedTech()
                InsertTechsForToolpath(0)
                FocusOnTech(tech)
            Case ChangeStyleType.Workingstep
                Dim tech As Long = SelectedTech()
                InsertTechsForExec(0)
                FocusOnTech(tech)
        End Select

        bUpdating = False
        HighlightSelectedTech()
    End Sub

    ''' <summary>
    ''' Lists every technology in the program and then marks those used by the cached executable.
    ''' The feed and speed values come back through the ByRef arguments of GetTechnologyAllNext, and
    ''' no tooth count is passed, so Per Tooth shows "n/a".
    ''' </summary>
    Private Sub InsertTechsForAll()
        Dim i As Long
        Dim tid As Long
        Dim feed As Double
        Dim spindle As Double

        dv.Rows.Clear()
        tb_status.Text = "Editing Entire Program"

        For i = 0 To oStp.oFind.GetTechnologyAllCount() - 1
            tid = oStp.oFind.GetTechnologyAllNext(i, feed, spindle)
            InsertTech(tid, feed, spindle, 0)
        Next i

        FlagTechsForExec(nCurrentExec)

    End Sub

    ''' <summary>
    ''' Lists the technologies of one executable. Any other cached tool or toolpath is reset, and an
    ''' ID of zero leaves an empty grid.
    ''' </summary>
    Private Sub InsertTechsForExec(ByVal nWS As Long, Optional ByVal force As Boolean = False)
        If nWS = nCurrentExec And force = False Then Exit Sub
        nCurrentExec = nWS
        nCurrentTool = 0
        nCurrentTpath = 0
        tb_status.Text = ""

        dv.Rows.Clear()
        RefreshToolbarText()

        If nWS = 0 Then Exit Sub

        tb_status.Text = "Editing in Workingstep " & oStp.oFind.GetExecutableName(nWS) & " (#" & CStr(nWS) & ")"

        ' Only workingsteps have a tool, so only they get a flute count for the Per Tooth column.
        ' Workplans and selectives list their records without one.
        If oStp.oFind.IsWorkingstep(nWS) Then

            Dim nTool As Long = oStp.oFind.GetWorkingstepTool(nWS)
            Dim nTeeth As Integer = CInt(oStp.oFind.GetToolFluteNumber(nTool, Nothing))
            Dim nUs As Long = oStp.oApt.GetCNCexportActualFlutes(nTool)
            Dim i As Long
            For i = 0 To oStp.oFind.GetWorkingstepTechnologyCount(nWS) - 1
                InsertTechWithTeeth(oStp.oFind.GetWorkingstepTechnologyNext(nWS, i), nTeeth)
            Next i

        ElseIf oStp.oFind.IsWorkplan(nWS) Or oStp.oFind.IsSelective(nWS) Then

            Dim i As Long
            For i = 0 To oStp.oFind.GetWorkplanTechnologyCount(nWS) - 1
                InsertTech(oStp.oFind.GetWorkplanTechnologyNext(nWS, i))
            Next i

        End If


        ' Every listed row belongs to this executable, so each row gets the Used mark without any
        ' ID lookup.
        Dim idx As Integer = dv.Columns("Used").Index
        Dim r As DataGridViewRow
        For Each r In dv.Rows
            r.Cells(idx).Value = My.Resources.Resources.icon_ws_mill
        Next

    End Sub

    ''' <summary>
    ''' Lists the records of the tool used by a workingstep; for zero or a non-workingstep ID the
    ''' tool is zero and the grid ends up empty. InsertTechsForTool resets nCurrentExec to zero, so
    ''' the executable is flagged and cached only after that call. Reversing this order would lose
    ''' the cached executable.
    ''' </summary>
    Private Sub InsertTechsForToolByWS(ByVal nWS As Long, Optional ByVal force As Boolean = False)
        If nWS = nCurrentExec And force = False Then Exit Sub

        Dim nTid As Long = 0
        If nWS <> 0 AndAlso oStp.oFind.IsWorkingstep(nWS) Then
            nTid = oStp.oFind.GetWorkingstepTool(nWS)
        End If
        InsertTechsForTool(nTid, force)

        FlagTechsForExec(nWS)
        nCurrentExec = nWS
    End Sub

    ''' <summary>
    ''' Lists the records of one tool, computing feed per tooth from its flute count, and clears any
    ''' Used marks. InsertTechsForToolByWS marks them afterwards when a workingstep is involved.
    ''' </summary>
    Private Sub InsertTechsForTool(ByVal nTid As Long, Optional ByVal force As Boolean = False)
        If nTid = nCurrentTool And force = False Then Exit Sub
        nCurrentExec = 0
        nCurrentTool = nTid
        nCurrentTpath = 0
        tb_status.Text = ""

        dv.Rows.Clear()
        RefreshToolbarText()

        If nTid = 0 Then Exit Sub

        tb_status.Text = "Editing in Tool " & oStp.oFind.GetToolIdentifier(nTid) & " (#" & CStr(nTid) & ")"

        Dim nTeeth As Integer = CInt(oStp.oFind.GetToolFluteNumber(nTid, Nothing))
        Dim nUs As Long = oStp.oApt.GetCNCexportActualFlutes(nTid)
        Dim i As Long
        For i = 0 To oStp.oFind.GetToolTechnologyCount(nTid) - 1
            InsertTechWithTeeth(oStp.oFind.GetToolTechnologyNext(nTid, i), nTeeth)
        Next i

        FlagTechsForExec(0)
    End Sub

    ''' <summary>
    ''' Records the toolpath ID and resets the executable and tool caches. The grid is left empty in
    ''' this style.
    ''' </summary>
    Private Sub InsertTechsForToolpath(ByVal nTP As Integer, Optional ByVal force As Boolean = False)
        If nTP = nCurrentTpath And force = False Then Exit Sub
        nCurrentExec = 0
        nCurrentTool = 0
        nCurrentTpath = nTP

        dv.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Reads feed and speed for one technology and adds its row without a tooth count, so Per Tooth
    ''' shows "n/a".
    ''' </summary>
    Private Sub InsertTech(ByVal nId As Long)
        If nId = 0 Then Exit Sub
        InsertTech(nId, oStp.oFind.GetProcessFeed(nId), oStp.oFind.GetProcessSpeed(nId), 0)
    End Sub

    Private Sub InsertTechWithTeeth(ByVal nId As Long, ByVal nTeeth As Integer)
        If nId = 0 Then Exit Sub
        InsertTech(nId, oStp.oFind.GetProcessFeed(nId), oStp.oFind.GetProcessSpeed(nId), nTeeth)
    End Sub

    ''' <summary>
    ''' The stored spindle value carries the direction in its sign: negative is CW, positive is CCW,
    ''' zero is off. The grid shows the magnitude plus the direction. Feed per tooth is feed /
    ''' (teeth × |spindle|). For example, feed 600 with 4 teeth and spindle -1500 gives 600 / (4 ×
    ''' 1500) = 0.1, and the row shows 1500 CW. Zero IDs are skipped.
    ''' </summary>
    Private Sub InsertTech(ByVal nId As Long, ByVal feed As Double, ByVal spindle As Double, ByVal nTeeth As Integer)

        If nId = 0 Then Exit Sub

        Dim fu As String = oStp.oFind.GetProcessFeedUnit(nId)
        Dim su As String = oStp.oFind.GetProcessSpeedUnit(nId)

        Dim dir As String

        dir = "CCW"
        If spindle < 0 Then dir = "CW"
        If spindle = 0 Then
            dir = "off"
            ' With the spindle off, a speed unit is meaningless, so it is left blank.
            su = ""
        End If

        Dim fpt As String = "n/a"
        ' Zero teeth or a stopped spindle would divide by zero, so those rows keep "n/a".
        If nTeeth > 0 And spindle <> 0 Then
            Dim f As Double
            f = feed / (nTeeth * System.Math.Abs(spindle))
            fpt = Utilities.FeedPerToothAsString(f, "")
        End If

        dv.Rows.Add(nId, feed, fu, System.Math.Abs(spindle), su, dir, Nothing, fpt)
    End Sub

    ''' <summary>
    ''' Clears every Used mark, then marks the rows whose ID is among the technologies of the given
    ''' workingstep, workplan or selective. Zero only clears. Each technology is checked against
    ''' every row, so the cost grows with both counts.
    ''' </summary>
    Private Sub FlagTechsForExec(ByVal nWS As Long)

        Dim i As Integer = dv.Columns("Used").Index
        Dim r As DataGridViewRow
        For Each r In dv.Rows
            r.Cells(i).Value = Nothing
        Next

        If nWS = 0 Then Exit Sub

        Dim t, j As Long
        If oStp.oFind.IsWorkingstep(nWS) Then
            For t = 0 To oStp.oFind.GetWorkingstepTechnologyCount(nWS) - 1
                j = oStp.oFind.GetWorkingstepTechnologyNext(nWS, t)
                For Each r In dv.Rows
                    If r.Cells(0).Value.Equals(j) Then
                        r.Cells(i).Value = My.Resources.Resources.icon_ws_mill
                    End If
                Next
            Next
        ElseIf oStp.oFind.IsWorkplan(nWS) Or oStp.oFind.IsSelective(nWS) Then
            For t = 0 To oStp.oFind.GetWorkplanTechnologyCount(nWS) - 1
                j = oStp.oFind.GetWorkplanTechnologyNext(nWS, t)
                For Each r In dv.Rows
                    If r.Cells(0).Value.Equals(j) Then
                        r.Cells(i).Value = My.Resources.Resources.icon_ws_mill
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Selects every row whose ID matches and deselects all others. An ID of zero or one not listed
    ''' leaves nothing selected.
    ''' </summary>
    Private Sub FocusOnTech(ByVal nTechid As Long)
        Dim r As DataGridViewRow
        For Each r In dv.Rows
            r.Selected = r.Cells(0).Value.Equals(nTechid)
        Next
    End Sub

    ''' <summary>
    ''' Returns the ID in column 0 of the row that holds the first selected cell. With no selection
    ''' the indexer throws, and the catch turns that into 0, which callers treat as "no technology".
    ''' </summary>
    Private Function SelectedTech() As Long
        Dim row As Integer

        ' Get the currently selected technology ID
        SelectedTech = 0
        Try
            row = dv.SelectedCells(0).RowIndex
            SelectedTech = CInt(dv.Rows(row).Cells(0).Value)
        Catch ex As System.Exception
            SelectedTech = 0
        End Try
    End Function

    ''' <summary>
    ''' Sends the selected technology to the main control for executable highlighting and to the
    ''' view for path highlighting. Each target follows its own toolbar option.
    ''' </summary>
    Private Sub HighlightSelectedTech(Optional ByVal opts_changed As Boolean = False)
        Dim t As Long = SelectedTech()

        Dim msg As String = String.Empty
        If t <> 0 Then msg = "Highlighting Technology #" & CStr(t)
        Main.DoStatus(msg)

        oCtl.DoWaitCursor()
        ' When an option has just been toggled, both targets are updated and an unchecked one gets
        ' 0, so turning an option off also removes its existing highlight. Otherwise only the
        ' checked targets are touched. IIf returns Object, so under Option Strict the result must
        ' be converted explicitly.
        If opts_changed Then
            oCtl.HighlightTechnology(CLng(IIf(tb_high_exec.Checked, t, 0)), tb_high_exec.Checked And tb_high_expand.Checked)
            oCtl.ViewCtl.SetActiveTechnology(CInt(IIf(tb_high_path.Checked, t, 0)))
        Else
            If tb_high_exec.Checked Then oCtl.HighlightTechnology(t, tb_high_expand.Checked)
            If tb_high_path.Checked Then oCtl.ViewCtl.SetActiveTechnology(t)
        End If
        oCtl.DoDefaultCursor()

    End Sub

    ''' <summary>
    ''' Removes only the highlights whose options are on, matching what HighlightSelectedTech may
    ''' have set.
    ''' </summary>
    Private Sub ClearSelectedTech()
        Main.DoStatus("")
        If tb_high_exec.Checked Then oCtl.HighlightTechnology(0, False)
        If tb_high_path.Checked Then oCtl.ViewCtl.SetActiveTechnology(0)
    End Sub


    ''' <summary>
    ''' Highlights the selected technology in both the control and the view regardless of the
    ''' toolbar options, with expansion off.
    ''' </summary>
    Private Sub ShowSelectedTech()

        ' Get the currently selected technology ID
        Dim nTech As Long = SelectedTech()

        oCtl.DoWaitCursor()

        If nTech <> 0 Then
            Main.DoStatus("Highlighting Technology #" & CStr(nTech))
        Else
            Main.DoStatus("")
        End If

        oCtl.HighlightTechnology(nTech, False)
        oCtl.ViewCtl.SetActiveTechnology(nTech)

        oCtl.DoDefaultCursor()

    End Sub


    ''' <summary>
    ''' Writes a new feed according to the current style. Entire-program style updates the record
    ''' itself and rebuilds only in constant-chip mode. Tool and workingstep styles pass the cached
    ''' tool or executable to the process, always rebuild, and select the technology ID it returns,
    ''' which is the record to show afterwards. The data is marked changed before the rebuild, and
    ''' other listeners are notified last. Toolpath style writes nothing.
    ''' </summary>
    Private Sub ChangeFeed(ByVal nTechid As Long, ByVal newfeed As Double)

        oCtl.DoWaitCursor()

        Dim tid As Long
        Select Case eStyle
            Case ChangeStyleType.All
                oStp.oProcess.SetTechnologyFeed(nTechid, newfeed)
                oStp.Changed()
                If tb_chip_const.Checked Then Reload()
                FocusOnTech(nTechid)
                oStp.NotifyFeedChange(Me)
            Case ChangeStyleType.AllTool
                tid = oStp.oProcess.SetTechnologyFeedInTool(nCurrentTool, nTechid, newfeed)
                oStp.Changed()
                Reload()
                FocusOnTech(tid)
                oStp.NotifyFeedChange(Me)
            Case ChangeStyleType.Toolpath

            Case ChangeStyleType.Workingstep
                tid = oStp.oProcess.SetTechnologyFeedInWorkingstep(nCurrentExec, nTechid, newfeed)
                oStp.Changed()
                Reload()
                FocusOnTech(tid)
                oStp.NotifyFeedChange(Me)
        End Select

        oCtl.DoDefaultCursor()

    End Sub

    ''' <summary>
    ''' Same flow as ChangeFeed for spindle speed. The signed speed carries the direction, and the
    ''' cached tool or executable limits the write in the matching style.
    ''' </summary>
    Private Sub ChangeSpindle(ByVal nTechid As Long, ByVal newspeed As Double)

        oCtl.DoWaitCursor()

        Dim tid As Long
        Select Case eStyle
            Case ChangeStyleType.All
                oStp.oProcess.SetTechnologySpeed(nTechid, newspeed)
                oStp.Changed()
                If tb_chip_const.Checked Then Reload()
                FocusOnTech(nTechid)
            Case ChangeStyleType.AllTool
                tid = oStp.oProcess.SetTechnologySpeedInTool(nCurrentTool, nTechid, newspeed)
                oStp.Changed()
                Reload()
                FocusOnTech(tid)
            Case ChangeStyleType.Toolpath

            Case ChangeStyleType.Workingstep
                tid = oStp.oProcess.SetTechologySpeedInWorkingstep(nCurrentExec, nTechid, newspeed)
                oStp.Changed()
                Reload()
                FocusOnTech(tid)
        End Select

        oCtl.DoDefaultCursor()

    End Sub

    ''' <summary>
    ''' Reacts only to edits made by the user in the grid; programmatic cell writes outside edit
    ''' mode, such as Rows.Add during a rebuild, are ignored. Any conversion or process error is
    ''' swallowed, so a bad edit changes nothing.
    ''' </summary>
    Private Sub ToolValChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dv.CellValueChanged
        If Not dv.IsCurrentCellInEditMode Then Exit Sub
        If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Exit Sub
        Try
            Dim Tid As Long
            Dim Speed As Double
            Dim Dir As String
            Dim Feed As Double

            Tid = CInt(dv.Rows(e.RowIndex).Cells(0).Value)
            If dv.Columns(e.ColumnIndex).Name = "Feed" Then
                Feed = CDbl(dv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                ChangeFeed(Tid, Feed)
            ElseIf dv.Columns(e.ColumnIndex).Name = "Spindle" Then
                Speed = CDbl(dv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                Dir = CStr(dv.Rows(e.RowIndex).Cells("Dir").Value)
                ' A negative typed speed flips the current direction. For example, Dir CCW with
                ' -800 typed becomes CW with speed -800, and Dir CW with -800 becomes CCW with
                ' +800. With Dir off, a positive value turns the spindle on as CCW and a negative
                ' one as CW. Typing 0 forces off.
                Select Case Dir
                    Case "CCW" : If Speed < 0 Then Dir = "CW"
                    Case "CW" : If Speed < 0 Then Dir = "CCW"
                    Case "off"
                        If Speed < 0 Then Dir = "CW"
                        If Speed > 0 Then Dir = "CCW"
                End Select
                If Speed = 0 Then Dir = "off"
                Select Case Dir
                    Case "CCW" : Speed = System.Math.Abs(Speed)
                    Case "CW" : Speed = -System.Math.Abs(Speed)
                    Case "off" : Speed = 0
                End Select
                ' The grid keeps the magnitude and the direction apart, while ChangeSpindle
                ' receives the signed value.
                dv.Rows(e.RowIndex).Cells("Dir").Value = Dir
                dv.Rows(e.RowIndex).Cells("Spindle").Value = System.Math.Abs(Speed)
                ChangeSpindle(Tid, Speed)
            ElseIf dv.Columns(e.ColumnIndex).Name = "Dir" Then
                ' Changing only the direction keeps the shown magnitude and re-applies it with the
                ' sign for that direction; "off" zeroes the speed.
                Speed = CDbl(dv.Rows(e.RowIndex).Cells("Spindle").Value)
                Dir = dv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                Select Case Dir
                    Case "CCW"
                        dv.Rows(e.RowIndex).Cells("Spindle").Value = System.Math.Abs(Speed)
                        ChangeSpindle(Tid, System.Math.Abs(Speed))
                    Case "CW"
                        dv.Rows(e.RowIndex).Cells("Spindle").Value = System.Math.Abs(Speed)
                        ChangeSpindle(Tid, -System.Math.Abs(Speed))
                    Case "off"
                        dv.Rows(e.RowIndex).Cells("Spindle").Value = 0
                        ChangeSpindle(Tid, 0)
                End Select
            End If

        Catch ex As System.Exception

        End Try

    End Sub

    ''' <summary>
    ''' Invalid typed values (for example, text in a numeric column) are dropped without raising an
    ''' exception from the grid.
    ''' </summary>
    Private Sub BadData(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dv.DataError
        e.ThrowException = False
        e.Cancel = False
    End Sub

    Private Sub Tech_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dv.SelectionChanged
        ' Skips highlight requests while a rebuild changes the selection; the method that did the
        ' rebuild highlights once at its end.
        If bUpdating Then Exit Sub
        HighlightSelectedTech()
    End Sub


    Private Sub HighlightToolpaths_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_high_path.CheckStateChanged
        HighlightSelectedTech(True)
        UserSettings.SaveBoolean("Feed Speed Edit", "Highlight Paths", tb_high_path.Checked)
    End Sub

    Private Sub HighlightExecs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_high_exec.CheckedChanged
        tb_high_expand.Enabled = tb_high_exec.Checked
        HighlightSelectedTech(True)
        UserSettings.SaveBoolean("Feed Speed Edit", "Highlight Execs", tb_high_exec.Checked)
    End Sub

    Private Sub HighlightExpand_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_high_expand.CheckedChanged
        HighlightSelectedTech(True)
        UserSettings.SaveBoolean("Feed Speed Edit", "Highlight Expand", tb_high_expand.Checked)
    End Sub

    ''' <summary>
    ''' Calls the process only when the mode really changes and always syncs both buttons. When a
    ''' button's change handler calls back in here, the cached mode already matches, so the two
    ''' buttons do not keep toggling each other.
    ''' </summary>
    Private Sub SetConstChip(ByVal tf As Boolean)
        If tf <> IsConstChip Then
            IsConstChip = tf
            If IsConstChip Then
                oStp.oProcess.SetTechnolgyConstChipModeOn()
            Else
                oStp.oProcess.SetTechnolgyConstChipModeOff()
            End If
        End If

        tb_chip_const.Checked = IsConstChip
        tb_chip_var.Checked = Not IsConstChip
    End Sub


    Private Sub ChipConst_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_chip_const.CheckedChanged
        SetConstChip(tb_chip_const.Checked)
    End Sub

    Private Sub ChipVar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_chip_var.CheckedChanged
        SetConstChip(Not tb_chip_var.Checked)
    End Sub


    ''' <summary>
    ''' A newly loaded file invalidates every cached ID, so the rebuild starts from nothing. In the
    ''' tool, workingstep and toolpath styles that leaves the grid empty until the next focus event.
    ''' </summary>
    Private Sub FileReloadEvent(ByVal sender As Object)
        nCurrentExec = 0
        nCurrentTool = 0
        nCurrentTpath = 0

        Reload()

    End Sub


    Private Sub DoFocusOn(ByVal sender As Object, ByVal e As StpData.FocusOnEventArgs)
        If Me.DesignMode Then Exit Sub
        Select Case e.on_type
            Case StpData.FocusOnType.Executable
                ShowExec(e.on_id)
            Case StpData.FocusOnType.Tool
                ShowTool(e.on_id)
        End Select
    End Sub

    Private Sub StyleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles do_all.Click, do_alltool.Click, do_wstep.Click, do_tpath.Click
        Try

            ' Any failure to read the style from the sender's Tag falls back to entire-program
            ' style.
            Dim style As ChangeStyleType = CType(CType(sender, ToolStripItem).Tag, ChangeStyleType)

            ' Exit if already selected
            If style = eStyle Then Exit Sub
            ChangeStyle(style)

        Catch ex As Exception
            ChangeStyle(ChangeStyleType.All)
        End Try

    End Sub

    Private Sub do_cleanup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles do_cleanup.Click
        ' Rows are rebuilt only when duplicates were actually merged. The current IDs are kept so
        ' the rebuild shows the same workingstep or tool.
        If oStp.oApt.CompressTechnology > 0 Then
            Reload()
            oStp.Changed()
        End If
    End Sub

#Region "Palette"
    ''' <summary>
    ''' Initializes before showing, so the columns and event handlers exist when the form first
    ''' appears, owned by the main form.
    ''' </summary>
    Public Sub ShowPalette(ByRef ctl As CtlSTEPNCExplore)
        Initialize(ctl)
        Show(Main.FindForm())
    End Sub

    Public Sub ClosePalette()
        Close()
    End Sub

    ''' <summary>
    ''' Reports the "Shown" flag that PaletteFormClosing stored under the form title, defaulting to
    ''' dflt.
    ''' </summary>
    Public Function WasVisible(Optional ByVal dflt As Boolean = True) As Boolean
        Return (UserSettings.QueryBoolean("Forms\" & Me.Text, "Shown", dflt))
    End Function

    Private Sub PaletteVisibleChanged()
        If Me.DesignMode Then Exit Sub
        If Me.Visible Then
            RestoreFormLayout(Me, "")
        Else
            SaveFormLayout(Me, "")
        End If
    End Sub

    Private Sub PaletteFormClosing(ByVal e As FormClosingEventArgs)
        If Me.DesignMode Then Exit Sub
        ' The palette is remembered as shown only when it was visible and was not closed by the
        ' user. Closing it with its close box records false, while a close caused by, for example,
        ' the application exiting keeps it true.
        UserSettings.SaveBoolean("Forms\" & Me.Text, "Shown", Me.Visible And e.CloseReason <> CloseReason.UserClosing)
        If Me.Visible Then
            SaveFormLayout(Me, "")
            Main.RefreshToolbar()
        End If
    End Sub
#End Region

End Class
