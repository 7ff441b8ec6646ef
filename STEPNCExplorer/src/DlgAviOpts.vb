''' <summary>
''' Dialog that gathers video export options: a title, whether to add a timestamp, and a frame rate.
''' The constructor presets the file-name title, timestamp on and the given rate, and the three
''' accessors read the controls' current state.
''' </summary>
Public Class DlgAviOpts
    Private oStp As StpData
    Private dFPS As Double

    Public Sub New(ByVal data As StpData, ByVal FPS As Double)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        oStp = data
        dFPS = FPS
        opt_filename.Checked = True
        chk_timestamp.Checked = True
        txtFPS.Text = dFPS
    End Sub

    Public Function TitleText() As String
        If opt_custom.Checked Then
            Return txtTitle.Text
        Else
            ' GetFileName drops the directory, so only the loaded file's name and extension become
            ' the title.
            Return System.IO.Path.GetFileName(oStp.strFileName)
        End If
    End Function

    Public Function TitleStamp() As Boolean
        Return chk_timestamp.Checked
    End Function

    Public Function Framerate() As Double
        Dim r As Double = dFPS
        ' Falls back to the constructor's rate when IsStringToDoubleValid rejects the text or it
        ' yields zero.
        If IsStringToDoubleValid(txtFPS.Text, r) Then
            If Not r = 0 Then
                Return r
            End If
        End If
        Return dFPS
    End Function

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtTitle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTitle.TextChanged
        ' Typing a title selects the custom option, so TitleText returns the typed text instead of
        ' the file name.
        If Not opt_custom.Checked Then opt_custom.Checked = True
    End Sub

End Class
