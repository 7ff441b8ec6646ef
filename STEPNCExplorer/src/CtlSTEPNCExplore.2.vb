' Drives the explorer control's 3D view from the data in oStp: a timer animates the toolpaths or
' sweeps the in-process shell, selection handlers choose which toolpaths show, and refresh
' routines recolor faces and show or hide workpieces. The workpiece ids in the nWP_ fields are
' shared state. The RefreshWorkpieces methods set them, and ResetWorkpieceFaces, called first by
' every RefreshFace method, clears and recolors only those workpieces, so the workpieces must be
' set before the faces are refreshed. bRun, bWorkplanPreview and bSuppressFaceUpdate link the run
' buttons, the timer and the datum check boxes. Option Compare Text makes every string comparison
' here, including the Select Case on status and datum type strings, ignore case.
Option Compare Text
Imports STEPNCLib


Partial Public Class CtlSTEPNCExplore
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' One animation tick: it moves the toolpath animation forward (or sweeps the shell in
    ''' simulation mode), then either reports the new position or moves on to the next workingstep,
    ''' and stops the run once no workingstep is left.
    ''' </summary>
    Private Sub timeMoveSim_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timeMoveSim.Tick
        'going to apply a time scale to the animation so that it doesn't go insanely fast,
        'as measured against reality ;-)
        Dim ok As Boolean
        'after a reset, the simulation will be initalized to be at the first
        'timer tick of simulation, rather than the first move
        If bWorkplanPreview Then
            ' The flag is cleared at once, so only the first tick after a workplan selection steps
            ' the tree from the workplan onto its first workingstep.
            treeWorkplans.NextWorkingstep()
            bWorkplanPreview = False
        End If
        ok = True
        If chkSim.Checked Then
            ' The timer is stopped around the sweep and restarted after it, so the new interval
            ' counts from the end of the sweep instead of running during it.
            timeMoveSim.Enabled = False
            If (ForceSimShell()) Then
                Me.DoWaitCursor()
                ' A False result goes through the same path below as the end of a toolpath: the
                ' tree moves to the next workingstep, or the run stops.
                ok = ViewCtl.InProcessSweep()
                Me.DoDefaultCursor()
                timeMoveSim.Interval = 1
            Else
                ' If the shell cannot be shown, no sweep runs and ok stays True, so the tick only
                ' polls again after 100 ms without changing position.
                timeMoveSim.Interval = 100
            End If
            ' One frame is recorded per tick in simulation mode, whether a sweep ran or not.
            ScreenCap.RecordFrame()
            timeMoveSim.Enabled = True
        Else
            'determine the scale factor for the time interval of the simulation
            Dim nFactor As Integer = (slideSpeed.Value - CInt(slideSpeed.Maximum * 0.5)) * 5

            ' nFactor is (Value minus half of Maximum) times 5. With Maximum 10 and Value 8 it is
            ' (8 - 5) * 5 = 15, so this move plus up to 15 more run in one tick. At or below the
            ' midpoint nFactor is zero or negative, only this move runs, and speed comes from the
            ' interval set in SetSimTimerFromSlider instead.
            ok = ctlView.MoveToolFwd
            ' Only the position after this first move is recorded. The extra moves in the loop
            ' below are not captured as frames.
            ScreenCap.RecordFrame()
            'move ahead a number of frames depending on scale
            While ok And (nFactor > 0)
                ' The loop ends early if a move returns False, so ok carries the end of the
                ' toolpath into the check below.
                ok = ctlView.MoveToolFwd
                nFactor -= 1
            End While
        End If

        ' ok is False only when a move or sweep reached the end of the current workingstep.
        If ok Then
            'we're just advanced one step, so just do it once
            RaiseEvent PositionChanged(Me)
        Else
            'move on to the next workingstep
            If treeWorkplans.NextWorkingstep Then
                'no need to do a reset because we already showed this step
                RaiseEvent PositionChanged(Me)
            Else
                ' With no later workingstep the run stops, which also disables the timer and
                ' resets the play button.
                DoMoveSim(False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Puts the slider back at its midpoint and runs the scroll handler, so the timer interval and
    ''' the saved setting follow the new value.
    ''' </summary>
    Public Sub MoveSimSpeedReset()
        slideSpeed.Value = CInt(slideSpeed.Maximum * 0.5)
        SimSpeed_Scroll(slideSpeed, System.EventArgs.Empty)
    End Sub
    ''' <summary>
    ''' Above the midpoint the interval is the minimum 1 ms, and the timer tick adds extra moves per
    ''' tick instead. At or below it, each step down adds 50 ms: with Maximum 10 and Value 2 the
    ''' interval is (5 - 2) * 50 + 1 = 151 ms. The +1 keeps the interval at 1 or more at the
    ''' midpoint, since the Forms timer does not accept a value below 1.
    ''' </summary>
    Private Sub SetSimTimerFromSlider()

        If slideSpeed.Value > CInt(slideSpeed.Maximum * 0.5) Then
            timeMoveSim.Interval = 1
        Else
            timeMoveSim.Interval = ((CInt(slideSpeed.Maximum * 0.5) - slideSpeed.Value) * 50) + 1
        End If
    End Sub

    ''' <summary>
    ''' Each slider move changes the running timer at once and stores the value in the user settings
    ''' under "Settings"/"Simulation Speed".
    ''' </summary>
    Private Sub SimSpeed_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles slideSpeed.Scroll
        SetSimTimerFromSlider()
        UserSettings.SaveDword("Settings", "Simulation Speed", slideSpeed.Value)

    End Sub

    ''' <summary>
    ''' Shows toolpaths for the chosen tree item, with four cases. Zero or an unknown kind clears
    ''' the view and reports an unknown position. A workingstep shows its own toolpath with the
    ''' tool's current length. A workplan shows every toolpath under it and arms bWorkplanPreview so
    ''' the next timer tick enters its first workingstep.
    ''' </summary>
    Private Sub ShowToolpathsForExec(ByVal id As Long)
        Me.Cursor = Cursors.WaitCursor
        Dim tool_id As Long
        Dim bToolUsed As Boolean
        Dim bLive As Boolean
        Dim dLenPrevious As Double
        Dim dLenAbsolute As Double
        Dim wp As Long

        If id = 0 Then
            ctlView.HideToolpaths()
            ctlView.SetActiveWorkingStep(0)

            RaiseEvent PositionUnknown(Me)
            bWorkplanPreview = False
        ElseIf (oStp.oFind.IsWorkingstep(id)) Or (oStp.oFind.IsCompensationWorkingstep(id)) Then
            bWorkplanPreview = False
            ctlView.HideToolpaths()
            ' A tool id of 0 skips the length update, and the view keeps whatever tool length it
            ' had.
            tool_id = oStp.oFind.GetWorkingstepTool(id)
            If tool_id <> 0 Then
                ' The length is pushed to the view only when bToolUsed comes back True. bLive and
                ' dLenAbsolute are filled by the call but not used here.
                dLenPrevious = oStp.oFind.GetToolCurrentLength(tool_id, bLive, bToolUsed, dLenAbsolute)
                If bToolUsed Then
                    ctlView.SetToolLength(tool_id, dLenPrevious)
                End If
            End If

            ctlView.DisplayToolpath(id)
            ctlView.SetActiveWorkingStep(id)

            RaiseEvent PositionChanged(Me)

        ElseIf oStp.oFind.IsProgramStructure(id) Then
            ctlView.HideToolpaths()
            RaiseEvent PositionUnknown(Me)

            ' DisplayWorkplan draws the whole workplan and returns its first enabled workingstep,
            ' or 0 if it has none.
            wp = DisplayWorkplan(id)
            If wp <> 0 Then
                ctlView.SetActiveWorkingStep(wp)
                ' The active step is set to the first workingstep while the tree still points at
                ' the workplan. The flag makes the next tick call NextWorkingstep so the two match
                ' again.
                bWorkplanPreview = True
            Else
                'if the workplan doesn't have any children or children are disabled
                'then don't bother setting the view position at all.
                ctlView.SetActiveWorkingStep(0)
                bWorkplanPreview = False
            End If
        Else
            ctlView.HideToolpaths()
            ctlView.SetActiveWorkingStep(0)
            RaiseEvent PositionUnknown(Me)
            bWorkplanPreview = False
        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Draws every toolpath under a workplan and finds the first workingstep by a depth-first walk,
    ''' recursing into nested program structures. Every nested structure is drawn, even after the
    ''' first workingstep is found. For example, children [disabled step 10, nested plan 20 holding
    ''' step 30, step 40] under an enabled plan return 30.
    ''' </summary>
    Private Function DisplayWorkplan(ByVal wpid As Long) As Long
        Dim bIncludeDisabled As Boolean
        Dim nStepFirst As Long = 0
        Dim Wp As Long
        Dim nStep As Long
        Dim nStepAnother As Long
        ' If the workplan itself is not enabled for export, its disabled children are included
        ' too. Otherwise disabled children are skipped, both for the return value and for the
        ' recursion.
        bIncludeDisabled = Not (oStp.oApt.GetCNCexportExecIsEnabled(wpid))

        ctlView.DisplayWPToolpath(wpid)

        'for workplans, traverse to all operations and workingsteps and then
        'set the initial position to be the first workingstep
        For nStep = 0 To oStp.oFind.GetNestedExecutableCount(wpid) - 1
            Wp = oStp.oFind.GetNestedExecutableNext(wpid, nStep)
            'use the export enabled flag to indicate what should be displayed
            If bIncludeDisabled OrElse oStp.oApt.GetCNCexportExecIsEnabled(Wp) Then
                If oStp.oFind.IsWorkingstep(Wp) Then
                    If (nStepFirst = 0) Then
                        nStepFirst = Wp
                    End If
                ElseIf (oStp.oFind.IsProgramStructure(Wp)) Then
                    ' A nested structure with no usable workingstep returns 0, which leaves
                    ' nStepFirst unset so a later sibling can fill it.
                    nStepAnother = DisplayWorkplan(Wp)
                    If (nStepFirst = 0) Then
                        nStepFirst = nStepAnother
                    End If
                End If
            End If
        Next
        Return nStepFirst
    End Function

    ''' <summary>
    ''' Shows every workingstep toolpath that uses the tool and makes the first one active. With no
    ''' such workingstep the view stays empty and the active step stays 0.
    ''' </summary>
    Private Sub ShowToolpathsForTool(ByVal tool_id As Long)
        Dim nStep As Long
        Dim nCount As Long
        Dim nStepFirst As Long
        Dim id As Long

        'first unmark all other toolpaths. If we just showed the first
        'toolpath then those subsquent toolpaths become obscured to the
        'viewer
        ctlView.HideToolpaths()

        ctlView.SetActiveWorkingStep(0)

        RaiseEvent PositionUnknown(Me)

        'Do the current workingstep first.
        nStepFirst = 0

        ' The tolerance object provides both the count and the indexed Next call. The index runs
        ' from 0 to count - 1.
        nCount = oStp.oTol.NavigateToolToWorkingstepCount(tool_id)

        For nStep = 0 To nCount - 1
            id = oStp.oTol.NavigateToolToWorkingstepNext(tool_id, nStep)
            ctlView.DisplayToolpath(id)
            If nStepFirst = 0 Then
                ctlView.SetActiveWorkingStep(id)
                nStepFirst = id
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same as ShowToolpathsForTool, but only the workingsteps that the library links to both the
    ''' tolerance and the tool are shown, with the first one made active.
    ''' </summary>
    Private Sub ShowToolpathsForToolAndTolerance(ByVal tool_id As Long, ByVal gdt_id As Long)
        Dim nStep As Long
        Dim nCount As Long
        Dim nStepFirst As Long
        Dim id As Long

        'first unmark all other toolpaths. If we just showed the first
        'toolpath then those subsquent toolpaths become obscured to the
        'viewer
        ctlView.HideToolpaths()

        ctlView.SetActiveWorkingStep(0)

        RaiseEvent PositionUnknown(Me)

        'Do the current workingstep first.
        nStepFirst = 0

        nCount = oStp.oTol.NavigateToleranceAndToolToWorkingstepCount(gdt_id, tool_id)

        For nStep = 0 To nCount - 1
            id = oStp.oTol.NavigateToleranceAndToolToWorkingstepNext(gdt_id, tool_id, nStep)
            ctlView.DisplayToolpath(id)
            If nStepFirst = 0 Then
                ctlView.SetActiveWorkingStep(id)
                nStepFirst = id
            End If
        Next
    End Sub

    Public Sub HighlightTechnology(ByVal tech_id As Long, ByVal expand_all As Boolean)
        treeWorkplans.HighlightTechnology(tech_id, expand_all)
    End Sub
    ''' <summary>
    ''' Recolors faces for whatever executable the workplan tree has selected now.
    ''' </summary>
    Public Sub RefreshFaceColors()
        RefreshFaceForExec(treeWorkplans.SelectedExec)
    End Sub
    ''' <summary>
    ''' Clears the faces back to datum coloring, then colors each face returned for the executable
    ''' with 255. The guards make this do nothing without data, or while the datum check boxes are
    ''' being reset as a batch.
    ''' </summary>
    Public Sub RefreshFaceForExec(ByVal nId As Long)
        If oStp Is Nothing Then Return
        If Not (oStp.HasData()) Then Return
        ' RefreshDatumCheckboxes sets this flag while it checks all seven datum boxes, so face
        ' refreshes are skipped during that batch.
        If bSuppressFaceUpdate Then Return

        ResetWorkpieceFaces()

        'exit now. The selected item is not a workingstep
        If nId = 0 Then Exit Sub

        'handle ncf content -- highlights include workingstep which we can ignore here
        If oStp.oFind.IsNcFunction(nId) Then Return

        Dim face As Long
        Dim nFace As Long
        For nFace = 0 To oStp.oFind.GetFeatureFaceCount(nId) - 1
            face = oStp.oFind.GetFeatureFaceNext(nId, nFace)

            ' The colour goes on top of the datum colours that ResetWorkpieceFaces just applied.
            ctlView.ColorInstance(face, 255)

        Next 'face
    End Sub

    ''' <summary>
    ''' For a tolerance, the faces are colored by their tolerance status and selected. All
    ''' annotations are hidden except the tolerance's own draughting and that of each of its datums,
    ''' and the related PMI is highlighted in the part tree. An id of 0 restores all annotations and
    ''' clears the highlight.
    ''' </summary>
    Public Sub RefreshFaceForTolerance(ByVal nId As Long)
        If oStp Is Nothing Then Exit Sub
        If Not (oStp.HasData()) Then Exit Sub
        If bSuppressFaceUpdate Then Exit Sub

        Dim face As Long
        Dim nFace As Long
        Try
            ResetWorkpieceFaces()

            ' Clearing first keeps faces from an earlier tolerance out of the new selection.
            ctlView.ClearSelection()

            'exit now. The selected item is a tolerance
            If nId = 0 Then
                ctlView.SetAllPMIVisible(True)
                treePartProp.HighlightRelatedPMI(0, False)
                Exit Sub
            End If

            ' Faces whose status is "none", or a datum whose box is unchecked, are selected but
            ' left uncolored.
            For nFace = 0 To oStp.oTol.GetToleranceFaceCount(nId) - 1
                face = oStp.oTol.GetToleranceFaceNext(nId, nFace)
                SetFaceColorByStatus(face, oStp.oTol.GetFaceStatusTolerance(face, nId))

                ctlView.AddToSelection(face)
            Next

            ' All PMI is hidden first, so that only the draughting shown by the next two loops
            ' stays visible.
            ctlView.SetAllPMIVisible(False)
            Dim draughting_id As Long

            For nFace = 0 To oStp.oTol.GetToleranceDraughtingCount(nId) - 1
                draughting_id = oStp.oTol.GetToleranceDraughtingNext(nId, nFace)

                ctlView.DisplayInstance(draughting_id, True)
            Next

            Dim datum_id As Long
            Dim nDatum As Long
            ' Each datum the tolerance refers to also shows its own draughting, one nested loop
            ' per datum.
            For nDatum = 0 To oStp.oTol.GetToleranceDatumCount(nId) - 1
                datum_id = oStp.oTol.GetToleranceDatumNext(nId, nDatum)
                For nFace = 0 To oStp.oTol.GetDatumDraughtingCount(datum_id) - 1
                    draughting_id = oStp.oTol.GetDatumDraughtingNext(datum_id, nFace)

                    ctlView.DisplayInstance(draughting_id, True)
                Next

            Next
            treePartProp.HighlightRelatedPMI(nId, False)
        Catch ex As Exception
            DoStatus("problem updating tolerance face")
        End Try
    End Sub
    ''' <summary>
    ''' Works like RefreshFaceForTolerance, but the faces are only selected, not colored by status.
    ''' No datum draughting is shown, and for a non-zero id the part-tree PMI highlight is not
    ''' changed.
    ''' </summary>
    Public Sub RefreshFaceForCallout(ByVal nId As Long)
        If oStp Is Nothing Then Exit Sub
        If Not (oStp.HasData()) Then Exit Sub
        If bSuppressFaceUpdate Then Exit Sub

        Dim face As Long
        Dim nFace As Long
        Try
            ResetWorkpieceFaces()

            ctlView.ClearSelection()

            'exit now. The selected item is a callout
            If nId = 0 Then
                ctlView.SetAllPMIVisible(True)
                treePartProp.HighlightRelatedPMI(0, False)
                Exit Sub
            End If

            For nFace = 0 To oStp.oTol.GetCalloutFaceCount(nId) - 1
                face = oStp.oTol.GetCalloutFaceNext(nId, nFace)

                ctlView.AddToSelection(face)
            Next

            ctlView.SetAllPMIVisible(False)
            Dim draughting_id As Long
            For nFace = 0 To oStp.oTol.GetCalloutDraughtingCount(nId) - 1
                draughting_id = oStp.oTol.GetCalloutDraughtingNext(nId, nFace)
                ctlView.DisplayInstance(draughting_id, True)
            Next


        Catch ex As Exception
            DoStatus("problem updating tolerance face")
        End Try
    End Sub
    ''' <summary>
    ''' Colors the faces linked to both the tolerance and the tool by their tolerance status. It
    ''' does not change the selection or the PMI, and it has no exception handling.
    ''' </summary>
    Public Sub RefreshFaceForToleranceAndTool(ByVal gdt_id As Long, ByVal tool_id As Long)
        If (oStp Is Nothing) Then Exit Sub
        If Not (oStp.HasData()) Then Exit Sub
        If bSuppressFaceUpdate Then Exit Sub

        ResetWorkpieceFaces()
        Dim face_id As Long

        For nFace As Long = 0 To oStp.oTol.GetToleranceAndToolFaceCount(gdt_id, tool_id) - 1
            face_id = oStp.oTol.GetToleranceAndToolFaceNext(gdt_id, tool_id, nFace)
            SetFaceColorByStatus(face_id, oStp.oTol.GetFaceStatusTolerance(face_id, gdt_id))
        Next

    End Sub
    ''' <summary>
    ''' A feature-defined datum selects its faces, and a target-defined datum selects its own
    ''' instance. Any other type selects nothing but still hides all PMI except the datum's own
    ''' draughting.
    ''' </summary>
    Public Sub RefreshFaceForDatum(ByVal nId As Long)
        If (oStp Is Nothing) Then Exit Sub
        If Not (oStp.HasData()) Then Exit Sub
        If bSuppressFaceUpdate Then Exit Sub

        ResetWorkpieceFaces()
        ctlView.ClearSelection()

        'exit now. The selected item is a datum
        If nId = 0 Then
            ctlView.SetAllPMIVisible(True)
            Exit Sub
        End If

        Dim face As Long
        Dim nFace As Long
        Dim draughting_id As Long

        Dim type As String = oStp.oTol.GetDatumType(nId)


        ' The type strings are matched without regard to case because of Option Compare Text.
        If (type = "DATUM_DEFINED_BY_FEATURE") Then
            For nFace = 0 To oStp.oTol.GetDatumFaceCount(nId) - 1
                face = oStp.oTol.GetDatumFaceNext(nId, nFace)

                ctlView.AddToSelection(face)
            Next
        ElseIf (type = "DATUM_DEFINED_BY_TARGETS") Then
            ctlView.AddToSelection(nId)
        End If

        ctlView.SetAllPMIVisible(False)

        For nFace = 0 To oStp.oTol.GetDatumDraughtingCount(nId) - 1
            draughting_id = oStp.oTol.GetDatumDraughtingNext(nId, nFace)

            ctlView.DisplayInstance(draughting_id, True)

        Next
    End Sub
    ''' <summary>
    ''' The same coloring as RefreshFaceForExec, applied to a feature id and without the NC-function
    ''' check.
    ''' </summary>
    Public Sub RefreshFaceForFeature(ByVal nId As Long)
        If (oStp Is Nothing) Then Exit Sub
        If Not (oStp.HasData()) Then Exit Sub
        If bSuppressFaceUpdate Then Exit Sub

        ResetWorkpieceFaces()

        'exit now. No feature is selected
        If nId = 0 Then Exit Sub

        Dim face As Long
        Dim nFace As Long
        For nFace = 0 To oStp.oFind.GetFeatureFaceCount(nId) - 1
            face = oStp.oFind.GetFeatureFaceNext(nId, nFace)
            ctlView.ColorInstance(face, 255)

        Next 'face
    End Sub
    ''' <summary>
    ''' Colors each face reached from the tool with 255, on top of the reset datum colors.
    ''' </summary>
    Public Sub RefreshFaceForTool(ByVal nId As Long)
        If (oStp Is Nothing) Then Exit Sub
        If Not (oStp.HasData()) Then Exit Sub
        If bSuppressFaceUpdate Then Exit Sub

        ResetWorkpieceFaces()

        Dim face As Long
        Dim nFace As Long
        For nFace = 0 To oStp.oTol.NavigateToolToFaceCount(nId) - 1
            face = oStp.oTol.NavigateToolToFaceNext(nId, nFace)
            ctlView.ColorInstance(face, 255)
        Next
    End Sub
    ''' <summary>
    ''' Despite its name, this resets the faces and then colors each face reached from the tool by
    ''' its tool status. Faces whose status is "none", or an unchecked datum, keep the reset color.
    ''' </summary>
    Public Sub ClearFaceForTool(ByVal nId As Long)
        If (oStp Is Nothing) Then Exit Sub
        If Not (oStp.HasData()) Then Exit Sub
        If bSuppressFaceUpdate Then Exit Sub

        ResetWorkpieceFaces()

        Dim face As Long
        Dim nFace As Long
        For nFace = 0 To oStp.oTol.NavigateToolToFaceCount(nId) - 1
            face = oStp.oTol.NavigateToolToFaceNext(nId, nFace)
            SetFaceColorByStatus(face, oStp.oTol.GetFaceStatusTool(face, nId))
        Next
    End Sub

    'utility notion applies to any workpiece -- as-is, to-be, fixture, tool
    ' and deletes all defined colors on that workpiece
    Private Sub ClearFaceColor(ByRef face_id As Long)
        ' A zero id does nothing. False is passed here, while ClearWorkpieceColor passes True for
        ' workpiece shapes.
        If face_id <> 0 Then
            ctlView.DefaultColor(face_id, False)
        End If
    End Sub
    'utility notion applies to any workpiece -- as-is, to-be, fixture, tool
    ' and deletes all defined colors on that workpiece
    Private Sub ClearWorkpieceColor(ByRef wpid As Long)
        If (wpid <> 0) Then

            Dim nShapeCount As Long
            Dim nShape As Long
            Dim shape As Long


            ' Each shape of the workpiece is returned to its default colour, one at a time.
            nShapeCount = oStp.oApt.GetWorkpieceShapeCount(wpid)
            For nShape = 0 To nShapeCount - 1
                shape = oStp.oApt.GetWorkpieceShapeNext(wpid, nShape)
                ' this affects all nested instances
                ctlView.DefaultColor(shape, True)
            Next
        End If
    End Sub

    'utility notion applies to tolerance attribute indicator and face status.
    Private Sub SetFaceColorByStatus(ByVal face_id As Long, ByVal stat As String)

        ' Each datum color is applied only while its check box is checked. The four tolerance
        ' statuses are always colored. "none" and any unmatched string leave the face as it is.
        Select Case stat
            Case "none"
            Case "datum a"
                If chkDatumA.CheckState = CheckState.Checked Then
                    ctlView.ColorInstance(face_id, 16747520)
                End If
            Case "datum b"
                If chkDatumB.CheckState = CheckState.Checked Then
                    ctlView.ColorInstance(face_id, 3329330)
                End If
            Case "datum c"
                If chkDatumC.CheckState = CheckState.Checked Then
                    ctlView.ColorInstance(face_id, 12583104)
                End If
            Case "datum d"
                If chkDatumD.CheckState = CheckState.Checked Then
                    ctlView.ColorInstance(face_id, 2003199)
                End If
            Case "datum e"
                If chkDatumE.CheckState = CheckState.Checked Then
                    ctlView.ColorInstance(face_id, 15787660)
                End If
            Case "datum f"
                If chkDatumF.CheckState = CheckState.Checked Then
                    ctlView.ColorInstance(face_id, 8388564)
                End If
            Case "datum g"
                If chkDatumG.CheckState = CheckState.Checked Then
                    ctlView.ColorInstance(face_id, 16738740)
                End If
            Case "tolerance unknown"
                ctlView.ColorInstance(face_id, 3394764)
            Case "tolerance green"
                ctlView.ColorInstance(face_id, 65280)
            Case "tolerance yellow"
                ctlView.ColorInstance(face_id, 16776960)
            Case "tolerance red"
                ctlView.ColorInstance(face_id, 16711680)
        End Select
    End Sub

    'utility notion applies only to datum -- is shown via color. Can apply to a tolerance to
    'show datum used, or apply to workpiece to see datums used
    ' by this for
    Private Sub DisplayDatum(ByVal nId As Long, ByVal nColor As Integer, ByVal yn As Boolean)
        ' yn True colors the datum and False restores its default color. A feature-defined datum
        ' changes its faces. A target-defined datum changes its own instance and is also shown or
        ' hidden with yn. Other types and an id of 0 do nothing.
        If nId = 0 Then Exit Sub

        Dim face As Long
        Dim nFace As Long
        Dim type As String = oStp.oTol.GetDatumType(nId)
        If (type = "DATUM_DEFINED_BY_FEATURE") Then
            If yn Then
                For nFace = 0 To oStp.oTol.GetDatumFaceCount(nId) - 1
                    face = oStp.oTol.GetDatumFaceNext(nId, nFace)
                    ctlView.ColorInstance(face, nColor)
                Next
            Else
                For nFace = 0 To oStp.oTol.GetDatumFaceCount(nId) - 1
                    face = oStp.oTol.GetDatumFaceNext(nId, nFace)
                    ctlView.DefaultColor(face, False)
                Next
            End If
        ElseIf (type = "DATUM_DEFINED_BY_TARGETS") Then
            If yn Then
                ctlView.ColorInstance(nId, nColor)
            Else
                ctlView.DefaultColor(nId, False)
            End If
            ctlView.DisplayInstance(nId, yn)
        End If
    End Sub
    ''' <summary>
    ''' For each datum on the workpiece, its label chooses a color and a check box. For example,
    ''' label "b" becomes "B" and gives COLOR_DATUM_B and chkDatumB; if that box is unchecked, the
    ''' faces are restored to default. Labels outside A to G get COLOR_DATUM_D, no box, and are
    ''' always shown.
    ''' </summary>
    Private Sub SetWorkpieceDatumColors(ByVal wpid As Long)
        If (wpid = 0) Then Exit Sub
        ' A workpiece with no datums returns here, so none of its check boxes become visible.
        If oStp.oTol.GetWorkpieceDatumAllCount(wpid) = 0 Then Exit Sub

        Dim cb As CheckBox

        Dim nDatum As Long
        Dim color As Integer
        Dim Datum_name As String
        Dim datum As Long
        Dim yn As Boolean

        For nDatum = 0 To oStp.oTol.GetWorkpieceDatumAllCount(wpid) - 1

            datum = oStp.oTol.GetWorkpieceDatumAllNext(wpid, nDatum)
            color = COLOR_DATUM_D
            Datum_name = oStp.oTol.GetDatumLabel(datum)
            ' cb is reset on each pass, so a label outside A to G does not inherit the previous
            ' datum's box.
            cb = Nothing

            Select Case Datum_name.ToUpperInvariant
                Case "A"
                    color = COLOR_DATUM_A
                    cb = chkDatumA
                Case "B"
                    color = COLOR_DATUM_B
                    cb = chkDatumB
                Case "C"
                    color = COLOR_DATUM_C
                    cb = chkDatumC
                Case "D"
                    color = COLOR_DATUM_D
                    cb = chkDatumD
                Case "E"
                    color = COLOR_DATUM_E
                    cb = chkDatumE
                Case "F"
                    color = COLOR_DATUM_F
                    cb = chkDatumF
                Case "G"
                    color = COLOR_DATUM_G
                    cb = chkDatumG
            End Select

            yn = True
            If cb IsNot Nothing Then
                ' The box is made visible whenever a datum with its label is found, so only labels
                ' present on the shown workpieces offer a toggle.
                yn = (cb.CheckState = CheckState.Checked)
                If cb.Visible = False Then cb.Visible = True
            End If
            DisplayDatum(datum, color, yn)
        Next

    End Sub
    'utility notion applies only to datum -- is shown via color.
    Public Sub ResetWorkpieceFaces()
        'first unmark all other faces. If we just showed the first
        'face then other faces become obscured to the viewer

        chkDatumA.Visible = False
        ' All seven datum boxes are hidden first. SetWorkpieceDatumColors then shows again only
        ' those whose label is on a tracked workpiece. Only the as-is, to-be and other workpieces
        ' are reset and recolored here; the delta, fixture and compensation workpieces are not
        ' touched.
        chkDatumB.Visible = False
        chkDatumC.Visible = False
        chkDatumD.Visible = False
        chkDatumE.Visible = False
        chkDatumF.Visible = False
        chkDatumG.Visible = False

        If (nWP_asis <> 0) Then
            ClearWorkpieceColor(nWP_asis)
            SetWorkpieceDatumColors(nWP_asis)
        End If
        If (nWP_tobe <> 0) Then
            ClearWorkpieceColor(nWP_tobe)
            SetWorkpieceDatumColors(nWP_tobe)
        End If
        If (nWP_other <> 0) Then
            ClearWorkpieceColor(nWP_other)

            SetWorkpieceDatumColors(nWP_other)
        End If
    End Sub
    ''' <summary>
    ''' The tool check box can be used only when data is loaded.
    ''' </summary>
    Private Sub RefreshPartCheckboxes()
        chkTool.Enabled = HasData
    End Sub

    'utility notion applies to visibility only. Shield this from view
    Private Sub DisplayWorkpiece(ByVal nWP As Long, ByVal bShow As Boolean, ByVal bTrans As Boolean)
        ' Shows or hides the workpiece and sets its transparency. An id of 0, or no data, does
        ' nothing.
        If (nWP = 0) Then Exit Sub
        If oStp Is Nothing Then Exit Sub
        If Not (oStp.HasData()) Then Exit Sub
        ctlView.DisplayInstance(nWP, bShow)
        ctlView.DisplayTransparent(nWP, bTrans)
    End Sub

    'utility notion applies to visibility only. Shield this from view
    Private Sub RefreshAnnotationDisplay()
        ' The construction-plane box can be used only while annotations are on, but the planes
        ' still follow their own box's value.
        If (oStp Is Nothing) Then Exit Sub
        If Not (oStp.HasData()) Then Exit Sub

        ctlView.DisplayAllAnnotations(chkAnnotations.Checked)
        ctlView.DisplayPlanes = chkConstruct.Checked
        chkConstruct.Enabled = chkAnnotations.Checked
    End Sub
    'utility notion applies to visibility only. Shield this from view
    Private Sub RefreshWorkpiecesForExec(ByVal nId As Long)
        ' Rebuilds the workpiece display for an executable. An id of 0 means the main workplan.
        ' Each workpiece is shown only if its box is both enabled and checked, while a
        ' compensation workingstep always shows its measurement workpiece. nWP_other is not
        ' changed here.
        If (oStp Is Nothing) Then Exit Sub
        If Not (oStp.HasData()) Then Exit Sub

        If (nId = 0) Then nId = oStp.oFind.GetMainWorkplan()

        ' The old workpieces are hidden before their ids are cleared. Otherwise they would stay on
        ' screen with nothing left to track them.
        If (nWP_asis <> 0) Then ctlView.DisplayInstance(nWP_asis, False)
        If (nWP_tobe <> 0) Then ctlView.DisplayInstance(nWP_tobe, False)
        If (nWP_delta <> 0) Then ctlView.DisplayInstance(nWP_delta, False)
        If (nWP_fixture <> 0) Then ctlView.DisplayInstance(nWP_fixture, False)
        If (nWP_compenate <> 0) Then ctlView.DisplayInstance(nWP_compenate, False)

        nWP_asis = 0
        nWP_tobe = 0
        nWP_delta = 0
        nWP_fixture = 0
        nWP_compenate = 0

        If (chkAsIs.Enabled AndAlso chkAsIs.Checked) Then nWP_asis = oStp.oFind.GetExecutableWorkpieceAsIs(nId)
        If (chkToBe.Enabled AndAlso chkToBe.Checked) Then nWP_tobe = oStp.oFind.GetExecutableWorkpieceToBe(nId)
        If (chkDelta.Enabled AndAlso chkDelta.Checked) Then nWP_delta = oStp.oFind.GetExecutableWorkpieceRemoval(nId)
        If (chkFixture.Enabled AndAlso chkFixture.Checked) Then nWP_fixture = oStp.oApt.GetExecutableWorkpieceFixture(nId)
        If oStp.oFind.IsCompensationWorkingstep(nId) Then
            nWP_compenate = oStp.oTol.GetCompensationMeasurementWorkpiece(nId)
        End If

        ' The as-is and delta workpieces are drawn transparent only when the to-be is also shown.
        ' For example, with As-Is and To-Be both checked, the as-is is transparent and the to-be
        ' is opaque; with As-Is checked alone, the as-is is opaque.
        Dim bTransAsIs As Boolean = (nWP_asis <> 0) And (nWP_tobe <> 0)
        Dim bTransDelta As Boolean = (nWP_delta <> 0) And (nWP_tobe <> 0)

        If (nWP_asis <> 0) Then
            ctlView.DisplayInstance(nWP_asis, True)
            ctlView.DisplayTransparent(nWP_asis, bTransAsIs)
        End If
        If (nWP_tobe <> 0) Then
            ctlView.DisplayInstance(nWP_tobe, True)
            ctlView.DisplayTransparent(nWP_tobe, False)
        End If
        If (nWP_delta <> 0) Then
            ctlView.DisplayInstance(nWP_delta, True)
            ctlView.DisplayTransparent(nWP_delta, bTransDelta)
        End If
        If (nWP_fixture <> 0) Then
            ctlView.DisplayInstance(nWP_fixture, True)
        End If
        If (nWP_compenate <> 0) Then
            ctlView.DisplayInstance(nWP_compenate, True)
            ctlView.DisplayTransparent(nWP_compenate, False)
        End If
    End Sub
    'utility notion applies to visibility only. Shield this from view
    Private Sub RefreshWorkpiecesForFeature(ByVal nId As Long)
        Dim nWsCount As Long
        Dim ws As Long

        If (oStp Is Nothing) Then Exit Sub
        If (Not (oStp.HasData())) Then Exit Sub

        ' HideAllWorkpieces also sets nWP_other to 0, so the check below sees only what this call
        ' finds.
        HideAllWorkpieces()

        If nId = 0 Then Exit Sub

        'minimum
        nWsCount = oStp.oTol.NavigateFeatureToWorkingstepCount(nId)

        If nWsCount > 0 Then
            ws = oStp.oTol.NavigateFeatureToWorkingstepNext(nId, 0)
            nWP_other = oStp.oFind.GetExecutableWorkpieceToBe(ws)
        End If

        If (nWP_other <> 0) Then
            ctlView.DisplayInstance(nWP_other, True)
            ctlView.DisplayTransparent(nWP_other, False)
        End If
    End Sub
    ''' <summary>
    ''' Shows only the workpiece that owns the tolerance. It is stored in nWP_other so that
    ''' ResetWorkpieceFaces reapplies that workpiece's datum colors.
    ''' </summary>
    Private Sub RefreshWorkpiecesForTolerance(ByVal nId As Long)

        If (oStp Is Nothing) Then Exit Sub
        If Not (oStp.HasData()) Then Exit Sub

        HideAllWorkpieces()

        If (nId = 0) Then Exit Sub

        nWP_other = oStp.oTol.GetWorkpieceOfTolerance(nId)
        ctlView.DisplayInstance(nWP_other, True)
        ctlView.DisplayTransparent(nWP_other, False)
    End Sub
    ''' <summary>
    ''' The same as the tolerance case, using the workpiece that owns the datum.
    ''' </summary>
    Private Sub RefreshWorkpiecesForDatum(ByVal nId As Long)

        If (oStp Is Nothing) Then Exit Sub
        If Not (oStp.HasData()) Then Exit Sub

        HideAllWorkpieces()

        If (nId = 0) Then Exit Sub

        nWP_other = oStp.oTol.GetWorkpieceOfDatum(nId)
        ctlView.DisplayInstance(nWP_other, True)
        ctlView.DisplayTransparent(nWP_other, False)
    End Sub

    'utility notion applies to visibility only. Shield this from view
    Private Sub HideAllWorkpieces()
        ' Hides every product and sets all six workpiece ids to 0, so ResetWorkpieceFaces does
        ' nothing until a RefreshWorkpieces method sets them again.
        If (oStp Is Nothing) Then Exit Sub
        If Not (oStp.HasData()) Then Exit Sub

        Me.ctlView.HideAllProducts()
        nWP_asis = 0
        nWP_tobe = 0
        nWP_delta = 0
        nWP_fixture = 0
        nWP_compenate = 0
        nWP_other = 0

    End Sub

    'utility notion applies to visibility only. Shield this from view
    Private Sub ShowAllWorkpieces()

        ' Shows everything with default transparency. The tracked workpiece ids are left as they
        ' are.
        If (oStp Is Nothing) Then Exit Sub
        If Not (oStp.HasData()) Then Exit Sub

        ctlView.ShowAll()
        ctlView.DefaultTransparentAll()
    End Sub

    ''' <summary>
    ''' Any of the four workpiece boxes rebuilds the display for the executable that has focus.
    ''' </summary>
    Private Sub DisplayWorkpieceChanged(ByVal ctl As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAsIs.CheckStateChanged, chkToBe.CheckStateChanged, chkFixture.CheckStateChanged, chkDelta.CheckStateChanged
        RefreshWorkpiecesForExec(oStp.FocusExec)

    End Sub

    Private Sub chkAnnotation_Changed(ByVal ctl As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAnnotations.CheckStateChanged
        If (oStp Is Nothing) Then Exit Sub
        If Not (oStp.HasData()) Then Exit Sub
        ' The Indeterminate state is ignored, so only a real checked or unchecked state refreshes
        ' the annotations.
        If DirectCast(ctl, CheckBox).CheckState = CheckState.Indeterminate Then Exit Sub
        RefreshAnnotationDisplay()
    End Sub
    Private Sub chkConstruct_Changed(ByVal ctl As System.Object, ByVal eventArgs As System.EventArgs) Handles chkConstruct.CheckStateChanged
        If (oStp Is Nothing) Then Exit Sub
        If Not (oStp.HasData()) Then Exit Sub
        If DirectCast(ctl, CheckBox).CheckState = CheckState.Indeterminate Then Exit Sub
        RefreshAnnotationDisplay()
    End Sub

    Private Sub chkTool_Changed(ByVal ctl As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTool.CheckStateChanged
        If (oStp Is Nothing) Then Exit Sub
        If Not (oStp.HasData()) Then Exit Sub
        If DirectCast(ctl, CheckBox).CheckState = CheckState.Indeterminate Then Exit Sub

        ' Checked selects the STEP-NC tool mode, and unchecked selects the machine mode.
        If DirectCast(ctl, CheckBox).CheckState = CheckState.Checked Then
            ctlView.ToolMode = GeomView.ToolModeValue.STEP_NC_TOOL
        Else
            ctlView.ToolMode = GeomView.ToolModeValue.STEP_NC_MACHINE
        End If
    End Sub

    ''' <summary>
    ''' With no data, the datum boxes are only hidden. With data, all seven are checked while face
    ''' updates are held off, so the datums start out visible on the next reset.
    ''' </summary>
    Public Sub RefreshDatumCheckboxes()
        If ((oStp Is Nothing) OrElse Not (oStp.HasData())) Then
            chkDatumA.Visible = False
            chkDatumB.Visible = False
            chkDatumC.Visible = False
            chkDatumD.Visible = False
            chkDatumE.Visible = False
            chkDatumF.Visible = False
            chkDatumG.Visible = False
        Else
            bSuppressFaceUpdate = True
            chkDatumA.CheckState = CheckState.Checked
            chkDatumB.CheckState = CheckState.Checked
            chkDatumC.CheckState = CheckState.Checked
            chkDatumD.CheckState = CheckState.Checked
            chkDatumE.CheckState = CheckState.Checked
            chkDatumF.CheckState = CheckState.Checked
            chkDatumG.CheckState = CheckState.Checked
            bSuppressFaceUpdate = False
        End If
    End Sub

    Public Function MoveSimRunning() As Boolean
        Return bRun
    End Function

    ''' <summary>
    ''' A run starts only if start is True and data is loaded. Starting with nothing selected opens
    ''' the first significant workingstep, and the interval is set from the slider before the timer
    ''' is enabled. Stopping keeps the current position.
    ''' </summary>
    Public Sub DoMoveSim(ByVal start As Boolean)
        bRun = start And HasData
        If bRun Then
            If treeWorkplans.SelectedExec() = 0 Then treeWorkplans.OpenFirstSignificantWorkingstep()
            SetSimTimerFromSlider()
        End If
        timeMoveSim.Enabled = bRun
        RefreshRunControls()
    End Sub

    Public Sub MoveSimFwd()
        DoMoveSim(False)
        ' PositionChanged is raised only if the tree actually moved. At the last workingstep
        ' nothing is raised.
        If treeWorkplans.NextWorkingstep() Then RaiseEvent PositionChanged(Me)
    End Sub

    Public Sub MoveSimBkwd()
        DoMoveSim(False)
        If treeWorkplans.PrevWorkingstep() Then RaiseEvent PositionChanged(Me)
    End Sub

    ''' <summary>
    ''' Forward and reverse are disabled while running. The play button shows stop while running,
    ''' and the record variants of its image while ScreenCap is recording.
    ''' </summary>
    Public Sub RefreshRunControls()
        cmd_play.Enabled = HasData
        slideSpeed.Enabled = HasData
        cmd_fwd.Enabled = HasData And Not bRun
        cmd_rev.Enabled = HasData And Not bRun
        If bRun Then
            cmd_play.Image = If(ScreenCap.Recording, My.Resources.button_stop_record, My.Resources.button_stop)
        ElseIf HasData Then
            cmd_play.Image = If(ScreenCap.Recording, My.Resources.button_go_record, My.Resources.button_go)
        Else
            cmd_play.Image = My.Resources.button_go_disable
        End If
        cmd_fwd.Image = If(cmd_fwd.Enabled, My.Resources.button_fwd, My.Resources.button_fwd_disable)
        cmd_rev.Image = If(cmd_rev.Enabled, My.Resources.button_rev, My.Resources.button_rev_disable)
    End Sub

    ''' <summary>
    ''' The sweep needs the in-process shell: it is switched on, from the first workingstep's
    ''' as-is workpiece, before the first sweep. Returns whether the shell is shown.
    ''' </summary>
    Public Function ForceSimShell() As Boolean
        ' InProcessInit runs only when the shell is first switched on. Later calls just return the
        ' property as read back from the view.
        If Not ctlView.DisplayInProcessShell Then
            ForceRenderRawpiece()
            ctlView.DisplayInProcessShell = True
            ctlView.InProcessInit()
        End If
        Return ctlView.DisplayInProcessShell
    End Function

    Private Sub cmd_play_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd_play.Click
        ' The play button toggles the run, so the same button both starts and stops it.
        DoMoveSim(Not bRun)
    End Sub

    Private Sub cmd_fwd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd_fwd.Click
        MoveSimFwd()
    End Sub

    Private Sub cmd_rev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd_rev.Click
        MoveSimBkwd()
    End Sub

    Public Sub TreeExecPlacementChanged(ByVal nId As Long)
        treeWorkplans.SetupPlacementChanged(nId)
    End Sub

    ''' <summary>
    ''' After each load the annotations, construction planes and toolpaths follow their check
    ''' boxes again.
    ''' </summary>
    Private Sub LoadExtraGeometry()
        RefreshAnnotationDisplay()
        ' RefreshAnnotationDisplay returns early without data, but the toolpath visibility is set
        ' from chkToolpath either way.
        ctlView.DisplayToolpaths(chkToolpath.Checked)
    End Sub
End Class
