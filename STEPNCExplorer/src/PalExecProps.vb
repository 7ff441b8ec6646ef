''' <summary>
''' Displays the properties of the currently focused executable as Name/Value rows in a two-column
''' grid. Initialize binds to the explorer control's data, builds the columns, subscribes to
''' file-load and focus events and shows the current focus. ShowExec picks a loader by workingstep
''' type. Each loader queries oStp.oFind; if that query fails it falls back to LoadUnknown,
''' otherwise it clears the grid with basic rows and appends typed rows. nCurrentExec records the id
''' on display so that repeated focus events do no work, and a file reload resets it. Closing and
''' visibility changes save the layout and a "Shown" flag in user settings.
''' </summary>
Public Class PalExecProps
    Private oStp As StpData
    ''' <summary>
    ''' Id of the executable now in the grid, with 0 meaning none. ShowExec compares against it to
    ''' skip reloading the same object.
    ''' </summary>
    Private nCurrentExec As Long

    Public Sub Initialize(ByRef ctl As CtlSTEPNCExplore)
        Dim j As Integer

        ' we really do need to repopulate the form 

        oStp = ctl.Data
        ' Reset so the ShowExec call below loads the focus even when it matches a previously shown
        ' id. If FocusExec is 0, ShowExec returns at once and the grid is left as it is.
        nCurrentExec = 0

        ' make sure we have proper headers for enough columns
        j = dv.Columns.Add("Name", "Name")
        dv.Columns(j).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        dv.Columns(j).ReadOnly = True

        j = dv.Columns.Add("Value", "Value")
        dv.Columns(j).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        dv.Columns(j).ReadOnly = False

        ' set up event handlers
        AddHandler oStp.FileLoaded, AddressOf FileReloadEvent
        AddHandler oStp.FocusOn, AddressOf DoFocusOn

        ' update status text
        tb_status.Text = ""

        ' display the currently-focused object
        ShowExec(oStp.FocusExec)
    End Sub

    ''' <summary>
    ''' Any exception here is swallowed, including one from PaletteFormClosing, so a failed settings
    ''' save on close is not reported.
    ''' </summary>
    Private Sub DlgFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Disconnect events; they will be reconnected if we try and show this dialog again
        Try
            RemoveHandler oStp.FileLoaded, AddressOf FileReloadEvent
            RemoveHandler oStp.FocusOn, AddressOf DoFocusOn
            PaletteFormClosing(e)
        Catch ex As Exception
            ' probably not worth reporting, since we're closing it down anyway
        End Try
    End Sub

    Private Sub DlgVisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        PaletteVisibleChanged()
    End Sub

    ''' <summary>
    ''' Only empties the grid. FileReloadEvent has already zeroed nCurrentExec, so the next focus
    ''' event repopulates the grid.
    ''' </summary>
    Private Sub Reload()
        ' Reload information about the current selection

        If oStp Is Nothing Then Return
        ' throw away all of our information about the current selection
        dv.Rows.Clear()
    End Sub

    Private Sub ShowExec(ByVal nWS As Long)
        Dim type As String

        ' display the information about a given workingstep.

        If oStp Is Nothing Then Return

        ' Example: two focus events for id 42 in a row; the second returns here without touching
        ' the grid.
        If nWS = nCurrentExec Then Return
        nCurrentExec = nWS

        ' Id 0 means no focus, so the grid is cleared and left empty.
        If nWS = 0 Then
            dv.Rows.Clear()
            Return
        End If

        ' Executables that are not workingsteps show only their name, their executable type and
        ' their id.
        If Not oStp.oFind.IsWorkingstep(nWS) Then
            LoadGeneralExec(nWS)
            Return
        End If

        ' The type string is compared exactly against the names below. The rough and finish
        ' variants of a milling kind share that kind's loader.
        type = oStp.oFind.GetWorkingstepType(nWS)

        If type = "TAPPING" Then
            LoadTapping(nWS)
        ElseIf type = "MULTISTEP_DRILLING" Then
            LoadMultistepDrill(nWS)
        ElseIf type = "DRILLING" Then
            LoadDrill(nWS)
        ElseIf type = "REAMING" Then
            LoadReaming(nWS)
        ElseIf type = "BORING" Then
            LoadBoring(nWS)
        ElseIf type = "MILLING" Then
            LoadMilling(nWS)
        ElseIf type = "BOTTOM_AND_SIDE_MILLING" _
        OrElse type = "BOTTOM_AND_SIDE_ROUGH_MILLING" _
        OrElse type = "BOTTOM_AND_SIDE_FINISH_MILLING" Then
            LoadMillingBottomSide(nWS)
        ElseIf type = "PLANE_MILLING" _
        OrElse type = "PLANE_ROUGH_MILLING" _
        OrElse type = "PLANE_FINISH_MILLING" Then
            LoadMillingBottom(nWS)
        ElseIf type = "SIDE_MILLING" _
        OrElse type = "SIDE_ROUGH_MILLING" _
        OrElse type = "SIDE_FINISH_MILLING" Then
            LoadMillingSide(nWS)
        ElseIf type = "FREEFORM_MILLING" _
        OrElse type = "FREEFORM_ROUGH_MILLING" _
        OrElse type = "FREEFORM_FINISH_MILLING" Then
            LoadMillingFreeform(nWS)
        Else
            ' Workingstep types not listed above show only the basic name, type and id rows.
            LoadWorkingstepBasics(nWS)
        End If
    End Sub

    ''' <summary>
    ''' Setting ValueType makes the grid parse user edits as that type. A value that does not parse
    ''' raises DataError, which BadData absorbs.
    ''' </summary>
    Private Sub AddStringRow(ByVal sName As String, ByVal sVal As String)
        Dim idx As Integer

        idx = dv.Rows.Add
        dv.Rows(idx).Cells(0).Value = sName
        dv.Rows(idx).Cells(1).Value = sVal
        dv.Rows(idx).Cells(1).ValueType = GetType(String)

    End Sub

    Private Sub AddDoubleRow(ByVal sName As String, ByVal sVal As Double)
        Dim idx As Integer

        idx = dv.Rows.Add
        dv.Rows(idx).Cells(0).Value = sName
        dv.Rows(idx).Cells(1).Value = sVal
        dv.Rows(idx).Cells(1).ValueType = GetType(Double)

    End Sub

    Private Sub AddBooleanRow(ByVal sName As String, ByVal sVal As Boolean)
        Dim idx As Integer

        idx = dv.Rows.Add
        dv.Rows(idx).Cells(0).Value = sName
        dv.Rows(idx).Cells(1).Value = sVal
        dv.Rows(idx).Cells(1).ValueType = GetType(Boolean)

    End Sub

    ''' <summary>
    ''' Adds a label-only row with a 30-pixel divider below it, to set off a group of rows visually.
    ''' </summary>
    Private Sub AddSpacer(ByVal sName As String)
        Dim idx As Integer

        idx = dv.Rows.Add
        dv.Rows(idx).Cells(0).Value = sName
        dv.Rows(idx).Cells(1).Value = ""
        dv.Rows(idx).Cells(1).ValueType = GetType(String)
        dv.Rows(idx).DividerHeight = 30
    End Sub

    Private Sub LoadUnknown(ByVal nId As Long)
        ' This should work for objects that we don't recognize, including blank focus

        If nId = 0 Then
            dv.Rows.Clear()
            AddStringRow("Object", "<none>")
        Else
            LoadWorkingstepBasics(nId)
        End If
    End Sub

    ''' <summary>
    ''' Differs from LoadWorkingstepBasics in reading the type through GetExecutableType instead of
    ''' GetWorkingstepType.
    ''' </summary>
    Private Sub LoadGeneralExec(ByVal nId As Long)
        ' this loads the information about a workingstep that isn't 
        ' necessarily associated with a particular type of workingstep

        dv.Rows.Clear()

        AddStringRow("Name", oStp.oFind.GetExecutableName(nId))
        AddStringRow("Type", oStp.oFind.GetExecutableType(nId))

        AddStringRow("Object", "#" & CStr(nId))
    End Sub

    ''' <summary>
    ''' Clears the grid first, so each type loader calls this before appending its own rows.
    ''' </summary>
    Private Sub LoadWorkingstepBasics(ByVal nId As Long)
        ' This routine loads generic data about a workingstep
        ' into the property grid.

        dv.Rows.Clear()

        AddStringRow("Name", oStp.oFind.GetExecutableName(nId))
        AddStringRow("Type", oStp.oFind.GetWorkingstepType(nId))
        AddStringRow("Object", "#" & CStr(nId))
    End Sub

    Private Sub LoadTapping(ByVal nId As Long)
        ' Filled as a number by the query and shown as a Boolean through the nonzero test at the
        ' end.
        Dim bCCR As Long
        Dim dDepth, dDwell, dMaxDia, dRetract As Double

        ' The values come back through ByRef arguments, and the argument position, not the
        ' variable name, decides which value each row below shows.
        If Not oStp.oFind.GetOperationTapping(nId, dDepth, bCCR, dDwell, dRetract, dMaxDia) Then
            LoadUnknown(nId)
            Return
        End If

        LoadWorkingstepBasics(nId)

        AddDoubleRow("Cutting Depth", dDepth)
        AddDoubleRow("Dwell At Bottom", dDwell)
        AddDoubleRow("Retract Feedrate", dRetract)
        AddDoubleRow("Previous Diameter", dMaxDia)
        AddBooleanRow("Compensation Chuck Required", bCCR <> 0)


    End Sub

    Private Sub LoadMultistepDrill(ByVal nId As Long)
        Dim dDepth, dDwell, dMaxDia, dFirstDepth, dRetract, dFirstFeed, dSecondFeed, dStepRetract, dStepDwell As Double

        ' The row labels below map to variables by name, but each variable's content is fixed by
        ' its position in this call. Reordering the arguments or the rows changes what each label
        ' displays.
        If Not oStp.oFind.GetOperationMultistepDrilling(nId, dDepth, dDwell, dFirstFeed, dMaxDia, dStepRetract, dFirstDepth, dRetract, dStepDwell) Then
            LoadUnknown(nId)
            Return
        End If

        LoadWorkingstepBasics(nId)

        AddDoubleRow("Cutting Depth", dDepth)
        AddDoubleRow("Dwell At Bottom", dDwell)
        AddDoubleRow("Retract Feedrate", dFirstFeed)
        AddDoubleRow("Previous Diameter", dMaxDia)
        AddDoubleRow("Step Depth", dStepRetract)
        AddDoubleRow("First Depth", dFirstDepth)
        AddDoubleRow("Retract Distance", dRetract)
        AddDoubleRow("Dwell At Step", dStepDwell)

    End Sub

    Private Sub LoadDrill(ByVal nId As Long)
        Dim dDepth, dDwell, dRetract, dMaxDia As Double

        If Not oStp.oFind.GetOperationDrilling(nId, dDepth, dDwell, dRetract, dMaxDia) Then
            LoadUnknown(nId)
            Return
        End If

        LoadWorkingstepBasics(nId)

        AddDoubleRow("Cutting Depth", dDepth)
        AddDoubleRow("Dwell At Bottom", dDwell)
        AddDoubleRow("Retract Feedrate", dRetract)
        AddDoubleRow("Previous Diameter", dMaxDia)
    End Sub

    Private Sub LoadReaming(ByVal nId As Long)
        Dim dDepth, dDwell, dMaxDia, dRetract, dTestDepth, dX, dY, dZ As Double

        ' Reaming and boring share the same nine-value layout: depth, dwell, retract feedrate,
        ' previous diameter, a wait position in X, Y and Z, and a test cut depth.
        If Not oStp.oFind.GetOperationReaming(nId, dDepth, dDwell, dRetract, dMaxDia, dX, dY, dZ, dTestDepth) Then
            LoadUnknown(nId)
            Return
        End If

        LoadWorkingstepBasics(nId)

        AddDoubleRow("Cutting Depth", dDepth)
        AddDoubleRow("Dwell At Bottom", dDwell)
        AddDoubleRow("Retract Feedrate", dRetract)
        AddDoubleRow("Previous Diameter", dMaxDia)
        AddDoubleRow("Wait X Pos", dX)
        AddDoubleRow("Wait Y Pos", dY)
        AddDoubleRow("Wait Z Pos", dZ)
        AddDoubleRow("Test Cut Depth", dTestDepth)


    End Sub

    Private Sub LoadBoring(ByVal nId As Long)
        Dim dDepth, dDwell, dMaxDia, dRetract, dTestDepth, dX, dY, dZ As Double

        If Not oStp.oFind.GetOperationBoring(nId, dDepth, dDwell, dRetract, dMaxDia, dX, dY, dZ, dTestDepth) Then
            LoadUnknown(nId)
            Return
        End If

        LoadWorkingstepBasics(nId)

        AddDoubleRow("Cutting Depth", dDepth)
        AddDoubleRow("Dwell At Bottom", dDwell)
        AddDoubleRow("Retract Feedrate", dRetract)
        AddDoubleRow("Previous Diameter", dMaxDia)
        AddDoubleRow("Wait X Pos", dX)
        AddDoubleRow("Wait Y Pos", dY)
        AddDoubleRow("Wait Z Pos", dZ)
        AddDoubleRow("Test Cut Depth", dTestDepth)


    End Sub

    Private Sub LoadMilling(ByVal nId As Long)
        Dim dAx, dRad, dBottAllow, dSideAllow As Double

        ' Returned in the order bottom allowance, side allowance, axial depth, radial depth, which
        ' is also the display order.
        If Not oStp.oFind.GetOperationMilling(nId, dBottAllow, dSideAllow, dAx, dRad) Then
            LoadUnknown(nId)
            Return
        End If

        LoadWorkingstepBasics(nId)

        AddDoubleRow("Bottom Allowance", dBottAllow)
        AddDoubleRow("Side Allowance", dSideAllow)
        AddDoubleRow("Axial Cutting Depth", dAx)
        AddDoubleRow("Radial Cutting Depth", dRad)


    End Sub

    Private Sub LoadMillingBottomSide(ByVal nId As Long)
        Dim dAx, dRad, dBottAllow, dSideAllow As Double

        If Not oStp.oFind.GetOperationMillingBottomAndSide(nId, dBottAllow, dSideAllow, dAx, dRad) Then
            LoadUnknown(nId)
            Return
        End If

        LoadWorkingstepBasics(nId)

        AddDoubleRow("Bottom Allowance", dBottAllow)
        AddDoubleRow("Side Allowance", dSideAllow)
        AddDoubleRow("Axial Cutting Depth", dAx)
        AddDoubleRow("Radial Cutting Depth", dRad)

    End Sub

    Private Sub LoadMillingBottom(ByVal nId As Long)
        Dim dAx, dBottAllow As Double

        ' Plane milling has only a bottom allowance and an axial depth, so no side or radial rows
        ' are added.
        If Not oStp.oFind.GetOperationMillingBottom(nId, dBottAllow, dAx) Then
            LoadUnknown(nId)
            Return
        End If

        LoadWorkingstepBasics(nId)

        AddDoubleRow("Bottom Allowance", dBottAllow)
        AddDoubleRow("Axial Cutting Depth", dAx)

    End Sub
    Private Sub LoadMillingSide(ByVal nId As Long)
        Dim dAx, dRad, dSideAllow As Double

        ' Side milling has a side allowance and both cutting depths but no bottom allowance.
        If Not oStp.oFind.GetOperationMillingSide(nId, dSideAllow, dAx, dRad) Then
            LoadUnknown(nId)
            Return
        End If

        LoadWorkingstepBasics(nId)

        AddDoubleRow("Side Allowance", dSideAllow)
        AddDoubleRow("Axial Cutting Depth", dAx)
        AddDoubleRow("Radial Cutting Depth", dRad)
    End Sub

    Private Sub LoadMillingFreeform(ByVal nId As Long)
        If (Not oStp.oFind.GetOperationMillingFreeform(nId)) = 0 Then
            LoadUnknown(nId)
            Return
        End If

        ' Freeform milling shows only the basic rows.
        LoadWorkingstepBasics(nId)

        ' nothing special for freeform milling 
    End Sub

    ''' <summary>
    ''' Keeps a spindle speed and its "Dir" cell consistent. Typing a negative speed flips the
    ''' direction, and the speed cell always keeps the magnitude.
    ''' </summary>
    Private Sub ToolValChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dv.CellValueChanged
        Dim idp As Long
        Dim v As Object
        Dim sdir As String
        Dim dSpindle As Double

        ' Any runtime error, such as a conversion failure when reading column 0, jumps to
        ' valsetfailure, which does nothing, so bad input is dropped silently.
        On Error GoTo valsetfailure

        ' Header cells report index -1, so they are ignored.
        If e.RowIndex < 0 Or e.ColumnIndex < 0 Then
            Exit Sub
        End If

        idp = CInt(dv.Rows(e.RowIndex).Cells(0).Value)
        v = dv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value

        ' check the value in some way

        If dv.Columns(e.ColumnIndex).Name = "Feed" Then

        ElseIf dv.Columns(e.ColumnIndex).Name = "Spindle" Then
            dSpindle = dv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            sdir = dv.Rows(e.RowIndex).Cells("Dir").Value

            ' Example: Dir "CW" with -500 entered becomes "CCW". Dir "off" becomes "CCW" for a
            ' positive value and "CW" for a negative one.
            Select Case sdir
                Case "CCW"
                    If dSpindle < 0 Then sdir = "CW"
                Case "CW"
                    If dSpindle < 0 Then sdir = "CCW"
                Case "off"
                    If dSpindle < 0 Then sdir = "CW"
                    If dSpindle > 0 Then sdir = "CCW"
            End Select

            ' Zero always means off, whatever the previous direction was.
            If dSpindle = 0 Then
                sdir = "off"
            End If

            ' Signs the speed by direction: CCW is positive, CW is negative and off is zero. Only
            ' the magnitude is written back below.
            Select Case sdir
                Case "CCW"
                    dSpindle = Math.Abs(dSpindle)
                Case "CW"
                    dSpindle = -Math.Abs(dSpindle)
                Case "off"
                    dSpindle = 0
            End Select

            ' Writing these cells can raise this handler again. The stored speed is non-negative,
            ' so a later pass does not flip the direction a second time.
            dv.Rows(e.RowIndex).Cells("Dir").Value = sdir
            dv.Rows(e.RowIndex).Cells("Spindle").Value = Math.Abs(dSpindle)
        End If

Done:
        Exit Sub

valsetfailure:

    End Sub

    ''' <summary>
    ''' Suppresses the exception the grid would otherwise raise when an edit does not parse into a
    ''' cell's ValueType.
    ''' </summary>
    Private Sub BadData(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dv.DataError
        e.ThrowException = False
        e.Cancel = False


    End Sub

    Private Sub FileReloadEvent(ByVal sender As Object)
        ' Zeroed first so the next ShowExec is not skipped when the new file happens to use the
        ' same id.
        nCurrentExec = 0
        Reload()
    End Sub

    Private Sub DoFocusOn(ByVal sender As Object, ByVal e As StpData.FocusOnEventArgs)
        ' load the new tool information if we need to
        If DesignMode Then Return
        ShowExec(oStp.FocusExec)
    End Sub

    ''' <summary>
    ''' Initialize must run before Show, because every handler depends on the oStp it binds. The
    ''' form is shown owned by the main form.
    ''' </summary>
    Public Sub ShowPalette(ByRef ctl As CtlSTEPNCExplore)
        Initialize(ctl)

        Me.Show(Main.FindForm)
    End Sub

    Public Sub ClosePalette()
        Me.Close()
    End Sub

    Public Function WasVisible(Optional ByVal dflt As Boolean = True) As Boolean
        ' The settings key is built from the form's title, so changing Me.Text changes where the
        ' flag is read and saved.
        Return UserSettings.QueryBoolean("Forms\" & Me.Text, "Shown", dflt)
    End Function

    ''' <summary>
    ''' Restores the saved layout when the palette appears and saves it when the palette is hidden.
    ''' </summary>
    Private Sub PaletteVisibleChanged()
        If Me.DesignMode Then Exit Sub

        If Me.Visible Then
            RestoreFormLayout(Me, "")
        Else
            SaveFormLayout(Me, "")
        End If
    End Sub

    Private Sub PaletteFormClosing(ByVal e As System.Windows.Forms.FormClosingEventArgs)
        If Me.DesignMode Then Exit Sub
        ' Saves True only when the palette is visible and the close was not made by the user.
        ' Example: closing the application with the palette open records True, while closing the
        ' palette itself records False.
        UserSettings.SaveBoolean("Forms\" & Me.Text, "Shown", Me.Visible And e.CloseReason <> CloseReason.UserClosing)

        If Me.Visible Then
            ' The layout is saved only while the form is still visible, and the toolbar is
            ' refreshed after the "Shown" flag has been updated.
            SaveFormLayout(Me, "")
            Main.RefreshToolbar()
        End If

    End Sub
End Class
