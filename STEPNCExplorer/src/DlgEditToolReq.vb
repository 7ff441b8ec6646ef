' Lets the user edit one tool property's nominal value and its optional lower and upper limits,
' each limit with a reason. Initialize must run first: it keeps the ToolProperty, fills both
' reason lists and copies the current values into the controls. On OK the fields are checked in
' order and written back into that same ToolProperty. The dialog then calls PutUpperLower or
' PutNominal on it and closes.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System

Friend Class DlgEditToolReq
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The property passed to Initialize. OK writes into this object directly, so the caller sees
    ''' the edits on its own instance.
    ''' </summary>
    Private oProp As ToolProperty

    ''' <summary>
    ''' Each item's first string is the key compared with LowerReason or UpperReason, and the second
    ''' is the text shown through ToString. Initialize calls this once per list, and a second call
    ''' would add every item twice.
    ''' </summary>
    Private Sub PopReasons(ByVal cb As ComboBox)
        cb.Items.Add(New ParamName("required to prevent collision", "Required to Prevent Collision"))
        cb.Items.Add(New ParamName("required to remove material", "Required to Remove Material"))
        cb.Items.Add(New ParamName("required by customer", "Required by Customer"))
        cb.Items.Add(New ParamName("recommended to mimimize deflection", "Recommended To Mimimize Deflection"))
        cb.Items.Add(New ParamName("recommended to minimize vibration", "Recommended To Minimize Vibration"))
        cb.Items.Add(New ParamName("recommended from best practices", "Recommended From Best Practices"))
        cb.Items.Add(New ParamName("recommended from testing", "Recommended From Testing"))
    End Sub

    Public Sub Initialize(ByVal prop As ToolProperty)
        oProp = prop
        PopReasons(lstLowerReasons)
        PopReasons(lstUpperReasons)

        lblUnits.Visible = False
        txtPropName.Text = String.Format("{0} Property on Tool {1}", prop.PropertyName(), prop.ToolIdentifier())
        txtNominal.Text = prop.NominalValue.ToString
        ckLower.Checked = prop.LowerSet
        txtLower.Text = prop.LowerValue.ToString
        ' The match is an exact string comparison on the key, so a stored reason of "required by
        ' customer" selects the item shown as "Required by Customer".
        For Each item As Object In lstLowerReasons.Items
            If CType(item, ParamName).name = prop.LowerReason Then
                lstLowerReasons.SelectedItem = item
                Exit For
            End If
        Next
        ' A reason that matches no key is put in the combo's edit text, so it is shown and written
        ' back unchanged on OK.
        If lstLowerReasons.SelectedItem Is Nothing Then lstLowerReasons.Text = prop.LowerReason

        ckUpper.Checked = prop.UpperSet
        txtUpper.Text = prop.UpperValue.ToString
        For Each item As Object In lstUpperReasons.Items
            If CType(item, ParamName).name = prop.UpperReason Then
                lstUpperReasons.SelectedItem = item
                Exit For
            End If
        Next
        If lstUpperReasons.SelectedItem Is Nothing Then lstUpperReasons.Text = prop.UpperReason

        ' CheckedChanged fires only when the value changes. Calling both handlers here sets the
        ' enabled state even when Checked was assigned the value it already had.
        Lower_CheckedChanged(Me, Nothing)
        Upper_CheckedChanged(Me, Nothing)
    End Sub

    ''' <summary>
    ''' A limit's text box and reason list can be edited only while its checkbox is checked.
    ''' </summary>
    Private Sub Lower_CheckedChanged(sender As Object, e As EventArgs) Handles ckLower.CheckedChanged
        txtLower.Enabled = ckLower.Checked
        lstLowerReasons.Enabled = ckLower.Checked
    End Sub

    Private Sub Upper_CheckedChanged(sender As Object, e As EventArgs) Handles ckUpper.CheckedChanged
        txtUpper.Enabled = ckUpper.Checked
        lstUpperReasons.Enabled = ckUpper.Checked
    End Sub
    ''' <summary>
    ''' Closes without writing anything to oProp.
    ''' </summary>
    Private Sub Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        ' On the first bad number, a message is shown, focus moves to that field and the dialog
        ' stays open.
        If Not Utilities.IsStringToDoubleValid(txtNominal.Text, oProp.NominalValue) Then
            MessageBox.Show("Please specify a numeric value for the nominal value", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtNominal.Focus()
            Return
        End If
        If ckLower.Checked Then
            If Not Utilities.IsStringToDoubleValid(txtLower.Text, oProp.LowerValue) Then
                MessageBox.Show("Please specify a numeric value for the lower requirement", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtLower.Focus()
                Return
            End If
            ' A chosen list item stores its key, and otherwise the typed text is stored after
            ' trimming. When the limit is unchecked, its value and reason are left as they were
            ' and only the Set flag is cleared.
            If Not lstLowerReasons.SelectedItem Is Nothing Then
                oProp.LowerReason = CType(lstLowerReasons.SelectedItem, ParamName).name
            Else
                oProp.LowerReason = lstLowerReasons.Text.Trim
            End If
        End If
        oProp.LowerSet = ckLower.Checked
        If ckUpper.Checked Then
            If Not Utilities.IsStringToDoubleValid(txtUpper.Text, oProp.UpperValue) Then
                MessageBox.Show("Please specify a numeric value for the upper requirement", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtUpper.Focus()
                Return
            End If
            If Not lstUpperReasons.SelectedItem Is Nothing Then
                oProp.UpperReason = CType(lstUpperReasons.SelectedItem, ParamName).name
            Else
                oProp.UpperReason = lstUpperReasons.Text.Trim
            End If
        End If
        oProp.UpperSet = ckUpper.Checked
        ' PutUpperLower is used if either limit is set; PutNominal is used only when both are
        ' cleared.
        If oProp.UpperSet Or oProp.LowerSet Then
            oProp.PutUpperLower()
        Else
            oProp.PutNominal()
        End If

        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Pairs a stored key with a display label, and ToString returns the label so the combo shows
    ''' desc.
    ''' </summary>
    Private Class ParamName
        Public name As String
        Public desc As String
        Sub New(ByVal name As String, ByVal desc As String)
            Me.name = name
            Me.desc = desc
        End Sub
        Public Overrides Function ToString() As String
            Return desc
        End Function
    End Class

End Class
