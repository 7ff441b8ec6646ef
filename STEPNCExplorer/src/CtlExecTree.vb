' Declares the designer-generated half of a tree user control: WithEvents fields for a tooltip and
' several menu items, public events for selection, delete-refresh and tree-showing notifications,
' and private state for fonts, colors, a context node, the last tooltip node and drag hover. A
' Win32 SendMessage import with vertical-scroll constants allows line-by-line scrolling of a
' window.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class CtlExecTree
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Tips As System.Windows.Forms.ToolTip
    Friend WithEvents tb_merge_next As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tb_merge_all As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pop_edit_execparts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pop_edit_exectool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pop_import_workplan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tb_new_selective As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pop_raw_create As System.Windows.Forms.ToolStripMenuItem

    Public ShowNCFuncs As Boolean

    Public Event SelectNone As SelectNoneEventHandler
    Public Event SelectProject As SelectProjectEventHandler
    Public Event SelectExec As SelectExecEventHandler

    Public Event DeleteRefresh As DeleteRefreshEventHandler
    Public Event ShowingTree As ShowingTreeEventHandler

    Private bUpdating As Boolean
    Private ContextNode As TreeNode
    Private LinkFont, LinkBoldFont As Font
    Private LinkColor, LinkDisabledColor As Color
    Private BoldFont As Font
    Private DisabledColor As Color = SystemColors.GrayText
    Private NeedsFocusUpdate As Boolean

    Private LastFocusType As StpData.FocusOnType
    Private LastTipNode As TreeNode
    Private bEditable As Boolean

    Private ddHoverNode As TreeNode
    Private ddOrigBack As Color
    Private ddOrigFore As Color
    Private ddScrollDirection As Integer

    ''' <summary>
    ''' Sending WM_VSCROLL with SB_LINEUP or SB_LINEDOWN as wParam scrolls the target window's
    ''' content by one line.
    ''' </summary>
    Private Declare Ansi Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As Object) As Integer
    Private Const WM_VSCROLL As Integer = &H115
    Private Const SB_LINEUP As Integer = 0
    Private Const SB_LINEDOWN As Integer = 1

    ''' <summary>
    ''' InitializeComponent must run first so the WithEvents fields exist before any handler uses
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components can be Nothing, and when disposing is False (finalizer path) managed objects
        ' must not be touched.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in every case, releasing the control's own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
