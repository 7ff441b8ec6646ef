' Holds the session state for a STEP-NC design: an AptStepMaker that edits and saves designs, a
' Finder whose cursor walks a list of open designs, and the current file name, data and dirty
' flags. The Open, Save and Move methods keep all three in step, and each path that loads or
' switches a design clears the focus ids. The Notify methods are the one route by which views
' report edits. Most mark the session dirty through Changed, then raise their own event, and the
' focus methods raise FocusOn only when the focused id actually changes. Initialize must run
' before any other member, since Reset and most methods call into the finder and maker it creates.
Imports STEPNCLib
Imports System.Windows.Forms

Public Class StpData

    Public oApt As AptStepMaker
    Public oFind As Finder
    Public oTol As Tolerance
    Public oProcess As Process
    Public oSys As StepncSystem
    ''' <summary>
    ''' Ids of the item currently focused in each view, where 0 means nothing is focused; ClearFocus
    ''' and the Reload notifications reset them to 0.
    ''' </summary>
    Public FocusExec, FocusTolerance, FocusFeature, FocusWorkpiece, FocusTool As Long

    Public strFileName As String
    Public strISO13399Dir As String

    ''' <summary>
    ''' Dirty flag: set by Changed, cleared by each open and save path, and on refresh or design
    ''' switch taken from the finder's modified state for the current design.
    ''' </summary>
    Private bHasChanges As Boolean
    ''' <summary>
    ''' True once a design is loaded; Save, SaveAllModified, SaveSTRL and OpenRefresh do nothing
    ''' while it is False.
    ''' </summary>
    Private bHasData As Boolean

    ''' <summary>
    ''' Doubles as the file name of an unsaved project, which IsNewProject compares against.
    ''' </summary>
    Private Const NEW_PROJECT_NAME As String = "New Project"


    Public Sub Initialize()

        oApt = New AptStepMaker()
        oFind = New Finder()
        oTol = New Tolerance()
        oProcess = New Process()
        oSys = New STEPNCLib.StepncSystem()

        strISO13399Dir = String.Empty

        ' Reset calls into oFind and oApt, so it has to follow their creation.
        Reset()

    End Sub

    ''' <summary>
    ''' Returns to the no-design state: finder and maker emptied, name blank, all focus ids 0, both
    ''' flags False.
    ''' </summary>
    Public Sub Reset()
        oFind.Reset()
        oApt.Reset()
        strFileName = String.Empty

        ClearFocus()

        bHasData = False
        bHasChanges = False
    End Sub

    Public Sub ClearFocus()
        FocusExec = 0
        FocusTolerance = 0
        FocusFeature = 0
        FocusWorkpiece = 0
        FocusTool = 0
    End Sub

    ''' <summary>
    ''' The starting units come from the saved Metric setting, and SetDefaultUnits writes that same
    ''' value back.
    ''' </summary>
    Public Sub OpenNew()
        Reset()

        strFileName = NEW_PROJECT_NAME
        oApt.NewProject(strFileName)
        oFind.Open238(strFileName)

        bHasData = True
        bHasChanges = False

        If UserSettings.QueryBoolean("Settings", "Metric", False) Then
            SetDefaultUnits(Utilities.UnitType.UnitMM)
        Else
            SetDefaultUnits(Utilities.UnitType.UnitInch)
        End If

    End Sub

    ''' <summary>
    ''' Converts the input, writes it beside the source under the stpnc extension (e.g. part.stp
    ''' becomes part.stpnc), then opens that saved file in the finder, so maker and finder refer to
    ''' the same file.
    ''' </summary>
    Public Sub OpenAsAP224(ByVal strFile As String)
        oApt.Open224andMakeWorkingSteps(strFile)
        strFileName = System.IO.Path.ChangeExtension(strFile, "stpnc")
        oApt.SaveAsModules(strFileName)
        oFind.Open238(strFileName)

        ClearFocus()

        bHasData = True
        bHasChanges = False
    End Sub

    Public Sub OpenAsSTEPNC(ByVal strFile As String)

        oApt.Open238(strFile)
        oFind.Open238(strFile)
        ' Named only once opened, so a failed open leaves the design under its own name.
        strFileName = strFile

        ClearFocus()

        bHasData = True
        bHasChanges = False

    End Sub

    ''' <summary>
    ''' Reloads the design under the cursor; with no design loaded it returns before touching the
    ''' finder.
    ''' </summary>
    Public Sub OpenRefresh()
        If HasData() = False Then
            Exit Sub
        End If

        oFind.CursorRefreshDesign()

        ClearFocus()
        bHasData = True
        bHasChanges = CBool(oFind.CursorDesignModifiedAt(oFind.CursorDesignAt()))

    End Sub

    ''' <summary>
    ''' Called after the cursor moves, so the name and dirty flag follow the design now under the
    ''' cursor.
    ''' </summary>
    Public Sub ChangedDesign()

        strFileName = oFind.CursorDesignFileName()

        ClearFocus()
        bHasData = True
        bHasChanges = CBool(oFind.CursorDesignModifiedAt(oFind.CursorDesignAt()))

    End Sub

    Public Sub Save()
        If bHasData = False Then
            Exit Sub
        End If

        ' The output format is chosen from strFileName alone; for a format other than these two,
        ' nothing is written.
        Dim eFormat As Utilities.FileFormat = Utilities.GetFileFormat(strFileName)

        Select Case eFormat
            Case Utilities.FileFormat.P28XML
                oApt.SaveAsModules(strFileName)

            Case Utilities.FileFormat.P21TEXT
                oApt.SaveAsP21(strFileName)

        End Select

        bHasChanges = False

    End Sub

    ''' <summary>
    ''' Saves each design the finder marks as modified by moving the cursor onto it first, so the
    ''' maker writes that design under its own file name.
    ''' </summary>
    Public Sub SaveAllModified()
        Dim strFName As String
        Dim i As Long

        If bHasData = False Then
            Exit Sub
        End If

        ' Remembered so the cursor can be put back. E.g. with three designs, the cursor at 1 and
        ' designs 0 and 2 modified, the loop ends on 2 and the cursor is then returned to 1.
        Dim save_at As Long = oFind.CursorDesignAt()

        For i = 0 To oFind.CursorDesignCount() - 1
            If oFind.CursorDesignModifiedAt(i) Then
                oFind.CursorGoToDesignAt(i)
                strFName = oFind.CursorDesignFileName()

                Select Case Utilities.GetFileFormat(strFName)
                    Case Utilities.FileFormat.P28XML
                        oApt.SaveAsModules(strFName)

                    Case Utilities.FileFormat.P21TEXT
                        oApt.SaveAsP21(strFName)

                End Select
            End If
        Next

        If save_at <> oFind.CursorDesignAt() Then
            oFind.CursorGoToDesignAt(save_at)
        End If

        bHasChanges = False
    End Sub

    ''' <summary>
    ''' Same format dispatch as Save, but passes wp_id, ws_id, tp_id and pos through to the maker's
    ''' STRL save variants.
    ''' </summary>
    Public Sub SaveSTRL(ByVal wp_id As Long, ByVal ws_id As Long, ByVal tp_id As Long, ByVal pos As Double)
        If bHasData = False Then
            Exit Sub
        End If

        Dim eFormat As Utilities.FileFormat = Utilities.GetFileFormat(strFileName)

        Select Case eFormat
            Case Utilities.FileFormat.P28XML
                oApt.SaveAsModulesWithSTRL(strFileName, wp_id, ws_id, tp_id, pos)

            Case Utilities.FileFormat.P21TEXT
                oApt.SaveAsP21WithSTRL(strFileName, wp_id, ws_id, tp_id, pos)

        End Select

        bHasChanges = False
    End Sub

    Public Sub MoveBack()
        ' The finder reports cursor movement as a number, where 0 means no design lies in that
        ' direction.
        If oFind.CursorHasLeft() = 0 Then
            Exit Sub
        End If

        oFind.CursorGoLeft()

        ChangedDesign()
    End Sub

    Public Function HasBack() As Boolean
        If oFind Is Nothing Then
            Return False
        End If

        Return oFind.CursorHasLeft() <> 0
    End Function

    Public Sub MoveForward()

        If oFind.CursorHasRight() = 0 Then
            Exit Sub
        End If


        oFind.CursorGoRight()

        ChangedDesign()

    End Sub

    Public Function HasForward() As Boolean
        If oFind Is Nothing Then
            Return False
        End If

        Return oFind.CursorHasRight() <> 0
    End Function

    ''' <summary>
    ''' Indexes at or past the design count are ignored; otherwise the cursor jumps there and the
    ''' state follows the new design.
    ''' </summary>
    Public Sub MoveToItemAt(ByVal idx As Integer)
        If idx >= oFind.CursorDesignCount() Then
            Exit Sub
        End If

        oFind.CursorGoToDesignAt(idx)
        ChangedDesign()
    End Sub

    Public Function HasData() As Boolean
        Return bHasData
    End Function

    Public Function IsNewProject() As Boolean
        Return strFileName.Equals(NEW_PROJECT_NAME)
    End Function

    Public Function HasChanges() As Boolean
        Return bHasChanges
    End Function

    ''' <summary>
    ''' AnyChange is raised before the flag is set, so a handler that reads HasChanges during
    ''' AnyChange still sees the previous value.
    ''' </summary>
    Public Sub Changed()
        RaiseEvent AnyChange(Me)
        bHasChanges = True
    End Sub

    ''' <summary>
    ''' English units map to inches and French units to millimetres; if the maker reports neither,
    ''' the result is UnitUnknown.
    ''' </summary>
    Public Function GetActiveUnits() As Utilities.UnitType

        If oApt.UsingEnglishUnits() Then
            Return Utilities.UnitType.UnitInch

        ElseIf oApt.UsingFrenchUnits() Then
            Return Utilities.UnitType.UnitMM

        Else
            Return Utilities.UnitType.UnitUnknown

        End If

    End Function

    Public Sub SetActiveUnits(ByVal u As Utilities.UnitType)
        ' Values other than inch and millimetre, such as UnitUnknown, leave the maker unchanged.
        Select Case u

            Case Utilities.UnitType.UnitInch
                oApt.Inches()

            Case Utilities.UnitType.UnitMM
                oApt.Millimeters()

        End Select

    End Sub


    Public Sub SetDefaultUnits(ByVal u As Utilities.UnitType)
        ' Persisting the choice makes the next OpenNew start in the same units.
        Select Case u

            Case Utilities.UnitType.UnitInch
                oApt.DefaultToInches()
                UserSettings.SaveBoolean("Settings", "Metric", False)

            Case Utilities.UnitType.UnitMM
                oApt.DefaultToMillimeters()
                UserSettings.SaveBoolean("Settings", "Metric", True)

        End Select

    End Sub


    ''' <summary>
    ''' FileLoaded, GeometryChanging, PickFace and ToolRefreshProp are relayed without marking the
    ''' session dirty.
    ''' </summary>
    Public Event FileLoaded(ByVal sender As Object)

    Public Shadows Sub NotifyFileLoaded(ByVal sender As Object)
        RaiseEvent FileLoaded(sender)
    End Sub


    Public Event CompleteReload(ByVal sender As Object, ByVal preserve_view As Boolean)

    ''' <summary>
    ''' The haschanged arguments let a caller refresh views after a load without setting the dirty
    ''' flag; preserve_view is passed through to handlers unchanged.
    ''' </summary>
    Public Shadows Sub NotifyCompleteReload(ByVal sender As Object, Optional ByVal preserve_view As Boolean = True, Optional ByVal haschanged As Boolean = True)

        If haschanged Then Changed()
        RaiseEvent CompleteReload(sender, preserve_view)
    End Sub

    Public Event GeometryChanging(ByVal sender As Object)

    Public Shadows Sub NotifyGeometryChanging(ByVal sender As Object)
        RaiseEvent GeometryChanging(sender)
    End Sub


    Public Event GeometryReload(ByVal sender As Object)

    Public Shadows Sub NotifyGeometryReload(ByVal sender As Object, Optional ByVal haschanged As Boolean = True)

        If haschanged Then Changed()
        RaiseEvent GeometryReload(sender)

    End Sub

    Public Event ToolpathRefresh(ByVal sender As Object)

    Public Shadows Sub NotifyToolpathRefresh(ByVal sender As Object, Optional ByVal haschanged As Boolean = True)

        If haschanged Then Changed()

        RaiseEvent ToolpathRefresh(sender)
    End Sub

    Public Event ToleranceReload(ByVal sender As Object)

    Public Shadows Sub NotifyToleranceReload(ByVal sender As Object, Optional ByVal haschanged As Boolean = True)
        If haschanged Then Changed()

        ' With the focus reset, the next NotifyFocusOnTolerance raises FocusOn even if it names
        ' the id that was focused before.
        FocusTolerance = 0

        RaiseEvent ToleranceReload(sender)
    End Sub

    Public Event ToleranceRefreshValues(ByVal sender As Object)

    Public Shadows Sub NotifyToleranceRefreshValues(ByVal sender As Object, Optional ByVal haschanged As Boolean = True)

        If haschanged Then Changed()

        RaiseEvent ToleranceRefreshValues(sender)
    End Sub

    Public Event ToleranceChangeFaces(ByVal sender As Object, ByVal id As Long)

    Public Shadows Sub NotifyToleranceChangeFaces(ByVal sender As Object, ByVal id As Long)
        Changed()

        RaiseEvent ToleranceChangeFaces(sender, id)
    End Sub

    Public Event ToleranceChange(ByVal sender As Object, ByVal id As Long)

    Public Shadows Sub NotifyToleranceChange(ByVal sender As Object, ByVal id As Long)
        Changed()

        RaiseEvent ToleranceChange(sender, id)
    End Sub

    Public Event ToleranceDelete(ByVal sender As Object, ByVal id As Long)

    Public Shadows Sub NotifyToleranceDelete(ByVal sender As Object, ByVal id As Long)
        Changed()

        ' The tolerance focus is cleared only when the deleted id is the one focused, whereas
        ' NotifyExecDelete clears the executable focus for any id.
        If FocusTolerance = id Then
            FocusTolerance = 0
        End If

        RaiseEvent ToleranceDelete(sender, id)
    End Sub


    Public Event ExecReload(ByVal sender As Object)

    Public Shadows Sub NotifyExecReload(ByVal sender As Object, Optional ByVal haschanged As Boolean = True)
        If haschanged Then Changed()

        FocusExec = 0

        RaiseEvent ExecReload(sender)
    End Sub

    Public Event ExecRefreshValues(ByVal sender As Object)

    Public Shadows Sub NotifyExecRefreshValues(ByVal sender As Object, Optional ByVal haschanged As Boolean = True)
        If haschanged Then Changed()

        RaiseEvent ExecRefreshValues(sender)
    End Sub


    Public Event ExecChangeFaces(ByVal sender As Object, ByVal id As Long)

    Public Shadows Sub NotifyExecChangeFaces(ByVal sender As Object, ByVal id As Long)
        Changed()

        RaiseEvent ExecChangeFaces(sender, id)
    End Sub

    Public Event ExecChange(ByVal sender As Object, ByVal id As Long)

    Public Shadows Sub NotifyExecChange(ByVal sender As Object, ByVal id As Long)
        Changed()

        RaiseEvent ExecChange(sender, id)
    End Sub

    Public Event ExecDelete(ByVal sender As Object, ByVal id As Long)

    Public Shadows Sub NotifyExecDelete(ByVal sender As Object, ByVal id As Long)
        Changed()

        FocusExec = 0

        RaiseEvent ExecDelete(sender, id)
    End Sub

    Public Event ToolsReload(ByVal sender As Object)

    Public Shadows Sub NotifyToolsReload(ByVal sender As Object, Optional ByVal haschanged As Boolean = True)
        If haschanged Then Changed()

        ' Reload notifications for tools, parts and executables likewise reset their focus ids to
        ' 0.
        FocusTool = 0

        RaiseEvent ToolsReload(sender)
    End Sub

    Public Event ToolsRefreshValues(ByVal sender As Object)

    Public Shadows Sub NotifyToolsRefreshValues(ByVal sender As Object, Optional ByVal haschanged As Boolean = True)
        If haschanged Then Changed()

        RaiseEvent ToolsRefreshValues(sender)
    End Sub

    Public Event ToolRefreshProp(ByVal sender As Object, ByVal id As Long, ByVal prop As ToolPropertyType)

    Public Shadows Sub NotifyToolRefreshProp(ByVal sender As Object, ByVal id As Long, ByVal prop As ToolPropertyType)
        RaiseEvent ToolRefreshProp(sender, id, prop)
    End Sub

    Public Event ToolReload(ByVal sender As Object, ByVal id As Long)

    Public Shadows Sub NotifyToolReload(ByVal sender As Object, ByVal id As Long, Optional ByVal haschanged As Boolean = True)
        If haschanged Then Changed()

        RaiseEvent ToolReload(sender, id)
    End Sub


    Public Event PartsReload(ByVal sender As Object)

    Public Shadows Sub NotifyPartsReload(ByVal sender As Object, Optional ByVal haschanged As Boolean = True)
        If haschanged Then Changed()
        FocusWorkpiece = 0
        RaiseEvent PartsReload(sender)
    End Sub


    Public Event FeedChange(ByVal sender As Object)

    Public Shadows Sub NotifyFeedChange(ByVal sender As Object)
        Changed()

        RaiseEvent FeedChange(sender)
    End Sub

    Public Event AnyChange(ByVal sender As Object)

    Public Event PickFace(ByVal sender As Object, ByVal e As GeomView.PickGeomEventArgs)

    Public Shadows Sub NotifyFacePick(ByVal sender As Object, ByVal e As GeomView.PickGeomEventArgs)
        RaiseEvent PickFace(sender, e)
    End Sub

    Public Event FocusOn(ByVal sender As Object, ByVal e As FocusOnEventArgs)

    ''' <summary>
    ''' Carries which kind of item gained focus and its id; for Project the id is 0.
    ''' </summary>
    Public Class FocusOnEventArgs
        Inherits EventArgs
        Public on_type As FocusOnType
        Public on_id As Long

        Public Sub New(ByVal typ As FocusOnType, ByVal id As Long)
            on_type = typ
            on_id = id
        End Sub
    End Class

    ''' <summary>
    ''' This class raises FocusOn only with Feature, Executable, Tolerance, Tool and Project.
    ''' </summary>
    Public Enum FocusOnType
        Datum
        DatumTarget
        Executable
        Feature
        GeomShape
        GeomFace
        GeomEdge
        Project
        Tolerance
        Tool
        Unknown
    End Enum

    ''' <summary>
    ''' This raises FocusOn with FocusOnType.Feature.
    ''' </summary>
    Public Shadows Sub NotifyFocusOnFeature(ByVal sender As Object, ByVal id As Long)

        ' A repeat request for the focused id returns quietly, e.g. two calls with id 7 raise
        ' FocusOn once.
        If FocusFeature = id Then Exit Sub

        FocusFeature = id
        RaiseEvent FocusOn(sender, New FocusOnEventArgs(FocusOnType.Feature, id))
    End Sub


    Public Shadows Sub NotifyFocusOnExec(ByVal sender As Object, ByVal id As Long)

        If FocusExec = id Then
            Exit Sub 'don't trigger event
        End If

        FocusExec = id

        RaiseEvent FocusOn(sender, New FocusOnEventArgs(FocusOnType.Executable, id))
    End Sub

    Public Shadows Sub NotifyFocusOnTolerance(ByVal sender As Object, ByVal id As Long)

        If FocusTolerance = id Then
            Exit Sub 'don't trigger event
        End If

        FocusTolerance = id

        RaiseEvent FocusOn(sender, New FocusOnEventArgs(FocusOnType.Tolerance, id))
    End Sub


    Public Shadows Sub NotifyFocusOnTool(ByVal sender As Object, ByVal id As Long)

        If FocusTool = id Then
            Exit Sub 'don't trigger event
        End If

        FocusTool = id

        RaiseEvent FocusOn(sender, New FocusOnEventArgs(FocusOnType.Tool, id))
    End Sub


    Public Shadows Sub NotifyFocusOnProject(ByVal sender As Object)

        ' Fires only when an executable is focused; clearing FocusExec then makes a second call
        ' return without raising the event.
        If FocusExec = 0 Then
            Exit Sub
        End If

        FocusExec = 0
        RaiseEvent FocusOn(sender, New FocusOnEventArgs(FocusOnType.Project, 0))
    End Sub

End Class
