' Lists the tolerances of the executable that the shared `StpData` is focused on, rebuilding when
' a `FocusOn` event arrives. When hidden, it only records an executable focus change and rebuilds
' once it becomes visible again. Each row is keyed and tagged with "#id", so selection,
' double-click and evaluation can turn it back into an id. Selecting a row sends a tolerance focus
' to `StpData`, and `EvaluateTols` colors each row by its probe-result grade. `Initialize` must
' run before any data call.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.Drawing.ToolboxBitmap(GetType(CtlToleranceList), "CtlToleranceList.ToolboxBitmap")> _
Partial Public Class CtlToleranceList
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Set by `Initialize`; its `FocusOn` event drives `DoFocusOn`.
    ''' </summary>
    Private WithEvents oStp As StpData
    ''' <summary>
    ''' `NeedsFocusUpdate` and `LastFocusType` together hold a refresh deferred while the control
    ''' was hidden.
    ''' </summary>
    Private NeedsFocusUpdate As Boolean
    Private LastFocusType As StpData.FocusOnType
    ''' <summary>
    ''' Created on first use in `EvaluateTols` and reused after that.
    ''' </summary>
    Private boldFont As Font

    Public Event DblClickItem As DblClickItemEventHandler

    '*******************************************************************************
    '* Sub DoVisibleChanged
    '* Purpose: To refresh the control's data when it gets made visible, but no
    '* applicable focus change event happened to trigger an update while it was hidden
    Private Sub DoVisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Only a pending refresh runs when the control becomes visible; hiding it does nothing.
        If DirectCast(sender, UserControl).Visible AndAlso NeedsFocusUpdate Then
            RefreshFocusItem(LastFocusType)
        End If
    End Sub

    '*******************************************************************************
    '* Sub DoFocusOn
    '* Purpose: FocusOn event handler
    Private Sub DoFocusOn(ByVal sender As Object, ByVal e As StpData.FocusOnEventArgs) Handles oStp.FocusOn
        ' Focus changes this control raised itself, from its own row selection, are ignored, so
        ' selecting a row does not rebuild the list.
        If sender.Equals(Me) Then Exit Sub
        RefreshFocusItem(e.on_type)
    End Sub

    Public Sub Initialize(ByRef data As StpData)
        oStp = data
        ' `InsertItem` picks its icon index from this image list.
        lstTols.SmallImageList = Icons.GetList()
        NeedsFocusUpdate = False
        LastFocusType = StpData.FocusOnType.Unknown
    End Sub

    ''' <summary>
    ''' The list is cleared first, so an id of 0 or missing data leaves it empty. Program structures
    ''' read the workplan tolerance list; anything else reads the working step's list.
    ''' </summary>
    Public Sub ShowExec(ByRef nId As Long)
        Dim nMax As Long, nIdx As Long, nTol As Long
        NeedsFocusUpdate = False
        ResetItems()
        If nId = 0 Or oStp Is Nothing Then Exit Sub

        If oStp.oFind.IsProgramStructure(nId) Then
            For nIdx = 0 To oStp.oTol.GetWorkplanToleranceCount(nId) - 1
                nTol = oStp.oTol.GetWorkplanToleranceNext(nId, nIdx)
                InsertItem(nTol)
            Next
        Else
            nMax = oStp.oTol.GetWorkingstepToleranceCount(nId)
            For nIdx = 0 To nMax - 1
                nTol = oStp.oTol.GetWorkingstepToleranceNext(nId, nIdx)
                InsertItem(nTol)
            Next
        End If
        AdjustColumns()
    End Sub

    '*******************************************************************************
    '* Sub RefreshFocusItem
    '* Purpose: Updates the control when the type of focus switches for the control
    Public Sub RefreshFocusItem(ByVal typ As StpData.FocusOnType)
        ' While hidden, only an executable focus is remembered and other types are dropped. While
        ' visible, an executable focus shows that executable's tolerances and any other type
        ' clears the list.
        If Me.Visible = False Then
            Select Case typ
                Case StpData.FocusOnType.Executable
                    'Flag the control for a focus change when the control is set back to visible
                    NeedsFocusUpdate = True
                    LastFocusType = typ
                Case Else
            End Select
        Else
            Select Case typ
                Case StpData.FocusOnType.Executable
                    ShowExec(oStp.FocusExec)
                Case Else
                    ShowExec(0)
            End Select
            NeedsFocusUpdate = False
            LastFocusType = StpData.FocusOnType.Unknown
        End If

    End Sub

    Public Sub ResetItems()

        lstTols.Items.Clear()

    End Sub

    ''' <summary>
    ''' Nothing is added without data, for an id of 0, or when a row named "#id" already exists. For
    ''' example, id 42 becomes "#42".
    ''' </summary>
    Public Sub InsertItem(ByRef nId As Long)
        Dim lv As ListViewItem
        Dim strId As String, strType As String
        If oStp Is Nothing Then Exit Sub
        If nId = 0 Then Exit Sub

        strId = "#" & nId
        ' Get tolerance type
        strType = oStp.oTol.GetToleranceType(nId)
        ' Verify it does not already exist
        If lstTols.Items.Find(strId, True).Length > 0 Then Exit Sub
        ' Datums
        Dim strDatums As String, nDat As Long, strDName As String
        strDatums = String.Empty
        ' Datum labels are joined with spaces, and maximum and least material condition add "(M)"
        ' and "(L)". Labels A and B, with B at maximum material, give "A B(M)".
        For nDat = 0 To oStp.oTol.GetToleranceDatumCount(nId) - 1
            If nDat > 0 Then
                strDatums = strDatums & " "
            End If
            strDatums = strDatums & oStp.oTol.GetToleranceDatumNextLabel(nId, nDat)
            strDName = oStp.oTol.GetToleranceDatumNextModifier(nId, nDat)
            If strDName = "Maximum material condition" Then
                strDatums = strDatums & "(M)"
            ElseIf strDName = "Least material condition" Then
                strDatums = strDatums & "(L)"
            ElseIf strDName = "Regardless of feature size" Then
                'nothing
            ElseIf strDName = "none" Then
                'nothing
            Else
                'nothing
            End If
        Next
        ' Value
        lv = lstTols.Items.Add("", Icons.GetIdxForTolType(strType))
        lv.Name = strId
        lv.SubItems.Add(strType)
        lv.SubItems.Add(Utilities.ToleranceValueOnlyAsString(oStp, nId))
        lv.SubItems.Add(strDatums)
        lv.SubItems.Add(strId)
        ' The "#id" tag is what `EvaluateTols`, the double-click handler and the selection handler
        ' parse back into an id.
        lv.Tag = strId
    End Sub

    ''' <summary>
    ''' Each row is evaluated again against probe results before its value column (sub-item 2) is
    ''' rewritten. Red, yellow and green grades get bold text in that color; any other grade sets
    ''' the font and color back to Nothing.
    ''' </summary>
    Public Sub EvaluateTols()
        Dim lv As ListViewItem, nId As Long
        ' Create a bold font to use when the tolerance is out of spec
        If boldFont Is Nothing Then boldFont = New Font(Font, FontStyle.Bold)
        For Each lv In lstTols.Items
            nId = Utilities.EntityStringToNumber(CType(lv.Tag, String))
            oStp.oTol.EvaluateToleranceUsingProbeResults(nId)
            lv.SubItems(2).Text = Utilities.ToleranceValueOnlyAsString(oStp, nId)
            Select Case oStp.oTol.GetToleranceGrade(nId)
                Case "tolerance red"
                    lv.Font = boldFont
                    lv.ForeColor = Color.Red
                Case "tolerance yellow"
                    lv.Font = boldFont
                    lv.ForeColor = Color.Yellow
                Case "tolerance green"
                    lv.Font = boldFont
                    lv.ForeColor = Color.Green
                Case Else
                    lv.Font = Nothing
                    lv.ForeColor = CType(Nothing, Color)
            End Select
        Next
        AdjustColumns()
    End Sub

    Public Sub AdjustColumns()
        ' Sizes each column to its header text.
        lstTols.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub


    Private Sub lstTols_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstTols.DoubleClick
        ' The id comes from the focused row's tag.
        RaiseEvent DblClickItem(Me, New DblClickItemEventArgs(Utilities.EntityStringToNumber(CType(lstTols.FocusedItem.Tag, String))))
    End Sub

    Private Sub DoItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lstTols.ItemSelectionChanged
        ' Only a selection, not a deselection, is sent to `StpData`, with `Me` as sender so that
        ' `DoFocusOn` skips the echo.
        If e.IsSelected Then
            oStp.NotifyFocusOnTolerance(Me, Utilities.EntityStringToNumber(CType(e.Item.Tag, String)))
        End If
    End Sub

    Public Delegate Sub DblClickItemEventHandler(ByVal Sender As System.Object, ByVal e As DblClickItemEventArgs)
    Public NotInheritable Class DblClickItemEventArgs
        Inherits System.EventArgs
        ''' <summary>
        ''' Set from the double-clicked row's tag.
        ''' </summary>
        Public nId As Long
        Public Sub New(ByRef nId As Long)
            MyBase.New()
            Me.nId = nId
        End Sub
    End Class
End Class
