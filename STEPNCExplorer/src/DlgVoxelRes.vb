''' <summary>
''' Asks for the resolution of the voxel display of a part.
''' </summary>
Public Class DlgVoxelRes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the value given to Initialize. It is replaced only when OK accepts a valid entry, so
    ''' after Cancel it still holds the starting value.
    ''' </summary>
    Public resolution As Double

    Friend WithEvents txtRes As New TextBox
    Friend WithEvents OK_Button As New Button
    Friend WithEvents Cancel_Button As New Button

    Public Sub New()
        Text = "Voxel Resolution"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ClientSize = New Size(260, 80)
        Dim lbl As New Label With {.Text = "Resolution:", .Location = New Point(10, 14), .AutoSize = True}
        txtRes.Location = New Point(90, 10)
        txtRes.Width = 160
        OK_Button.Text = "OK"
        OK_Button.Location = New Point(90, 45)
        Cancel_Button.Text = "Cancel"
        Cancel_Button.Location = New Point(175, 45)
        Cancel_Button.DialogResult = DialogResult.Cancel
        Controls.AddRange(New Control() {lbl, txtRes, OK_Button, Cancel_Button})
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
    End Sub

    Public Sub Initialize(ByVal res As Double)
        resolution = res
        ' Formatted in the current culture, the same culture that TryParse uses when OK is
        ' pressed.
        txtRes.Text = res.ToString()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim d As Double
        ' Text that is not a number, zero and negative values are all rejected. For "0" or "-2"
        ' the message is shown and Return keeps the dialog open with its result unset.
        If Not Double.TryParse(txtRes.Text, d) OrElse d <= 0 Then
            MessageBox.Show("The resolution must be a number greater than zero", "Voxel Resolution", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        resolution = d
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
