' Lets the user view and change the as-is, to-be and removal workpieces of one executable.
' Initialize must run first; it loads three pickers with the locally assigned workpieces and
' labels what each would otherwise inherit. OK writes back each nonzero pick that differs from the
' current effective workpiece, and refreshes the scene only if something was written.
Imports StepNcDLL.StpNc
Imports StepNcDLL.StpFunc.FuncUtility

Friend Class DlgExecParts
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Kept from Initialize so OK_Click can write back to the same executable.
    ''' </summary>
    Private oStp As StpData
    Private nID As Long

    ' Initialize arguments of form
    ' ws - id of current workingstep
    Public Sub Initialize(ByVal data As StpData, ByVal ws As Long)

        Dim asis As Long
        Dim asisLocal As Long


        oStp = data
        nID = ws

        ' A zero id means there is no executable, so the pickers are left unloaded.
        If nID = 0 Then Exit Sub


        ' Get As-Is Workpiece
        asisLocal = oStp.oFind.GetExecutableWorkpieceAsIsLocal(nID)
        ' The local getter returns only what is set on this executable, while this one returns the
        ' effective workpiece that feeds the inherit label.
        asis = oStp.oFind.GetExecutableWorkpieceAsIs(nID)
        lstAsIs.Initialize(oStp)
        lstAsIs.Text = " - Select As-Is Workpiece - "
        lstAsIs.LoadWorkpieces()
        lstAsIs.SelectedWorkpiece = asisLocal
        lblInheritAsis.Text = InheritName(asisLocal, asis)

        ' Get To-Be Workpiece
        asisLocal = oStp.oFind.GetExecutableWorkpieceToBeLocal(nID)
        asis = oStp.oFind.GetExecutableWorkpieceToBe(nID)
        lstToBe.Initialize(oStp)
        lstToBe.Text = " - Select To-Be Workpiece - "
        lstToBe.LoadWorkpieces()
        lstToBe.SelectedWorkpiece = asisLocal
        labInheritTobe.Text = InheritName(asisLocal, asis)

        ' Get Delta Workpiece
        asisLocal = oStp.oFind.GetExecutableWorkpieceRemovalLocal(nID)
        asis = oStp.oFind.GetExecutableWorkpieceRemoval(nID)
        lstDelta.Initialize(oStp)
        lstDelta.Text = " - Select Delta Workpiece - "
        lstDelta.LoadWorkpieces()
        lstDelta.SelectedWorkpiece = asisLocal
        labInheritDelta.Text = InheritName(asisLocal, asis)

    End Sub

    ''' <summary>
    ''' A local id of 0 with an effective id of 57 gives "Inherited: " plus the name of 57. A
    ''' nonzero local id gives "n/a".
    ''' </summary>
    Private Function InheritName(ByVal id As Long, ByVal par As Long) As String
        If id = 0 And par = 0 Then
            Return "Inherited: None"
        End If
        If id <> 0 Then
            Return "Inherited: n/a"
        End If
        Return "Inherited: " & oStp.oFind.GetWorkpieceName(par)
    End Function

    Private Sub Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        Dim bModi As Boolean = False

        Me.Cursor = Windows.Forms.Cursors.WaitCursor
        Me.Refresh()

        ' Listeners are told before any change, even if nothing ends up written.
        oStp.NotifyGeometryChanging(Me)

        ' Set As-Is Workpiece
        If (lstAsIs.SelectedWorkpiece <> 0) And (lstAsIs.SelectedWorkpiece <> oStp.oFind.GetExecutableWorkpieceAsIs(nID)) Then
            oStp.oApt.ExecutableWorkpieceReuseAsIs(nID, lstAsIs.SelectedWorkpiece)
            bModi = True
        End If

        ' Set To-Be Workpiece
        If (lstToBe.SelectedWorkpiece <> 0) And (lstToBe.SelectedWorkpiece <> oStp.oFind.GetExecutableWorkpieceToBe(nID)) Then
            oStp.oApt.ExecutableWorkpieceReuseToBe(nID, lstToBe.SelectedWorkpiece)
            bModi = True
        End If

        ' Set Removal Workpiece
        If (lstDelta.SelectedWorkpiece <> 0) And (lstDelta.SelectedWorkpiece <> oStp.oFind.GetExecutableWorkpieceRemoval(nID)) Then
            oStp.oApt.ExecutableWorkpieceReuseRemoval(nID, lstDelta.SelectedWorkpiece)
            bModi = True
        End If

        ' ** Update scene
        If bModi Then
            oStp.NotifyGeometryReload(Me, True)
            oStp.NotifyFocusOnExec(Me, nID)
            My.Forms.Main.ctlExplore.ZoomAll()
        End If
        Me.Cursor = Windows.Forms.Cursors.Default
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
