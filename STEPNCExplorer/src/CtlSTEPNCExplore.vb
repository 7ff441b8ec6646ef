' Declares the fields, color constants and public events of a Windows Forms user control built
' around a WithEvents StpData object, along with its constructor and disposal. The constructor
' runs the designer's InitializeComponent. Dispose releases the designer's component container
' before handing off to the base control.
Option Strict On
Option Explicit On

Imports System.Threading
Imports System.Collections.Generic
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.ComTypes
Imports STEPCodeNET
Imports STEPNCLib
Imports TreeViewMS
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class CtlSTEPNCExplore
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblView As System.Windows.Forms.Label
    Friend WithEvents chkSim As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses elsewhere in the class can react to events
    ''' raised by this data object.
    ''' </summary>
    Dim WithEvents oStp As StpData
    Dim bRun As Boolean
    Dim bSuppressFaceUpdate As Boolean

    Dim bWorkplanPreview As Boolean = False

    ''' <summary>
    ''' The last face, edge and body ids all start at zero.
    ''' </summary>
    Dim nLastFace As Long = 0
    Dim nLastEdge As Long = 0
    Dim nLastBody As Long = 0

    Dim blinkstate As Boolean

    Dim blinkfaces As Queue(Of Integer)

    Dim nWP_asis As Long
    Dim nWP_tobe As Long
    Dim nWP_delta As Long
    Dim nWP_fixture As Long
    Dim nWP_compenate As Long
    Dim nWP_other As Long

    Dim nSimWaiting As Long
    Dim WorkerThreads As List(Of BackgroundWorker)

    Public StatusLabel As ToolStripItem

    ' Indicative colors
    Const COLOR_WS_FACE As Integer = 255
    ''' <summary>
    ''' Colors are stored as packed integers, and only some carry a comment naming the color.
    ''' </summary>
    Const COLOR_DATUM_A As Integer = 16747520  'orange
    Const COLOR_DATUM_B As Integer = 3329330   'green
    Const COLOR_DATUM_C As Integer = 12583104
    Const COLOR_DATUM_D As Integer = 2003199
    Const COLOR_DATUM_E As Integer = 15787660
    Const COLOR_DATUM_F As Integer = 8388564
    Const COLOR_DATUM_G As Integer = 16738740  'pink
    Const COLOR_TOL_UNKNOWN As Integer = 3394764
    Const COLOR_TOL_GOOD As Integer = 65280  'green
    Const COLOR_TOL_BAD As Integer = 16711680 'red
    Const COLOR_TOL_MIXED As Integer = 16776960   'yellow

    Const OverDrivePoint As Double = 0.5
    Const OverDriveMultiplier As Integer = 5

    Public Event ViewModeChanged As ViewModeChangedEventHandler
    Public Event PositionChanged As PositionChangedEventHandler
    Public Event PositionUnknown As PositionUnknownEventHandler

    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call, and only if the
        ' designer created a container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base cleanup runs on every path.
        MyBase.Dispose(disposing)
    End Sub
End Class
