''' <summary>
''' A dialog that inserts an NC function (display message, extended function, optional stop, program
''' stop or go-home) into the STEP-NC program relative to the focused executable. Initialize must be
''' called first: it wires the dialog to the control and its data, restores the last-used inputs
''' from user settings, and follows focus changes through the FocusOn event until the form closes.
''' On OK, one of the FindInsert helpers turns the chosen placement into a workplan handle and an
''' index. The matching oApt call then creates the function after that index, and the tree is
''' refreshed and focused on the new node.
''' </summary>
Public Class DlgMakeNCFunc

    Private oCtl As CtlSTEPNCExplore
    Private oStp As StpData

    Public Sub Initialize(ByRef ctl As CtlSTEPNCExplore)
        oCtl = ctl
        oStp = ctl.Data
        ' Keeps the "Execs" label in step with the focused executable while the dialog is open;
        ' the handler is removed again in Dlg_FormClosing.
        AddHandler oStp.FocusOn, AddressOf DoFocusOn

        txtPPrint.Text = UserSettings.QueryString("Insert NC Function", "Display Message", "")
        txtExtFn.Text = UserSettings.QueryString("Insert NC Function", "Extended Function", "")
        ' The stored Type matches the numbers saved in OK_Button_Click (0 display message through
        ' 4 go home); any other value leaves every option unchecked.
        Select Case UserSettings.QueryDword("Insert NC Function", "Type", 0)
            Case 0 : optPPrint.Checked = True
            Case 1 : optExtFn.Checked = True
            Case 2 : optOptStop.Checked = True
            Case 3 : optProgStop.Checked = True
            Case 4 : optHome.Checked = True
        End Select

        pickInsert.SelectedIndex = 0
        RefreshExecName()
    End Sub

    Private Sub Dlg_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Errors are ignored so the form can still close, for example when Initialize was never
        ' called and oStp is Nothing.
        On Error Resume Next
        RemoveHandler oStp.FocusOn, AddressOf DoFocusOn
    End Sub

    Private Sub DoFocusOn(ByVal sender As Object, ByVal e As STEPNCExplorer.StpData.FocusOnEventArgs)
        RefreshExecName()
    End Sub

    Private Sub RefreshExecName()
        Dim h As Long = oStp.FocusExec
        ' A focus handle of 0 stands for the main workplan rather than a real executable.
        If h = 0 Then
            pickExecs.Text = "Main workplan"
        Else
            pickExecs.Text = Utilities.ExecAsString(oStp, h)
        End If
    End Sub

    ''' <summary>
    ''' Only the text box of the selected function type is editable; the others are greyed out.
    ''' </summary>
    Private Sub OptCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optPPrint.CheckedChanged, optHome.CheckedChanged, optOptStop.CheckedChanged, optProgStop.CheckedChanged, optExtFn.CheckedChanged
        txtPPrint.Enabled = optPPrint.Checked
        txtPPrint.BackColor = CType(IIf(optPPrint.Checked, SystemColors.Window, SystemColors.Control), Color)
        txtExtFn.Enabled = optExtFn.Checked
        txtExtFn.BackColor = CType(IIf(optExtFn.Checked, SystemColors.Window, SystemColors.Control), Color)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim h As Long
        Dim wp As Long
        Dim idx As Long

        ' Every oApt call below inserts after position idx in workplan wp, so each helper returns
        ' the index of the element that must precede the new one, and -1 for the start.
        Select Case pickInsert.SelectedIndex
            Case 0 ' Insert Before
                FindInsertBefore(oStp.FocusExec, oCtl.GetWorkplanForExec(oStp.FocusExec), wp, idx)
            Case 1 ' Insert After
                FindInsertAfter(oStp.FocusExec, oCtl.GetWorkplanForExec(oStp.FocusExec), wp, idx)
            Case 2 ' Insert at Start
                FindInsertAtStart(oStp.FocusExec, oCtl.GetWorkplanForExec(oStp.FocusExec), wp, idx)
            Case 3 ' Insert at End
                FindInsertAtEnd(oStp.FocusExec, oCtl.GetWorkplanForExec(oStp.FocusExec), wp, idx)
        End Select

        UserSettings.SaveString("Insert NC Function", "Display Message", txtPPrint.Text)
        UserSettings.SaveString("Insert NC Function", "Extended Function", txtExtFn.Text)

        ' The wait cursor and Refresh make the cursor visible before the insertion, which may take
        ' a while.
        Cursor = Cursors.WaitCursor
        Refresh()

        If optPPrint.Checked Then
            h = oStp.oApt.PPrintAfter(txtLabel.Text, txtPPrint.Text, idx, wp)
            UserSettings.SaveDword("Insert NC Function", "Type", 0)
        ElseIf optExtFn.Checked Then
            h = oStp.oApt.ExtendedNcFunctionAfter(txtLabel.Text, txtExtFn.Text, idx, wp)
            UserSettings.SaveDword("Insert NC Function", "Type", 1)
        ElseIf optOptStop.Checked Then
            h = oStp.oApt.OptionalStopAfter(txtLabel.Text, idx, wp)
            UserSettings.SaveDword("Insert NC Function", "Type", 2)
        ElseIf optProgStop.Checked Then
            h = oStp.oApt.StopAfter(txtLabel.Text, idx, wp)
            UserSettings.SaveDword("Insert NC Function", "Type", 3)
        ElseIf optHome.Checked Then
            h = oStp.oApt.GoHomeAfter(txtLabel.Text, idx, wp)
            UserSettings.SaveDword("Insert NC Function", "Type", 4)
        Else
            MessageBox.Show("Unknown NC Function type - could not create", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        ' If NC functions are hidden, they are turned on so the new node shows up; otherwise the
        ' existing tree is reloaded.
        If oCtl.ShowNCFuncs Then
            oStp.NotifyExecReload(Me, True)
        Else
            oCtl.ShowNCFuncs = True
            oStp.Changed()
        End If
        ' When no option was checked, h is still 0 here.
        oStp.NotifyFocusOnExec(Me, h)

        Cursor = Cursors.Default
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub FindInsertBefore(ByVal exec As Long, ByVal owner As Long, ByRef wp As Long, ByRef idx As Long)
        Dim i As Long
        Dim c As Long

        ' Without an owning workplan, the function goes to the start of the main workplan.
        If owner = 0 Then
            FindInsertAtStart(0L, 0L, wp, idx)
            Exit Sub
        End If

        wp = owner
        idx = -1
        ' With no focused executable, idx stays -1, which is the start of the owner.
        If exec = 0 Then Exit Sub

        c = oStp.oFind.GetNestedExecutableCount(wp)
        For i = 0 To c - 1
            If exec = oStp.oFind.GetNestedExecutableNext(wp, i) Then
                ' Example: exec at position 2 gives idx 1, so the new function lands after element
                ' 1, just ahead of exec. If exec is not found, idx stays -1.
                idx = i - 1
                Exit Sub
            End If
        Next
    End Sub

    Private Sub FindInsertAfter(ByVal exec As Long, ByVal owner As Long, ByRef wp As Long, ByRef idx As Long)
        Dim i As Long
        Dim c As Long

        If owner = 0 Then
            FindInsertAtEnd(0L, 0L, wp, idx)
            Exit Sub
        End If

        wp = owner
        ' The default is the last position, used when exec is 0 or is not found in the owner.
        ' Example: 5 children give idx 4.
        idx = oStp.oFind.GetNestedExecutableCount(wp) - 1
        If exec = 0 Then Exit Sub

        c = oStp.oFind.GetNestedExecutableCount(wp)
        For i = 0 To c - 1
            If exec = oStp.oFind.GetNestedExecutableNext(wp, i) Then
                idx = i
                Exit Sub
            End If
        Next
    End Sub

    Private Sub FindInsertAtStart(ByVal exec As Long, ByVal owner As Long, ByRef wp As Long, ByRef idx As Long)
        ' A workplan takes the insertion into itself. Any other executable defers to its owner,
        ' and an owner of 0 falls through to the main workplan, so the recursion is at most two
        ' levels deep.
        If exec = 0 Then
            wp = oStp.oFind.GetMainWorkplan
            idx = -1
        ElseIf oStp.oFind.IsWorkplan(exec) Then
            wp = exec
            idx = -1
        Else
            FindInsertAtStart(owner, 0L, wp, idx)
        End If
    End Sub

    Private Sub FindInsertAtEnd(ByVal exec As Long, ByVal owner As Long, ByRef wp As Long, ByRef idx As Long)
        If exec = 0 Then
            wp = oStp.oFind.GetMainWorkplan
            ' Example: a main workplan with 3 children gives idx 2, appending after the last one.
            idx = oStp.oFind.GetNestedExecutableCount(wp) - 1
        ElseIf oStp.oFind.IsWorkplan(exec) Then
            wp = exec
            idx = oStp.oFind.GetNestedExecutableCount(wp) - 1
        Else
            FindInsertAtEnd(owner, 0L, wp, idx)
        End If
    End Sub

End Class
