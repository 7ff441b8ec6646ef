' Provides a combo box of tools, shown as type, identifier and, when known, diameter, that can be
' read or set by tool id. Initialize stores the data object and clears both the items and every
' match flag. LoadTools then fills the box with all tools, and LoadToolsCompatibleWith fills it
' with the tools the data layer finds similar to a base tool under the current match flags. Each
' entry is a StpListObject, whose ToString supplies the shown text and whose nID backs
' SelectedTool. Initialize must run before either loader, because both loaders dereference oStp.
Option Strict Off
Option Explicit On

Public Class CtlToolPick
	Inherits System.Windows.Forms.ComboBox

	'******************************************************************************
	'* Member variables

	Private oStp As StpData
    ''' <summary>
    ''' These flags are read only by LoadToolsCompatibleWith, so they must be set before it is
    ''' called.
    ''' </summary>
    Private _MatchType as Boolean
    Private _MatchDiam as Boolean
    Private _MatchLen as Boolean
    Private _MatchRadius as Boolean
    Private _MatchFluteCnt as Boolean
    Private _MatchManuf as Boolean

	'******************************************************************************
	'* Configuration

    Public Property MatchType() As Boolean
		Get
            Return _MatchType
        End Get
		Set(ByVal value As Boolean)
            _MatchType = value
        End Set
    End Property

    Public Property MatchDiam() As Boolean
		Get
            Return _MatchDiam
        End Get
		Set(ByVal value As Boolean)
            _MatchDiam = value
        End Set
    End Property


    Public Property MatchLen() As Boolean
		Get
            Return _MatchLen
        End Get
		Set(ByVal value As Boolean)
            _MatchLen = value
        End Set
    End Property


    Public Property MatchRadius() As Boolean
		Get
            Return _MatchRadius
        End Get
		Set(ByVal value As Boolean)
            _MatchRadius = value
        End Set
    End Property


    Public Property MatchFluteCnt() As Boolean
		Get
            Return _MatchFluteCnt
        End Get
		Set(ByVal value As Boolean)
            _MatchFluteCnt = value
        End Set
    End Property


    Public Property MatchManuf() As Boolean
		Get
            Return _MatchManuf
        End Get
		Set(ByVal value As Boolean)
            _MatchManuf = value
        End Set
    End Property

    ''' <summary>
    ''' Reads 0 when nothing is selected. Setting it selects the first entry with that id and leaves
    ''' the selection unchanged when no entry matches.
    ''' </summary>
    Public Property SelectedTool() As Long
		Get
			If SelectedItem Is Nothing Then
				Return 0
			Else
				Return DirectCast(SelectedItem, StpListObject).nID
			End If
		End Get
        Set(ByVal value As Long)
            Dim o As Object
			For Each o In Items
                ' Every entry this class adds is a StpListObject, which this DirectCast and the
                ' getter's DirectCast both require.
                If DirectCast(o, StpListObject).nID = value Then
                    SelectedItem = o
                    Exit Property
                End If
            Next
			
		End Set
    End Property

	'******************************************************************************
	'* Public interface

	Public Sub Initialize(ByVal stp As StpData)
		
		oStp = stp
		
		Items.Clear()
		
		MatchType = False
		MatchDiam = False
		MatchLen = False
		MatchRadius = False
		MatchFluteCnt = False
		MatchManuf = False
		
	End Sub
	
	Public Sub LoadTools()
						
		Items.Clear()
						
		Dim oItem As System.Windows.Forms.TreeNode
		Dim n As Long
		Dim nOrd As Long = 0
		oItem = Nothing
		
		' Tools are read by ordinal from 0 to count-1; AddListTool skips any returned id of 0.
		For nOrd = 0 To oStp.oFind.GetToolAllCount - 1
			n = oStp.oFind.GetToolAllNext(nOrd)
			AddListTool(n)
		Next
		
	End Sub
	
	Public Sub LoadToolsCompatibleWith(ByVal baseID As Long)
		
		Items.Clear()
		
		Dim n As Long
		Dim nOrd As Long = 0
		
        ' CLng of a Boolean gives -1 for True and 0 for False, so each flag is passed as -1 or 0.
        ' The count is evaluated once as the loop bound, and each ordinal is then fetched for the
        ' same baseID.
        For nOrd = 0 To oStp.oFind.GetToolAllSimilarCount(baseID, CLng(MatchType), CLng(MatchDiam), CLng(MatchLen), CLng(MatchRadius), CLng(MatchFluteCnt), CLng(MatchManuf)) - 1
            n = oStp.oFind.GetToolAllSimilarNext(baseID, nOrd)
            AddListTool(n)
        Next
		
	End Sub
	
    Private Class StpListObject
        Public nID As Long
        Public sName As String

        Public Sub New(ByVal id As Long, ByVal Nm As String)
            nID = id
            sName = Nm
        End Sub

        ''' <summary>
        ''' The combo box shows an item through ToString, so this returns the display text built by
        ''' AddListTool.
        ''' </summary>
        Public Overloads Overrides Function ToString() As String
            Return sName
        End Function
    End Class
	
	Private Sub AddListTool(ByVal id As Long)
		Dim s As String
		Dim bHasDiam As Boolean
		If id <> 0 Then
			Dim d As Double = oStp.oFind.GetToolDiameter (id, bHasDiam)
			s = oStp.oFind.GetToolType(id) & " - " & oStp.oFind.GetToolIdentifier(id)
            ' The diameter is added only when the lookup reports it valid, so a diameter of 12.5
            ' appends " (12.5 dia)" in current-culture number format.
            If bHasDiam Then s &= String.Format(" ({0} dia)", d)
            Items.Add(New StpListObject(id, s))
		End If
    End Sub
End Class
