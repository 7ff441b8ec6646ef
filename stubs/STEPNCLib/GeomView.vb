' Stand-in for the STEP-NC engine's 3D view control (STEPNCLib.GeomView), a renderer that is not in
' the tree and is not rebuilt here: a UserControl that paints a blank area, keeps the values set on
' its properties, answers 0/False/empty to geometry questions and raises no pick by itself.
' Only the members the program calls; see README.md ("Stand-ins").
Imports System.Windows.Forms

''' <summary>
''' Each property only stores its value in a private field and returns it unchanged, so a setting
''' like MouseMode or Zoom changes no drawing. Methods with ByRef outputs, such as GetBBox,
''' GetCurrentPos and GetProductPlacement, leave the caller's variables as they were passed.
''' AddSGBox returns Nothing, and none of PickFace, PickEdge, PickShape, ToolMoved or NotifyMessage
''' is ever raised here. The shared select modes OR MouseMeasure (130) with one select bit, so
''' SelectFaceMode is 130 Or 16 = 146, the same value as MODE_PICK_FACE, while mmSelectAny is 130 Or
''' 4 Or 8 Or 16 = 158.
''' </summary>
Public Class GeomView
    Inherits UserControl

    Public Enum DisplayModeValue
        Normal = 0
        Solid = 1
    End Enum

    Public Enum ToolModeValue
        STEP_NC_TOOL = 0
        STEP_NC_MACHINE = 1
    End Enum

    ' Bit flags: the program combines MouseMeasure with the Select bits and uses the literals 17, 33, 146.
    <Flags()> Public Enum MouseModeValue
        pointer = 0
        MouseOrbit = 17
        MODE_ROTATE = 17
        Rotatate = 17
        sdaiZmRotate = 17
        CTL_MOUSE_VIEW_ROTATE = 17
        mvOrbit = 17
        OrbitMode = 17
        eVTRotate = 17
        RotateMode = 17
        MousePan = 33
        MODE_PAN = 33
        Pan = 33
        sdaiZmPan = 33
        CTL_MOUSE_VIEW_PAN = 33
        mvPan = 33
        PanMode = 33
        eVTPan = 33
        MouseMeasure = 130
        MouseSelectBody = 4
        MouseSelectEdge = 8
        MouseSelectFace = 16
        MODE_PICK_FACE = 146
        Pick_Face = 146
        sdaiZmPickElement = 146
        CTL_MOUSE_FACE_SELECT = 146
        mvSelectFace = 146
        mmPickFace = 146
        SelectMode = 146
        eVMPickFace = 146
        MouseToolMove = 65
        mmSelectAny = 158
    End Enum

    Public Shared ReadOnly RotateMode As MouseModeValue = MouseModeValue.MouseOrbit
    Public Shared ReadOnly PanMode As MouseModeValue = MouseModeValue.MousePan
    Public Shared ReadOnly SelectShapeMode As MouseModeValue = MouseModeValue.MouseMeasure Or MouseModeValue.MouseSelectBody
    Public Shared ReadOnly SelectFaceMode As MouseModeValue = MouseModeValue.MouseMeasure Or MouseModeValue.MouseSelectFace
    Public Shared ReadOnly SelectEdgeMode As MouseModeValue = MouseModeValue.MouseMeasure Or MouseModeValue.MouseSelectEdge
    Public Shared ReadOnly MovingToolMode As MouseModeValue = MouseModeValue.MouseToolMove

    Public Class PickGeomEventArgs
        Inherits EventArgs
        Private ReadOnly m_eid As Long
        Private ReadOnly m_x, m_y, m_z As Double
        Public Sub New(eid As Long, x As Double, y As Double, z As Double)
            m_eid = eid : m_x = x : m_y = y : m_z = z
        End Sub
        Public ReadOnly Property eid As Long
            Get
                Return m_eid
            End Get
        End Property
        Public ReadOnly Property x As Double
            Get
                Return m_x
            End Get
        End Property
        Public ReadOnly Property y As Double
            Get
                Return m_y
            End Get
        End Property
        Public ReadOnly Property z As Double
            Get
                Return m_z
            End Get
        End Property
    End Class

    Public Class NotifyMessageEventArgs
        Inherits EventArgs
        Private ReadOnly m_message As String
        Public Sub New(message As String)
            m_message = message
        End Sub
        Public ReadOnly Property message As String
            Get
                Return m_message
            End Get
        End Property
    End Class

    Public Class SGShell
    End Class

    Public Delegate Sub PickHandler(sender As Object, e As PickGeomEventArgs)

    Public Event PickFace As PickHandler
    Public Event PickEdge As PickHandler
    Public Event PickShape As PickHandler
    Public Event ToolMoved As EventHandler
    Public Event NotifyMessage(sender As Object, e As NotifyMessageEventArgs)

    Public Function AddSGBox(ByVal x_min As Double, ByVal x_max As Double, ByVal y_min As Double, ByVal y_max As Double, ByVal z_min As Double, ByVal z_max As Double, ByVal previewGeom As GeomView.SGShell) As GeomView.SGShell
        Return Nothing
    End Function

    Public Sub AddToSelection(ByVal face As Long)
    End Sub

    Public Sub CenterToolPosition()
    End Sub

    Public Sub ClearSelection()
    End Sub

    Public Sub ColorInstance(ByVal face_id As Long, ByVal color_hilite_face As Integer)
    End Sub

    Public Sub DefaultColor(ByVal face_id As Long, ByVal p2 As Boolean)
    End Sub

    Public Sub DefaultTransparentAll()
    End Sub

    Public Sub DeleteSGShell(ByVal previewGeom As GeomView.SGShell)
    End Sub

    Public Sub DisplayAllAnnotations(ByVal p1 As Boolean)
    End Sub

    Private m_DisplayBack As Boolean
    Public Property DisplayBack As Boolean
        Get
            Return m_DisplayBack
        End Get
        Set(value As Boolean)
            m_DisplayBack = value
        End Set
    End Property

    Private m_DisplayInProcessShell As Boolean
    Public Property DisplayInProcessShell As Boolean
        Get
            Return m_DisplayInProcessShell
        End Get
        Set(value As Boolean)
            m_DisplayInProcessShell = value
        End Set
    End Property

    Public Sub DisplayInstance(ByVal draughting_id As Long, ByVal yn As Boolean)
    End Sub

    Private m_DisplayMode As GeomView.DisplayModeValue
    Public Property DisplayMode As GeomView.DisplayModeValue
        Get
            Return m_DisplayMode
        End Get
        Set(value As GeomView.DisplayModeValue)
            m_DisplayMode = value
        End Set
    End Property

    Private m_DisplayPlanes As Boolean
    Public Property DisplayPlanes As Boolean
        Get
            Return m_DisplayPlanes
        End Get
        Set(value As Boolean)
            m_DisplayPlanes = value
        End Set
    End Property

    Public Sub DisplayProductVoxel(ByVal id As Long, ByVal voxelRes As Double)
    End Sub

    Public Sub DisplayToolpath(ByVal id As Long)
    End Sub

    Public Sub DisplayToolpaths(ByVal p1 As Boolean)
    End Sub

    Public Sub DisplayTransparent(ByVal nWP_other As Long, ByVal bTrans As Boolean)
    End Sub

    Private m_DisplayVoxel As Boolean
    Public Property DisplayVoxel As Boolean
        Get
            Return m_DisplayVoxel
        End Get
        Set(value As Boolean)
            m_DisplayVoxel = value
        End Set
    End Property

    Public Sub DisplayWorkingShell(ByVal id As Long)
    End Sub

    Public Sub DisplayWPToolpath(ByVal wpid As Long)
    End Sub

    Public Sub execSequence(ByVal p1 As Integer)
    End Sub

    Public Function GetAxisCount() As Long
        Return 0
    End Function

    Public Function GetAxisMax(ByVal i As Long) As Double
        Return 0
    End Function

    Public Function getAxisMin(ByVal i As Long) As Double
        Return 0
    End Function

    Public Function GetAxisName(ByVal i As Long) As String
        Return ""
    End Function

    Public Function GetAxisValue(ByVal i As Long) As Double
        Return 0
    End Function

    Public Sub GetBBox(ByVal exewtbID As Long, ByRef p_minx As Double, ByRef p_maxx As Double, ByRef p_miny As Double, ByRef p_maxy As Double, ByRef p_minz As Double, ByRef p_maxz As Double)
    End Sub

    Public Function GetCurrentContactState() As Long
        Return 0
    End Function

    Public Sub GetCurrentPos(ByRef exec As Long, ByRef t As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double, ByRef i As Double, ByRef j As Double, ByRef k As Double, ByRef feed As Double, ByRef baseFeed As Double, ByRef spindle As Double)
    End Sub

    Public Sub GetCurrentPos(ByRef exec As Long, ByRef x As Double, ByRef y As Double, ByRef z As Double, ByRef i As Double, ByRef j As Double, ByRef k As Double, ByRef feed As Double, ByRef rate As Double, ByRef spindle As Double, ByRef opx As Double, ByRef opy As Double, ByRef opz As Double)
    End Sub

    Public Sub GetCurrentPosSetup(ByRef dX As Double, ByRef dY As Double, ByRef dZ As Double, ByRef dI As Double, ByRef dJ As Double, ByRef dK As Double)
    End Sub

    Public Function GetCurrentToolpath() As Long
        Return 0
    End Function

    Public Function GetCurrentToolpathParam() As Double
        Return 0
    End Function

    Public Function GetMachineClassification(ByVal procstate As String) As Long
        Return 0
    End Function

    Public Function GetMachineDescription(ByVal getMachineMode As String) As String
        Return ""
    End Function

    Public Function GetMachineMode() As String
        Return ""
    End Function

    Public Function GetMachineModeCount() As Long
        Return 0
    End Function

    Public Function GetMachineModeDescription(ByVal m As Long) As String
        Return ""
    End Function

    Public Function GetMachineModeItem(ByVal m As Long) As String
        Return ""
    End Function

    Public Function GetMaxT() As Double
        Return 0
    End Function

    Public Sub GetProductPlacement(ByVal product As Long, ByRef locX As Double, ByRef locY As Double, ByRef locZ As Double, ByRef dirZX As Double, ByRef dirZY As Double, ByRef dirZZ As Double, ByRef dirXX As Double, ByRef dirXY As Double, ByRef dirXZ As Double)
    End Sub

    Public Function GetSequenceCount() As Long
        Return 0
    End Function

    Public Function GetSequenceName(ByVal n As Long) As String
        Return ""
    End Function

    Public Sub GetToBeTransform(ByVal matrix() As Double)
    End Sub

    Public Sub GetToolpathBBox(ByVal nId As Long, ByRef p_minx As Double, ByRef p_maxx As Double, ByRef p_miny As Double, ByRef p_maxy As Double, ByRef p_minz As Double, ByRef p_maxz As Double)
    End Sub

    Public Sub GetWorkpieceOffset(ByRef x1 As Double, ByRef y1 As Double, ByRef z1 As Double, ByRef wpinc As Double)
    End Sub

    Public Sub HideAllProducts()
    End Sub

    Public Sub HideAllProductVoxels()
    End Sub

    Public Sub HideSelected()
    End Sub

    Public Sub HideToolpaths()
    End Sub

    Public Sub HideWorkingShells()
    End Sub

    Public Sub InProcessDump()
    End Sub

    Public Sub InProcessInit()
    End Sub

    Public Sub InProcessNibble()
    End Sub

    Public Sub InProcessSave(ByVal p1 As String)
    End Sub

    Public Sub InProcessSaveSTL(ByVal p1 As String, ByVal p2 As Boolean)
    End Sub

    Public Function InProcessSweep() As Boolean
        Return False
    End Function

    Private m_InterferenceChecking As Boolean
    Public Property InterferenceChecking As Boolean
        Get
            Return m_InterferenceChecking
        End Get
        Set(value As Boolean)
            m_InterferenceChecking = value
        End Set
    End Property

    Public Sub InvalidateToolpaths()
    End Sub

    Public Function IsInstanceRendered(ByVal id As Long) As Boolean
        Return False
    End Function

    Public Sub LoadSTEPFile(ByVal strFile As String)
    End Sub

    Private m_MachineDrawExtra As Boolean
    Public Property MachineDrawExtra As Boolean
        Get
            Return m_MachineDrawExtra
        End Get
        Set(value As Boolean)
            m_MachineDrawExtra = value
        End Set
    End Property

    Private m_MouseMode As GeomView.MouseModeValue
    Public Property MouseMode As GeomView.MouseModeValue
        Get
            Return m_MouseMode
        End Get
        Set(value As GeomView.MouseModeValue)
            m_MouseMode = value
        End Set
    End Property

    Public Function MoveToolFwd() As Boolean
        Return False
    End Function

    Public Sub MoveToolFwdWithTolerance(ByVal unit As Double)
    End Sub

    Private m_Perspective As Boolean
    Public Property Perspective As Boolean
        Get
            Return m_Perspective
        End Get
        Set(value As Boolean)
            m_Perspective = value
        End Set
    End Property

    Public Sub Reload()
    End Sub

    Public Sub RenderInstance(ByVal rawpiece As Long)
    End Sub

    Public Sub Reset()
    End Sub

    Public Sub SaveJSONState(ByVal p1 As String)
    End Sub

    Public Sub SetActiveTechnology(ByVal t As Long)
    End Sub

    Public Sub SetActiveWorkingStep(ByVal id As Long)
    End Sub

    Public Sub SetAllPMIVisible(ByVal p1 As Boolean)
    End Sub

    Public Sub SetAxisValue(ByVal p1 As Integer, ByVal p2 As Decimal)
    End Sub

    Public Sub SetMachineMode(ByVal p1 As String)
    End Sub

    Public Sub SetT(ByVal viewt As Double)
    End Sub

    Public Sub SetToolLength(ByVal tool_id As Long, ByVal dLenPrevious As Double)
    End Sub

    Public Sub SetToolpathT(ByVal wp As Long, ByVal tp As Double)
    End Sub

    Public Sub SetToolPos(ByVal x As Double, ByVal y As Double, ByVal z As Double)
    End Sub

    Public Sub SetView(ByVal p1 As Integer, ByVal p2 As Integer, ByVal p3 As Integer, ByVal p4 As Double, ByVal p5 As Double, ByVal p6 As Double, ByVal p7 As Double, ByVal p8 As Double, ByVal p9 As Double, ByVal dZoom As Double)
    End Sub

    Public Sub SetWorkpieceOffset(ByVal p1 As Decimal, ByVal p2 As Decimal, ByVal p3 As Decimal)
    End Sub

    Public Sub ShowAll()
    End Sub

    Public Sub SimulateToToolpathT(ByVal wp As Long, ByVal tp As Double)
    End Sub

    Public Function SolveToolpathT(ByVal wp As Long, ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal bx As Double, ByVal bn As Double) As Double
        Return 0
    End Function

    Public Sub StopBackgroundJobs()
    End Sub

    Private m_ToolMode As GeomView.ToolModeValue
    Public Property ToolMode As GeomView.ToolModeValue
        Get
            Return m_ToolMode
        End Get
        Set(value As GeomView.ToolModeValue)
            m_ToolMode = value
        End Set
    End Property

    Public Sub TransformToSetupWCS(ByVal x As Double, ByVal y As Double, ByVal z As Double)
    End Sub

    Private m_TransparentInProcessShell As Boolean
    Public Property TransparentInProcessShell As Boolean
        Get
            Return m_TransparentInProcessShell
        End Get
        Set(value As Boolean)
            m_TransparentInProcessShell = value
        End Set
    End Property

    Public Sub TransparentSelected()
    End Sub

    Private m_Wireframe As Boolean
    Public Property Wireframe As Boolean
        Get
            Return m_Wireframe
        End Get
        Set(value As Boolean)
            m_Wireframe = value
        End Set
    End Property

    Private m_Zoom As Double
    Public Property Zoom As Double
        Get
            Return m_Zoom
        End Get
        Set(value As Double)
            m_Zoom = value
        End Set
    End Property

    Public Sub ZoomAll()
    End Sub

End Class
