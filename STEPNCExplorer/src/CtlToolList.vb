' Shows the tools used by one executable in a list view and reports the user's tool picks.
' ShowExec clears the list, then adds either every tool the workplan query returns for a program
' structure or the single tool of any other executable. The control listens to the FocusOn event
' of the shared StpData. While hidden, it only records that an executable focus change is pending
' and replays it when it becomes visible again. Selecting a row sends tool focus back to StpData,
' and a double-click raises DblClickItem with the tool id taken from the row's tag.
Option Strict Off
Option Explicit On

Imports System.Drawing.Point
Imports System.Drawing.Size

Public Class CtlToolList
	Inherits UserControl

    Private WithEvents oStp As StpData
	Private NeedsFocusUpdate As Boolean
    Private LastFocusType As StpData.FocusOnType

	'******************************************************************************
	'* List-box double-click event

	Public Event DblClickItem (ByVal Sender As Object, ByVal e As DblClickItemEventArgs)

	''' <summary>
	''' Must run before any other member, because it binds the WithEvents field so FocusOn is
	''' handled and clears any pending deferred focus update.
	''' </summary>
	Public Sub Initialize (ByRef data As StpData)

        oStp = data

		lstTools.SmallImageList = Icons.GetList
		NeedsFocusUpdate = False
        LastFocusType = StpData.FocusOnType.Unknown
    End Sub

    Public Sub ShowExec(ByRef nId As Long)

        NeedsFocusUpdate = False

        ' Clearing comes before the guard, so an id of 0 or missing data leaves an empty list;
        ' RefreshFocusItem depends on ShowExec(0) doing exactly that.
        ResetItems()

        If nId = 0 Or oStp Is Nothing Then Exit Sub

        If oStp.oFind.IsProgramStructure(nId) Then
            Dim kt As Long
            Dim i As Long
            ' Tool ids are read by ordinal from 0 to count-1; InsertItem drops ids of 0 and ids
            ' already listed, so a tool reported more than once appears once.
            For i = 0 To oStp.oFind.GetWorkplanToolCount(nId) - 1
                kt = oStp.oFind.GetWorkplanToolNext(nId, i)
                Me.InsertItem(kt)
            Next
        Else
            Dim kt As Long
            kt = oStp.oFind.GetWorkingstepTool(nId)
            Me.InsertItem(kt)
        End If

        AdjustColumns()
    End Sub

    Private Sub DoVisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.VisibleChanged
        If DirectCast(sender, UserControl).Visible AndAlso NeedsFocusUpdate Then RefreshFocusItem(LastFocusType)
    End Sub

    Private Sub DoFocusOn(ByVal sender As Object, ByVal e As StpData.FocusOnEventArgs) Handles oStp.FocusOn
        ' Events sent by this control itself are ignored, so its own selection notifications don't
        ' rebuild its list.
        If sender.Equals(Me) Then Exit Sub
        RefreshFocusItem(e.on_type)
    End Sub

    Public Sub RefreshFocusItem (ByVal typ As StpData.FocusOnType)
		' While hidden, only executable focus is remembered; other focus types are dropped and
		' leave any earlier pending update in place, and the replay reads oStp.FocusExec as it is
		' when the control becomes visible.
		If Not Me.Visible Then
			Select Case typ
				Case StpData.FocusOnType.Executable
					NeedsFocusUpdate = True
					LastFocusType = typ
				Case Else
			End Select
		Else
			Select Case typ
                Case StpData.FocusOnType.Executable
                    ShowExec(oStp.FocusExec)
				Case Else
					' Any focus type other than executable empties the list.
					ShowExec(0)
			End Select
			NeedsFocusUpdate = False
            LastFocusType = StpData.FocusOnType.Unknown
		End If
	End Sub
	
	'******************************************************************************
	'* Item insertion

	Private Sub ResetItems()
        lstTools.Items.Clear()
	End Sub

    Public Sub InsertItem(ByRef nId As Long)

        If oStp Is Nothing Then Exit Sub
        If nId = 0 Then Exit Sub

        Dim bDiamValid As Boolean
        Dim oItem As ListViewItem
        Dim oP As ToolProperty
        Dim sKey, sDesc As String

        ' For id 42 the key is "#42"; it is stored both as the item Name, for the duplicate
        ' lookup, and as the Tag, which EntityStringToNumber turns back into the id.
        sKey = "#" & CStr(nId)
        Dim sNum As String = oStp.oFind.GetToolNumber(nId, bDiamValid)
        Dim sIdent As String = oStp.oFind.GetToolIdentifier(nId)
        Dim sPart As String = oStp.oFind.GetToolPartName(nId)

        ' One ToolProperty is reused: after each PropType change RefreshValues must run before
        ' FormatProperty, or the previous property's value would be formatted again.
        oP = New ToolProperty(oStp, nId, ToolPropertyType.Diameter)
        sDesc = oP.FormatProperty
        oP.PropType = ToolPropertyType.CornerRadius
        oP.RefreshValues()
        sDesc &= "  " & oP.FormatProperty
        oP.PropType = ToolPropertyType.FluteCount
        oP.RefreshValues()
        sDesc &= "  " & oP.FormatProperty

        ' The duplicate check searches item names; a tool that is already listed is skipped after
        ' its text has been computed.
        Dim v() As ListViewItem = lstTools.Items.Find(sKey, True)
        If v.Length > 0 Then Exit Sub

        ' The first column holds only icon 12 from the shared image list; the subitems fill the
        ' number, identifier, part and description columns in that order.
        oItem = lstTools.Items.Add("", 12)
        oItem.Name = sKey
        oItem.SubItems.Add(sNum)
        oItem.SubItems.Add(sIdent)
        oItem.SubItems.Add(sPart)
        oItem.SubItems.Add(sDesc)
        oItem.Tag = sKey

    End Sub


    Private Sub AdjustColumns()

        lstTools.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

    End Sub

    Private Sub lstTools_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstTools.DoubleClick

        RaiseEvent DblClickItem(Me, New DblClickItemEventArgs(EntityStringToNumber(CStr(lstTools.FocusedItem.Tag))))

    End Sub

    Public Function IsToolSelected() As Boolean
        ' True when an item has focus or when the list holds exactly one item, matching the
        ' fallback SelectedTool uses.
        Return If(lstTools.FocusedItem Is Nothing _
            AndAlso lstTools.Items.Count <> 1, False, True)
    End Function

    Public Function SelectedTool() As Long
        ' Returns the focused item's id, otherwise the only item's id when exactly one is listed,
        ' otherwise 0.
        Return If(lstTools.FocusedItem IsNot Nothing _
            , EntityStringToNumber(CStr(lstTools.FocusedItem.Tag)) _
            , If(lstTools.Items.Count = 1,
                EntityStringToNumber(CStr(lstTools.Items(0).Tag)), 0))

    End Function

    Private Sub DoItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lstTools.ItemSelectionChanged

        If e.IsSelected Then
            ' Only selections notify StpData; the matching deselection events are ignored.
            oStp.NotifyFocusOnTool(Me, EntityStringToNumber(CStr(e.Item.Tag)))
        End If
    End Sub

    Public NotInheritable Class DblClickItemEventArgs
        Inherits System.EventArgs
        Public nId As Long

        Public Sub New(ByRef nId As Long)
            MyBase.New()
            Me.nId = nId
        End Sub
    End Class
End Class
