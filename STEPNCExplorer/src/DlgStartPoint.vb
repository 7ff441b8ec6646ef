''' <summary>
''' The point the tool starts from before the first move of the program, kept in the settings
''' ("Start Point" X, Y, Z) and shown in the units of the design.
''' </summary>
Public Class DlgStartPoint
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The start point in use, read from the settings by SetDefaultStartPoint.
    ''' </summary>
    Public Shared StartPoint As New Vctr3D(0, 0, 0)

    ''' <summary>
    ''' Only used to look up the active units for the unit label.
    ''' </summary>
    Private oStp As StpData
    ''' <summary>
    ''' Working copy that the text boxes edit, so the shared StartPoint changes only when OK is
    ''' pressed.
    ''' </summary>
    Private pt As Vctr3D

    Friend WithEvents txtX As New TextBox
    Friend WithEvents txtY As New TextBox
    Friend WithEvents txtZ As New TextBox
    Friend WithEvents lblUnit As New Label
    Friend WithEvents OK_Button As New Button
    Friend WithEvents Cancel_Button As New Button

    Public Sub New()
        Text = "Start Point"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ClientSize = New Size(250, 150)
        Dim y As Integer = 10
        ' Each axis gets a label and a text box, placed 28 pixels below the last: X at y 10, Y at
        ' 38 and Z at 66.
        For Each pr As KeyValuePair(Of String, TextBox) In {New KeyValuePair(Of String, TextBox)("X", txtX), New KeyValuePair(Of String, TextBox)("Y", txtY), New KeyValuePair(Of String, TextBox)("Z", txtZ)}
            Controls.Add(New Label With {.Text = pr.Key, .Location = New Point(10, y + 3), .AutoSize = True})
            pr.Value.Location = New Point(40, y)
            pr.Value.Width = 120
            Controls.Add(pr.Value)
            y += 28
        Next
        lblUnit.Location = New Point(170, 13)
        lblUnit.AutoSize = True
        OK_Button.Text = "OK"
        OK_Button.Location = New Point(80, 115)
        Cancel_Button.Text = "Cancel"
        Cancel_Button.Location = New Point(165, 115)
        ' Cancel closes through its DialogResult, so StartPoint and the settings are left
        ' unchanged.
        Cancel_Button.DialogResult = DialogResult.Cancel
        Controls.AddRange(New Control() {lblUnit, OK_Button, Cancel_Button})
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
    End Sub

    Private Shared Function QueryCoord(ByVal name As String) As Double
        Dim d As Double
        ' Missing settings read as "0", and text that fails to parse leaves d at 0. Invariant
        ' culture matches the format that OK_Button_Click saves in.
        Double.TryParse(UserSettings.QueryString("Start Point", name, "0"), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d)
        Return d
    End Function

    Public Shared Sub SetDefaultStartPoint(ByVal oStp As StpData)
        StartPoint.v(0) = QueryCoord("X")
        StartPoint.v(1) = QueryCoord("Y")
        StartPoint.v(2) = QueryCoord("Z")
        ' Called once, after all three coordinates are set.
        StartPoint.BindNotify()
    End Sub

    Public Sub Initialize(ByVal stp As StpData)
        oStp = stp
        ' A copy, so edits made in the text boxes stay out of the shared StartPoint until OK.
        pt = New Vctr3D(StartPoint)
        pt.BindTextBoxes(txtX, txtY, txtZ)
        lblUnit.Text = Utilities.UnitName(oStp.GetActiveUnits())
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Validates the focused control before pt is copied, so an edit still in a text box can be
        ' applied first.
        Validate()
        StartPoint.Copy(pt)
        StartPoint.BindNotify()
        For i As Integer = 0 To 2
            ' The keys come from "XYZ", one letter per index. The "R" format with invariant
            ' culture writes a value that QueryCoord reads back unchanged.
            UserSettings.SaveString("Start Point", "XYZ".Substring(i, 1), StartPoint.v(i).ToString("R", Globalization.CultureInfo.InvariantCulture))
        Next
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
