''' <summary>
''' Shows a tool's nominal length together with the recommended, lower and upper values from its ISO
''' 13399 assembly data, and lets the user set a new functional length. Initialize must run before
''' the dialog is used, because it stores the data object and tool id that OKButton_Click depends
''' on. The OK button is enabled only when assembly data was found. Pressing Enter in the length box
''' takes the same submit path as clicking OK. A successful change updates the view and notifies
''' listeners.
''' </summary>
Friend Class DlgEditToolClamp
    Inherits System.Windows.Forms.Form
    Private oStp As StpData
    Private nTID As Long

    Public Sub Initialize(ByVal stp As StpData, ByVal id As Long)
        oStp = stp
        nTID = id
        Dim bHasUpper As Boolean, bHasLower As Boolean
        Dim dToolLength As Double
        Dim nLower As Double, nUpper As Double, nRec As Double
        Dim bChanging As Boolean, bHasNominal As Boolean, bIs6602 As Boolean
        Dim bHasISOData As Boolean, dToolOverallLength As Double

        ' Fills bHasISOData, which decides below whether the OK button is enabled.
        oStp.oProcess.ToolAssemblyUsingISO13399Data(nTID, bIs6602, bHasISOData)
        dToolLength = oStp.oFind.GetToolCurrentLength(nTID, bChanging, bHasNominal, dToolOverallLength)  'tool length
        If bHasNominal Then
            ' If the tool has no nominal length, the box is left empty and OK will reject it until
            ' a number is typed.
            txtNominal.Text = dToolLength.ToString
        Else
            txtNominal.Text = String.Empty
        End If

        If bHasISOData Then
            'Use assembly-based data first
            nRec = oStp.oProcess.ToolAssemblyUsingISO13399DataRecommendedValues(nTID, nLower, bHasLower, nUpper, bHasUpper)
            txtRec.Text = nRec.ToString
            Me.OKButton.Text = "Modify"
            Me.OKButton.Enabled = True
        Else
            txtRec.Text = "ISO 13399 assembly data not found"
            ' Clearing both flags makes the limit boxes show "none".
            bHasUpper = False
            bHasLower = False
            Me.OKButton.Text = "Modify"
            Me.OKButton.Enabled = False
        End If

        txtLower.Text = IIf(bHasLower, nLower.ToString, "none")
        txtUpper.Text = IIf(bHasUpper, nUpper.ToString, "none")
    End Sub
    Private Sub Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub Tree_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNominal.KeyPress
        If e.KeyChar = ChrW(System.Windows.Forms.Keys.Enter) Then
            ' Enter submits through OKButton_Click, and setting Handled keeps the key out of the
            ' text box.
            OKButton_Click(sender, New System.EventArgs())
            e.Handled = True
        End If
    End Sub
    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        Dim nToolLength As Double, nUsedL As Double
        Try
            ' Assembly presence is checked again when the user submits, not only in Initialize.
            If Not oStp.oProcess.ToolAssemblyUsingISO13399DataHasAssembly(nTID) Then
                MessageBox.Show("No tool assembly data found", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If Not Utilities.IsStringToDoubleValid(txtNominal.Text, nToolLength) Then
                MessageBox.Show("Please specify a numeric length value", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtNominal.Focus()
                Exit Sub
            End If
            Dim bChanged As Boolean = False
            ' The view is later given nUsedL, the length returned by this call, rather than the
            ' typed value.
            oStp.oProcess.ToolAssemblyUsingISO13399DataChangeToolFunctionalLength(nTID, nToolLength, bChanged, nUsedL)
            If bChanged Then
                Main.ctlExplore.ViewCtl.SetToolLength(nTID, nUsedL)
                oStp.NotifyToolRefreshProp(Me, nTID, ToolPropertyType.FunctionalLength)
                oStp.NotifyGeometryReload(Me, False)
            End If
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
            ' Any exception closes the dialog with Abort and shows no message.
            Me.DialogResult = System.Windows.Forms.DialogResult.Abort
        End Try
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Close()
    End Sub
End Class 'DlgEditToolClamp
