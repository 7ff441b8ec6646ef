' Edits the machine parameters of one workplan in a StpData document: feedrate, spindle speed,
' power, torque and machine name. Initialize must run before the dialog is shown, because it
' stores the document and workplan id that the button handlers use and fills the text boxes and
' unit labels. Any edit to a text box sets a dirty flag. OK writes the values back and calls
' Changed only when that flag is set. Delete removes the parameters and also closes with OK, while
' Cancel writes nothing.
Partial Friend Class DlgMachineParams
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private oStp As StpData
    Private bDirty As Boolean

    Private nWP As Long

    Sub Initialize(ByRef data As StpData, Optional ByVal nId As Long = 0)
        oStp = data
        bDirty = False
        nWP = nId
        ' An id of 0 means the document's main workplan.
        If nWP = 0 Then nWP = oStp.oFind.GetMainWorkplan()
        ' If any one of the four units reads "unknown", all four values are rewritten as zero
        ' before the fields below are read.
        If ("unknown" = oStp.oFind.GetMachineParamatersFeedrateUnit(nWP)) _
            Or ("unknown" = oStp.oFind.GetMachineParametersSpindleSpeedUnit(nWP)) _
            Or ("unknown" = oStp.oFind.GetMachineParametersSpindlePowerUnit(nWP)) _
            Or ("unknown" = oStp.oFind.GetMachineParametersSpindleTorqueUnit(nWP)) _
        Then oStp.oProcess.SetMachineParametersSpeedFeed(nWP, 0, 0, 0, 0)
        txtFeed.Text = Convert.ToString(oStp.oFind.GetMachineParametersFeedrate(nWP), System.Globalization.CultureInfo.InvariantCulture)
        lblUnitFeed.Text = oStp.oFind.GetMachineParamatersFeedrateUnit(nWP)
        txtSpindle.Text = Convert.ToString(oStp.oFind.GetMachineParametersSpindleSpeed(nWP), System.Globalization.CultureInfo.InvariantCulture)
        lblUnitSpin.Text = oStp.oFind.GetMachineParametersSpindleSpeedUnit(nWP)
        txtPower.Text = Convert.ToString(oStp.oFind.GetMachineParametersSpindlePower(nWP), System.Globalization.CultureInfo.InvariantCulture)
        lblUnitPow.Text = oStp.oFind.GetMachineParametersSpindlePowerUnit(nWP)
        txtTorque.Text = Convert.ToString(oStp.oFind.GetMachineParametersSpindleTorque(nWP), System.Globalization.CultureInfo.InvariantCulture)
        lblUnitTorq.Text = oStp.oFind.GetMachineParametersSpindleTorqueUnit(nWP)
        Dim empty As Boolean
        txtName.Text = oStp.oFind.GetMachineParametersMachineName(nWP, empty)
        ' Filling the text boxes raises TextChanged and sets the flag, so it is cleared again
        ' here.
        bDirty = False
    End Sub

    Private Sub txtFeed_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFeed.TextChanged, txtName.TextChanged, txtPower.TextChanged, txtTorque.TextChanged, txtSpindle.TextChanged
        bDirty = True
    End Sub
    Private Sub Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim empty As Boolean
        ' With no edits, nothing is written, but the dialog still closes with OK.
        If bDirty = False Then GoTo quitter
        ' Val reads leading digits with a period as the decimal point, so "12.5 mm" gives 12.5 and
        ' non-numeric text gives 0.
        oStp.oProcess.SetMachineParametersSpeedFeed(nWP, Val(txtFeed.Text), Val(txtPower.Text), Val(txtSpindle.Text), Val(txtTorque.Text))
        ' The name is written only when the text differs from the stored name.
        If txtName.Text <> oStp.oFind.GetMachineParametersMachineName(nWP, empty) Then oStp.oProcess.SetMachineParametersMachineName(nWP, txtName.Text)
        oStp.Changed()
quitter:
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        oStp.oProcess.SetMachineParametersDelete(nWP)
        oStp.Changed()
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
