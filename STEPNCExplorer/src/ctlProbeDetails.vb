' Lists the probes on the feature of a workpiece-probing executable, showing each probe's status
' text, coordinates, values and tolerance grade colour. Initialize must run first to bind the
' shared StpData, set up the tolerance list and create the bold font; until then ShowExec exits at
' once. Focus changes raised by StpData redraw the list at once while the control is visible.
' While it is hidden, an executable focus is remembered and replayed when the control becomes
' visible. The evaluate button re-evaluates tolerances in lstTols and then notifies StpData.
#Region "Imports Statements"
Imports System.Windows.Forms
#End Region

<System.Drawing.ToolboxBitmap(GetType(CtlProbeDetails), "CtlProbeDetails.ToolboxBitmap")> _
Partial Public Class CtlProbeDetails
    Inherits System.Windows.Forms.UserControl

    ' Fields/Properties
    '-------------------
#Region "Private member variables "
    Private Const FIELD_OFFSET As Short = 150   'X that fields start at
    Private Const FRAME_OFFSET As Short = 270   'X that fields start at if inside a frame
    Private Const FIELD_IN_FRAME_OFFSET As Short = 185   'X that fields start at if inside a frame
    Private nFieldLeft As Short ' X that fields start at
    Private nWSID As Integer 'which windowset are we working with?
    'define colors in ole format
    Private Const COLOR_RED As Integer = &HCC
    Private Const COLOR_YELLOW As Integer = &HAAAA
    Private Const COLOR_GREEN As Integer = &HAA00
#End Region


    Private WithEvents oStp As StpData
    ''' <summary>
    ''' Set only when an executable focus arrives while the control is hidden, and cleared by the
    ''' next visible refresh.
    ''' </summary>
    Private NeedsFocusUpdate As Boolean
    Private LastFocusType As StpData.FocusOnType

    Private boldfont As System.Drawing.Font

    Public Sub Initialize(ByRef data As StpData)
        oStp = data
        lstTols.Initialize(data)
        lstOps.SmallImageList = Icons.GetList()
        boldfont = New System.Drawing.Font(Font, FontStyle.Bold)
        NeedsFocusUpdate = False
        LastFocusType = StpData.FocusOnType.Unknown
    End Sub

    Public Sub ShowExec(ByRef nId As Long)

        'no data = no window
        If oStp Is Nothing Then Exit Sub

        ' A zero id or any other executable type clears both lists, hides the evaluate button and
        ' shows "no probe".
        If nId = 0 OrElse oStp.oFind.GetExecutableType(nId) <> "WORKPIECE_PROBING" Then
            lblName.Text = "no probe"
            lstOps.Items.Clear()
            lstTols.ResetItems()
            cmdEvalTol.Visible = False
            Exit Sub
        End If
        cmdEvalTol.Visible = True

        'report reqd data for workingstep
        Dim nFeature As Long, nProbe As Long, value As Double
        Dim nProbeId As Long
        Dim NX As Double, NY As Double, NZ As Double
        Dim DX As Double, DY As Double, DZ As Double
        nFeature = oStp.oFind.GetFeatureID(nId)
        lblName.Text = "Feature #" & nFeature
        lstOps.Items.Clear()
        Dim ret As String
        Dim value2 As Double

        ' Walks the feature's probes by index from 0 to count minus 1 and turns each index into a
        ' probe id; a count of zero leaves the list empty.
        For nProbe = 0 To oStp.oTol.GetToleranceProbeCount(nFeature) - 1
            Dim item As ListViewItem
            nProbeId = oStp.oTol.GetToleranceProbeNext(nFeature, nProbe)

            ret = oStp.oTol.GetProbeInitialData(nProbeId, NX, NY, NZ, DX, DY, DZ)
            value2 = oStp.oTol.GetProbeResultData(nProbeId, value)

            item = lstOps.Items.Add("", Icons.TYPE_WORKING_STEP)
            ' Without this the item's own style overrides the per-column fonts and colours set
            ' below.
            item.UseItemStyleForSubItems = False
            item.SubItems.Add(ret)
            item.SubItems.Add(String.Format("({0:0.0#####},{1:0.0#####},{2:0.0#####})", NX, NY, NZ))

            item.SubItems.Add(String.Format("{0:0.0#####}", value))
            item.SubItems.Add(String.Format("{0:0.0#####}", value2))
            ' Str puts a leading space before positive numbers, so id 42 is stored as " 42".
            item.Tag = Str(nProbeId)
            ' The probe matching the requested executable is shown in bold and focused.
            If nProbeId = nId Then
                item.SubItems(1).Font = boldfont
                item.SubItems(2).Font = boldfont
                item.SubItems(3).Font = boldfont
                item.SubItems(4).Font = boldfont
                lstOps.FocusedItem = item
            End If
            Dim grade As String
            grade = oStp.oTol.GetProbeGrade(nProbeId)
            ' Only the status text column is recoloured; any other grade string keeps the default
            ' colour.
            If grade = "tolerance red" Then
                item.SubItems(1).Font = boldfont
                item.SubItems(1).ForeColor = Color.Red
            ElseIf grade = "tolerance yellow" Then
                item.SubItems(1).Font = boldfont
                item.SubItems(1).ForeColor = Color.Yellow
            ElseIf grade = "tolerance green" Then
                item.SubItems(1).Font = boldfont
                item.SubItems(1).ForeColor = Color.Green
            End If

        Next

        ' HeaderSize fits each column to both its header and its contents.
        lstOps.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
    End Sub

    Private Sub DoVisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If (CType(sender, UserControl).Visible = True) AndAlso NeedsFocusUpdate Then
            Me.RefreshFocusItem(LastFocusType)
        End If
    End Sub

    Private Sub DoFocusOn(ByVal sender As Object, ByVal e As StpData.FocusOnEventArgs) Handles oStp.FocusOn
        ' Ignores focus events this control raised itself, so it does not redraw in answer to its
        ' own notice.
        If sender.Equals(Me) Then Exit Sub
        Me.RefreshFocusItem(e.on_type)
    End Sub

    Public Sub RefreshFocusItem(ByVal typ As StpData.FocusOnType)
        ' While hidden, only an executable focus is kept for later, and other focus types are
        ' dropped.
        If Me.Visible = False Then
            Select Case typ
                Case StpData.FocusOnType.Executable
                    Me.NeedsFocusUpdate = True
                    Me.LastFocusType = typ
                Case Else
                    ' ignore for now
            End Select
        Else
            Select Case typ
                Case StpData.FocusOnType.Executable
                    Me.ShowExec(oStp.FocusExec)

                Case Else
                    ' Any focus that is not on an executable clears the display.
                    Me.ShowExec(0)

            End Select
            Me.NeedsFocusUpdate = False
            Me.LastFocusType = StpData.FocusOnType.Unknown
        End If
    End Sub

    Private Sub Eval_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEvalTol.Click
        lstTols.EvaluateTols()
        ' Passing Me marks this control as the source of the tolerance refresh.
        oStp.NotifyToleranceRefreshValues(Me, False)
    End Sub
End Class
