''' <summary>
''' Collects a cutting diameter and height for one tool, prefilled by Initialize, and on OK writes
''' them into the tool's geometry through the shared StpData. Initialize must run before the dialog
''' is shown, because the OK handler uses the stored ID and data object.
''' </summary>
Public Class DlgMakeTool

  Private ID As Int64
  Private oStp As StpData

  Public Sub Initialize(ByVal data As StpData, _
                        ByVal nID As Int64, _
                        ByVal cutting_diam As Int64, _
                        ByVal height As Int64)

    ID = nID
    oStp = data

    tb_cutting_diam.Text = cutting_diam.ToString()
    tb_height.Text = height.ToString()

  End Sub

  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click

    Me.DialogResult = DialogResult.OK

    Dim _cut_diam As Double
    Dim _height As Double

    Try
      _cut_diam = System.Convert.ToDouble(tb_cutting_diam.Text)
      _height = System.Convert.ToDouble(tb_height.Text)
    Catch
      MessageBox.Show("All input values must be numbers.", "Warning")
      ' Setting the result back to None keeps the dialog open so the user can correct the text.
      Me.DialogResult = DialogResult.None
      Exit Sub
    End Try

    ' Listeners are told before the change and then given a full reload after it.
    oStp.NotifyGeometryChanging(Me)
    oStp.oApt.MakeToolGeometry(ID, _cut_diam, _height, 0)
    oStp.NotifyCompleteReload(Me, True, True)

    Me.Close()

  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click

    Me.DialogResult = DialogResult.Cancel
    Me.Close()

  End Sub

  Private Sub PreviewBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
  End Sub

End Class
