' Drop-down list for choosing a workpiece of a STEP-NC model by its ID. Each entry wraps the ID
' together with a label built from its kind and name, and SelectedWorkpiece maps between the
' selection and that ID. Initialize stores the model and empties the list. LoadWorkpieces needs
' that model and rebuilds the list in a fixed order: main workpiece, main rawpiece, ordinary
' workpieces, fixtures, then tools.
Imports System.Windows.Forms
Imports STEPNCLib

Public Class CtlWorkpiecePick
    Inherits ComboBox

    ' local class containing objects/names to put instance data structures
    ' (ID + Name string)  in the combobox list
    Private Class StpListObject
        Public nID As Long
        Public sName As String
        Public Sub New(ByVal id As Long, ByVal nm As String)
            nID = id
            sName = nm
        End Sub
        Public Overrides Function ToString() As String
            Return sName
        End Function
    End Class

    Dim oStp As StpData

    Public Property SelectedWorkpiece() As Long
        Get
            ' No selection reads as 0, the same value used throughout for no workpiece.
            If SelectedItem Is Nothing Then
                Return 0
            End If
            Return CType(SelectedItem, StpListObject).nID
        End Get
        Set(ByVal value As Long)
            ' Selects the first entry with a matching ID. An ID not in the list leaves the current
            ' selection unchanged.
            For Each itm In Items
                If CType(itm, StpListObject).nID = value Then
                    SelectedItem = itm
                    Exit Property
                End If
            Next
        End Set
    End Property

    Public Sub Initialize(ByVal stp As StpData)
        oStp = stp
        Items.Clear()
    End Sub
    ' load additional workpiece as defined by find_next
    Public Sub LoadWorkpieces()

        Dim n As TreeNode
        Dim i, nWP, nMain, nRaw As Long

        ' load option to go to top level model
        Items.Clear()

        nMain = oStp.oFind.GetWorkpieceToBeOfMain
        nRaw = oStp.oFind.GetWorkpieceAsIsOfMain
        AddListWorkpiece(nMain, "Main Workpiece", oStp.oFind.GetWorkpieceName(nMain))
        AddListWorkpiece(nRaw, "Main Rawpiece", oStp.oFind.GetWorkpieceName(nRaw))

        ' look for any other workpieces, first those that are not fixures
        n = Nothing
        ' Three passes over all workpieces group the list by type. The main workpiece and rawpiece
        ' are skipped in each pass, so they appear only at the top.
        For i = 0 To oStp.oFind.GetWorkpieceCount - 1
            nWP = oStp.oFind.GetWorkpieceNext(i)
            If nWP = nMain Or nWP = nRaw Then
                Continue For
            End If

            Select Case oStp.oFind.GetWorkpieceType(nWP)
                ' The empty tool and fixture arms leave those types for the later passes.
                Case "tool"
                Case "fixture"
                Case Else
                    AddListWorkpiece(nWP, "Workpiece", oStp.oFind.GetWorkpieceName(nWP))
            End Select
        Next

        ' look for fixtures
        n = Nothing
        For i = 0 To oStp.oFind.GetWorkpieceCount - 1
            nWP = oStp.oFind.GetWorkpieceNext(i)
            If nWP = nMain Or nWP = nRaw Then
                Continue For
            End If

            Select Case oStp.oFind.GetWorkpieceType(nWP)
                Case "fixture"
                    AddListWorkpiece(nWP, "Fixture", oStp.oFind.GetWorkpieceName(nWP))
            End Select
        Next

        ' look for tools
        n = Nothing
        For i = 0 To oStp.oFind.GetWorkpieceCount - 1
            nWP = oStp.oFind.GetWorkpieceNext(i)
            If nWP = nMain Or nWP = nRaw Then
                Continue For
            End If

            Select Case oStp.oFind.GetWorkpieceType(nWP)
                Case "tool"
                    AddListWorkpiece(nWP, "Tool", oStp.oFind.GetWorkpieceName(nWP))
            End Select
        Next

    End Sub
    ' make a class to store object in
    Private Sub AddListWorkpiece(ByVal id As Long, ByVal typ As String, ByVal nm As String)
        ' An ID of 0, such as a model with no rawpiece, adds nothing. Otherwise the label joins
        ' type and name, so Tool and T1 give Tool - T1.
        If id = 0 Then
            Exit Sub
        End If

        Dim n As New StpListObject(id, typ & " - " & nm)
        Items.Add(n)
    End Sub

End Class
