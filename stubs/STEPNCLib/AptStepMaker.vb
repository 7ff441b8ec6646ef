' Stand-in for the STEP-NC engine's AptStepMaker (STEPNCLib), which is not in the tree and cannot be had here.
' Only the members the program calls, with the program's signatures; see README.md ("Stand-ins").

Public Class AptStepMaker

    Public Sub ChangeWorkingstepTool(ByVal nWSID As Long, ByVal p2 As Long)
    End Sub

    Public Sub ChangeWorkingstepToolAll(ByVal nToolID As Long, ByVal p2 As Long)
    End Sub

    Public Function CompressTechnology() As Integer
        Return 0
    End Function

    Public Sub DefaultToInches()
    End Sub

    Public Sub DefaultToMillimeters()
    End Sub

    Public Sub DeleteAllUnusedWorkpieces()
    End Sub

    Public Sub DeleteExecutable(ByVal id As Long)
    End Sub

    Public Sub DeleteToolParameters(ByVal p1 As Long)
    End Sub

    Public Sub DeleteWorkpiece(ByVal p1 As Long)
    End Sub

    Public Sub EstimateDepths(ByVal id As Long, ByRef top_depth As Double, ByRef bottom_depth As Double, ByRef front_depth As Double, ByRef back_depth As Double, ByRef left_depth As Double, ByRef right_depth As Double, ByRef top_face As Long, ByRef bottom_face As Long, ByRef front_face As Long, ByRef back_face As Long, ByRef left_face As Long, ByRef right_face As Long)
    End Sub

    Public Sub ExecutableMoveAfter(ByVal draggedNodeExecId As Long, ByVal wpIdx As Long, ByVal targetExecId As Long)
    End Sub

    Public Sub NewProject(ByVal name As String)
    End Sub

    Public Function ExecutableToSelective(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Sub ExecutableWorkpieceReuseAsIs(ByVal nID As Long, ByVal p2 As Long)
    End Sub

    Public Sub ExecutableWorkpieceReuseRemoval(ByVal nID As Long, ByVal p2 As Long)
    End Sub

    Public Sub ExecutableWorkpieceReuseToBe(ByVal nID As Long, ByVal p2 As Long)
    End Sub

    Public Sub ExportAP238CC1(ByVal p1 As String)
    End Sub

    Public Sub ExportCNC(ByVal prgpath As String, ByVal strCodeStyle As String)
    End Sub

    Public Sub ExportWorkpiece(ByVal nWP As Long, ByVal p2 As String)
    End Sub

    Public Function ExtendedNcFunctionAfter(ByVal p1 As String, ByVal p2 As String, ByVal idx As Long, ByVal wp As Long) As Long
        Return 0
    End Function

    Public Function GetCNCexportActualFlutes(ByVal tool_code As Long) As Long
        Return 0
    End Function

    Public Function GetCNCexportExecForBlock(ByVal blk As Long) As Long
        Return 0
    End Function

    Public Function GetCNCexportExecForBlockNval(ByVal blk As Long) As Long
        Return 0
    End Function

    Public Function GetCNCexportExecIsEnabled(ByVal nExec As Long) As Boolean
        Return False
    End Function

    Public Function GetCNCexportExecSpeedprofileActive(ByVal nId As Long) As Boolean
        Return False
    End Function

    Public Function GetCNCexportToolpathForBlock(ByVal blk As Long) As Long
        Return 0
    End Function

    Public Function GetCNCexportToolpathForBlockNval(ByVal blk As Long) As Long
        Return 0
    End Function

    Public Function GetCNCexportToolpathParamForBlock(ByVal blk As Long) As Double
        Return 0
    End Function

    Public Function GetCNCexportToolpathParamForBlockNval(ByVal blk As Long) As Double
        Return 0
    End Function

    Public Function GetCurrentProject() As Long
        Return 0
    End Function

    Public Function GetCurrentRawpiece() As Long
        Return 0
    End Function

    Public Function GetExecutableIsReachable(ByVal nId As Long) As Boolean
        Return False
    End Function

    Public Function GetExecutableWorkpieceFixture(ByVal nExec As Long) As Long
        Return 0
    End Function

    Public Function GetFrameDefinitionAllNext(ByVal emp As Long) As Long
        Return 0
    End Function

    Public Function GetFrameDefinitionBestGuessForExecutable(ByVal nWPID As Long) As Long
        Return 0
    End Function

    Public Function GetFrameDefinitionCount() As Long
        Return 0
    End Function

    Public Function GetSetupAllCount() As Long
        Return 0
    End Function

    Public Function GetSetupAllNext(ByVal s As Long) As Long
        Return 0
    End Function

    Public Function GetSetupBestGuessForExecutable(ByVal nWPID As Long) As Long
        Return 0
    End Function

    Public Function GetToolShapeID(ByVal p1 As String) As Integer
        Return 0
    End Function

    Public Function GetWorkpieceExecutableCount(ByVal nWP As Long) As Long
        Return 0
    End Function

    Public Sub GetWorkpiecePlacement(ByVal nDataID As Long, ByRef locX As Double, ByRef locY As Double, ByRef locZ As Double, ByRef dirZX As Double, ByRef dirZY As Double, ByRef dirZZ As Double, ByRef dirXX As Double, ByRef dirXY As Double, ByRef dirXZ As Double)
    End Sub

    Public Function GetWorkpieceShapeCount(ByVal n As Long) As Long
        Return 0
    End Function

    Public Function GetWorkpieceShapeNext(ByVal n As Long, ByVal i As Long) As Long
        Return 0
    End Function

    Public Function GoHomeAfter(ByVal p1 As String, ByVal idx As Long, ByVal wp As Long) As Long
        Return 0
    End Function

    Public Sub ImportFanuc(ByVal p1 As String)
    End Sub

    Public Sub ImportHaas(ByVal p1 As String)
    End Sub

    Public Sub ImportSiemens(ByVal p1 As String)
    End Sub

    Public Sub ImportWorkingstepPaths(ByVal nId As Long, ByVal filename As String)
    End Sub

    Public Sub ImportWorkplanFromFile(ByVal nId As Long, ByVal p2 As String)
    End Sub

    Public Sub Inches()
    End Sub

    Public Function MadeFromStepFile() As Boolean
        Return False
    End Function

    Public Sub MakeRawBox(ByVal nId As Long, ByVal x_min As Double, ByVal y_min As Double, ByVal z_min As Double, ByVal x_max As Double, ByVal y_max As Double, ByVal z_max As Double)
    End Sub

    Public Sub MakeToolGeometry(ByVal iD As Long, ByVal cut_diam As Double, ByVal height As Double, ByVal p4 As Integer)
    End Sub

    Public Sub MergeFollowingWorkingstep(ByVal wPID As Long, ByVal stpidx As Long)
    End Sub

    Public Sub MergeFollowingWorkingstepAll(ByVal wPID As Long, ByVal stpidx As Long)
    End Sub

    Public Sub Millimeters()
    End Sub

    Public Function NestSelectiveAfter(ByVal p1 As String, ByVal stpidx As Long, ByVal wPID As Long) As Long
        Return 0
    End Function

    Public Function NestWorkplanAfter(ByVal p1 As String, ByVal stpidx As Long, ByVal wPID As Long) As Long
        Return 0
    End Function

    Public Sub Open224andMakeWorkingSteps(ByVal strFile As String)
    End Sub

    Public Sub Open238(ByVal strFileName As String)
    End Sub

    Public Sub OpenUsingSTRL(ByVal strl As String)
    End Sub

    Public Function OptionalStopAfter(ByVal p1 As String, ByVal idx As Long, ByVal wp As Long) As Long
        Return 0
    End Function

    Public Function PPrintAfter(ByVal p1 As String, ByVal p2 As String, ByVal idx As Long, ByVal wp As Long) As Long
        Return 0
    End Function

    Public Sub PutWorkpiecePlacement(ByVal nDataID As Long, ByVal locX As Double, ByVal locY As Double, ByVal locZ As Double, ByVal dirZX As Double, ByVal dirZY As Double, ByVal dirZZ As Double, ByVal dirXX As Double, ByVal dirXY As Double, ByVal dirXZ As Double)
    End Sub

    Public Sub ReadCatiaAPTclfile(ByVal p1 As String)
    End Sub

    Public Sub ReadCatiaAptPlateClfile(ByVal p1 As String)
    End Sub

    Public Sub ReadProeAPTclfile(ByVal p1 As String)
    End Sub

    Public Sub ReadUgsAPTclfile(ByVal p1 As String)
    End Sub

    Public Sub Reset()
    End Sub

    Public Sub SaveAsModules(ByVal strFileName As String)
    End Sub

    Public Sub SaveAsModulesWithSTRL(ByVal strFileName As String, ByVal wp_id As Long, ByVal ws_id As Long, ByVal tp_id As Long, ByVal pos As Double)
    End Sub

    Public Sub SaveAsP21(ByVal strFileName As String)
    End Sub

    Public Sub SaveAsP21WithSTRL(ByVal strFileName As String, ByVal wp_id As Long, ByVal ws_id As Long, ByVal tp_id As Long, ByVal pos As Double)
    End Sub

    Public Sub SetCNCexportActualFlutes(ByVal p1 As Integer, ByVal p2 As Integer)
    End Sub

    Public Sub SetCNCexportComments(ByVal p1 As Integer)
    End Sub

    Public Sub SetCNCexportExecDisabled(ByVal nID As Long)
    End Sub

    Public Sub SetCNCexportExecEnabled(ByVal nID As Long)
    End Sub

    Public Sub SetCNCexportExecSpeedprofileActive(ByVal nId As Long, ByVal p2 As Boolean)
    End Sub

    Public Sub SetCNCexportInsertStopAfterWorkingstep(ByVal p1 As Boolean)
    End Sub

    Public Sub SetCNCexportIsTracking(ByVal p1 As Boolean)
    End Sub

    Public Sub SetCNCexportNumberOfDigits(ByVal digits As Integer)
    End Sub

    Public Sub SetCNCexportSpeedOverride(ByVal p1 As Boolean)
    End Sub

    Public Sub SetCNCexportToolOpts(ByVal p1 As Boolean)
    End Sub

    Public Sub SetCNCexportTraceability(ByVal p1 As Boolean)
    End Sub

    Public Sub SetCNCexportUnits(ByVal p1 As String)
    End Sub

    Public Sub SetCNCexportUsingBlocknumbers(ByVal p1 As Boolean)
    End Sub

    Public Sub SetCNCexportUsingTCP(ByVal p1 As Boolean)
    End Sub

    Public Sub SetCNCexportWorkoffset(ByVal p1 As Integer)
    End Sub

    Public Sub SetName(ByVal nId As Long, ByVal p2 As String)
    End Sub

    Public Function SetNameCreateSTRL(ByVal view_as As Long, ByVal view_f As Long, ByVal view_ag As Long, ByVal view_t As Double) As String
        Return ""
    End Function

    Public Function SetNameGetSTRL(ByVal nId As Long) As String
        Return ""
    End Function

    Public Function SetNameHasSTRL(ByVal nId As Long) As Boolean
        Return False
    End Function

    Public Function SetNameHitSTRL(ByVal nId As Long) As Integer
        Return 0
    End Function

    Public Sub SetNameSTRL(ByVal nId As Long, ByVal p2 As String)
    End Sub

    Public Sub SetToolIdentifier(ByVal p1 As String, ByVal strValue As String)
    End Sub

    Public Sub SetToolNumber(ByVal oldname As String, ByVal str As String)
    End Sub

    Public Function StopAfter(ByVal p1 As String, ByVal idx As Long, ByVal wp As Long) As Long
        Return 0
    End Function

    Public Sub STRLCapture(ByVal view_as As Long, ByVal view_f As Long, ByVal view_ag As Long, ByVal view_t As Double)
    End Sub

    Public Function STRLRestore(ByRef viewwp As Long, ByRef viewseq As Long, ByRef viewexec As Long, ByRef viewmd5 As Double) As Integer
        Return 0
    End Function

    Public Sub ToolGeometry(ByVal p1 As String, ByVal p2 As String)
    End Sub

    Public Function URLGet() As String
        Return ""
    End Function

    Public Function URLHas() As Boolean
        Return False
    End Function

    Public Function UsingEnglishUnits() As Boolean
        Return False
    End Function

    Public Function UsingFrenchUnits() As Boolean
        Return False
    End Function

    Public Function WorkingstepAfter(ByVal p1 As String, ByVal stpidx As Long, ByVal wPID As Long) As Long
        Return 0
    End Function

    Public Sub WorkingstepToolpathOrientationSet(ByVal nDataID As Long, ByVal locX As Double, ByVal locY As Double, ByVal locZ As Double, ByVal dirZX As Double, ByVal dirZY As Double, ByVal dirZZ As Double, ByVal dirXX As Double, ByVal dirXY As Double, ByVal dirXZ As Double)
    End Sub

    Public Function WorkplanFromSelective(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Sub WorkplanSetup(ByVal nId As Long, ByVal ox As Double, ByVal oy As Double, ByVal oz As Double, ByVal zx As Double, ByVal zy As Double, ByVal zz As Double, ByVal xx As Double, ByVal xy As Double, ByVal xz As Double)
    End Sub

    Public Sub WorkplanSetupDelete(ByVal nId As Long)
    End Sub

    Public Sub WorkplanSetupFixtureMountGet(ByVal nDataID As Long, ByRef locX As Double, ByRef locY As Double, ByRef locZ As Double, ByRef dirZX As Double, ByRef dirZY As Double, ByRef dirZZ As Double, ByRef dirXX As Double, ByRef dirXY As Double, ByRef dirXZ As Double)
    End Sub

    Public Sub WorkplanSetupFixtureMountPut(ByVal nDataID As Long, ByVal locX As Double, ByVal locY As Double, ByVal locZ As Double, ByVal dirZX As Double, ByVal dirZY As Double, ByVal dirZZ As Double, ByVal dirXX As Double, ByVal dirXY As Double, ByVal dirXZ As Double)
    End Sub

    Public Sub WorkplanSetupFixtureWorkpieceGet(ByVal nDataID As Long, ByRef locX As Double, ByRef locY As Double, ByRef locZ As Double, ByRef dirZX As Double, ByRef dirZY As Double, ByRef dirZZ As Double, ByRef dirXX As Double, ByRef dirXY As Double, ByRef dirXZ As Double)
    End Sub

    Public Sub WorkplanSetupFixtureWorkpiecePut(ByVal nDataID As Long, ByVal locX As Double, ByVal locY As Double, ByVal locZ As Double, ByVal dirZX As Double, ByVal dirZY As Double, ByVal dirZZ As Double, ByVal dirXX As Double, ByVal dirXY As Double, ByVal dirXZ As Double)
    End Sub

    Public Sub WorkplanSetupGet(ByVal nId As Long, ByRef ox As Double, ByRef oy As Double, ByRef oz As Double, ByRef zx As Double, ByRef zy As Double, ByRef zz As Double, ByRef rx As Double, ByRef ry As Double, ByRef rz As Double)
    End Sub

    Public Sub WorkplanSetupPut(ByVal nId As Long, ByVal ox As Double, ByVal oy As Double, ByVal oz As Double, ByVal zx As Double, ByVal zy As Double, ByVal zz As Double, ByVal xx As Double, ByVal xy As Double, ByVal xz As Double)
    End Sub

    Public Function WorkplanToSelective(ByVal nId As Long) As Long
        Return 0
    End Function

End Class
