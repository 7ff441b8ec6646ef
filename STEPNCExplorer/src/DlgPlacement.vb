''' <summary>
''' Edits one placement through an embedded placement control: a workpiece's placement, or a
''' fixture's mounting or workpiece reference point. Initialize sets the title and label from the
''' geometry type and passes the data, id and type on to the control. OK has the control write its
''' placement back, and Cancel closes without writing anything.
''' </summary>
Friend Class DlgPlacement
    Public Sub InitializeWorkpiece(ByVal data As StpData, ByVal nId As Long)
        Initialize(data, nId, CtlPlacement.GeomType.Workpiece)
    End Sub
    Public Sub Initialize(ByVal data As StpData, ByVal nId As Long, ByVal type As CtlPlacement.GeomType)
        ' With no data or a zero id, this returns early, so the title, label and control keep
        ' their defaults.
        If data Is Nothing Then Exit Sub
        If nId = 0L Then Exit Sub
        Dim msg As String
        Select Case type
            Case CtlPlacement.GeomType.Workpiece
                Me.Text = "Workpiece Placement"
                msg = String.Format("Workpiece Placement: {0}", data.oFind.GetWorkpieceName(nId))
                lblName.Text = msg
            ' The two fixture cases get the label name from GetExecutableName, so here nId names
            ' an executable rather than a workpiece.
            Case CtlPlacement.GeomType.FixtureMountRef
                Me.Text = "Fixture Mounting Reference Point"
                msg = String.Format("Mount Reference For: {0}", data.oFind.GetExecutableName(nId))
                lblName.Text = msg
            Case CtlPlacement.GeomType.FixtureWorkRef
                Me.Text = "Fixture Workpiece Reference Point"
                msg = String.Format("Workpiece Reference For: {0}", data.oFind.GetExecutableName(nId))
                lblName.Text = msg
        End Select
        Me.ctlPlace.Initialize(data, nId, type)
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' The placement is written back before the dialog closes.
        Me.ctlPlace.PutPlacement()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
