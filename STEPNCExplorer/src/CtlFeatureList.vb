' Lists the features of whichever executable StpData currently has in focus, with one row each for
' icon, id, type and name. FocusOn events from StpData drive RefreshFocusItem, which rebuilds the
' list through ShowExec. When the control is hidden, an executable focus is only remembered and is
' replayed on VisibleChanged. Selecting a row reports the feature back to StpData, and a double
' click raises DblClickItem with the entity id parsed from the row tag.
Option Strict Off
Option Explicit On
<System.Drawing.ToolboxBitmap(GetType(CtlFeatureList), "CtlFeatureList.ToolboxBitmap")> _
Public Class CtlFeatureList
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' WithEvents lets DoFocusOn receive the FocusOn event.
    ''' </summary>
    Private WithEvents oStp As StpData
    ''' <summary>
    ''' Pending-refresh state kept while hidden and consumed when the control becomes visible.
    ''' </summary>
    Private NeedsFocusUpdate As Boolean
    Private LastFocusType As StpData.FocusOnType

    Public Event DblClickItem(ByVal Sender As Object, ByVal e As DblClickItemEventArgs)

    Public Sub Initialize(ByRef data As StpData)
        oStp = data
        lstFeats.SmallImageList = Icons.GetList
        NeedsFocusUpdate = False
        LastFocusType = StpData.FocusOnType.Unknown
    End Sub

    Public Sub ShowExec(ByRef nId As Long)
        Dim nExecId As Long
        ' The list is rebuilt now, so any pending refresh is settled, and a zero id or missing
        ' data leaves it empty.
        NeedsFocusUpdate = False
        ResetItems()
        If nId = 0 Or oStp Is Nothing Then
            Exit Sub
        End If

        ' A program structure contributes its final features and then its process features; a
        ' workingstep contributes its final features plus one process feature.
        If oStp.oFind.IsProgramStructure(nId) Then
            Dim i As Long

            For i = 0 To oStp.oFind.GetWorkplanFinalFeatureCount(nId) - 1
                nExecId = oStp.oFind.GetWorkplanFinalFeatureNext(nId, i)
                InsertItem(nExecId)
            Next i

            For i = 0 To oStp.oFind.GetWorkplanProcessFeatureCount(nId) - 1
                nExecId = oStp.oFind.GetWorkplanProcessFeatureNext(nId, i)
                InsertItem(nExecId)
            Next i
        Else
            Dim i As Long

            For i = 0 To oStp.oFind.GetWorkingstepFinalFeatureCount(nId) - 1
                nExecId = oStp.oFind.GetWorkingstepFinalFeatureNext(nId, i)
                InsertItem(nExecId)
            Next i

            nExecId = oStp.oFind.GetWorkingstepProcessFeature(nId)
            ' InsertItem ignores a zero id, so a workingstep without a process feature adds
            ' nothing here.
            InsertItem(nExecId)
        End If

        AdjustColumns()
    End Sub


    Private Sub DoVisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' Replays the remembered focus only when becoming visible.
        If CType(sender, System.Windows.Forms.UserControl).Visible Then
            If NeedsFocusUpdate Then
                RefreshFocusItem(LastFocusType)
            End If
        End If
    End Sub


    ' Event: oStp.FocusOn( sender, on_type, nId )
    Private Sub DoFocusOn(ByVal sender As Object, ByVal e As StpData.FocusOnEventArgs) Handles oStp.FocusOn
        ' Skips notifications sent by this control itself, such as the one from
        ' DoItemSelectionChanged.
        If sender.Equals(Me) Then Exit Sub
        RefreshFocusItem(e.on_type)
    End Sub

    Public Sub RefreshFocusItem(ByVal typ As StpData.FocusOnType)
        ' While hidden, non-executable types are ignored, so a pending executable refresh survives
        ' them.
        If Me.Visible = False Then
            Select Case typ
                Case StpData.FocusOnType.Executable
                    NeedsFocusUpdate = True
                    LastFocusType = typ
                Case Else
                    ' Do nothing
                    ' We don't need to update a invisible control
            End Select
        Else
            Select Case typ
                Case StpData.FocusOnType.Executable
                    ShowExec(oStp.FocusExec)
                Case Else
                    ' Any other focus type empties the list.
                    ShowExec(0)
            End Select
            NeedsFocusUpdate = False
            LastFocusType = StpData.FocusOnType.Unknown
        End If
    End Sub

    Public Sub ResetItems()
        lstFeats.Items.Clear()
    End Sub

    Public Sub InsertItem(ByRef nId As Long)
        Dim sId As String
        Dim sTyp As String
        Dim sName As String
        Dim newItem As System.Windows.Forms.ListViewItem

        If oStp Is Nothing Then Exit Sub
        If nId = 0 Then Exit Sub

        sId = "#" & nId
        ' Rows are keyed by "#id", so id 57 becomes "#57", and a feature already listed is not
        ' added twice.
        If lstFeats.Items.Find(sId, True).Length > 0 Then Exit Sub

        sName = oStp.oFind.GetFeatureName(nId)
        sTyp = oStp.oFind.GetFeatureType(nId)

        ' The first column has no text, only the icon chosen for the feature type.
        newItem = lstFeats.Items.Add("", Icons.GetIdxForFeatureType(sTyp))
        newItem.Name = sId
        newItem.SubItems.Add(sId)
        newItem.SubItems.Add(sTyp)
        newItem.SubItems.Add(sName)
        ' The tag keeps the "#id" string, which is turned back into a number with
        ' Utilities.EntityStringToNumber.
        newItem.Tag = CObj(sId)
    End Sub

    Public Sub AdjustColumns()
        lstFeats.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
    End Sub

    Private Sub lstFeats_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstFeats.DoubleClick
        RaiseEvent DblClickItem(Me, New DblClickItemEventArgs(Utilities.EntityStringToNumber(CStr(lstFeats.FocusedItem.Tag))))
    End Sub

    Private Sub DoItemSelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lstFeats.ItemSelectionChanged
        ' Deselection events are ignored; only a newly selected row moves StpData's feature focus.
        If e.IsSelected Then
            oStp.NotifyFocusOnFeature(Me, Utilities.EntityStringToNumber(CStr(e.Item.Tag)))
        End If
    End Sub

    ''' <summary>
    ''' Event data carrying the entity id of the double-clicked row.
    ''' </summary>
    <System.Runtime.InteropServices.ProgId("DblClickItemEventArgs_NET.DblClickItemEventArgs")> Public NotInheritable Class DblClickItemEventArgs
        Inherits EventArgs
        Public nId As Long
        Public Sub New(ByRef nId As Long)
            Me.nId = nId
        End Sub
    End Class
End Class
