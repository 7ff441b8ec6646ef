' Stand-in for the STEP-NC engine's AptStepMaker (STEPNCLib), which is not in the tree and cannot be had
' here: project and file operations, editing, NC export and STRL links on the shared store
' (Design.vb). Engine computations (reading CAD, CL or NC files, tool paths, depth estimates) leave
' the design as it is; exports write the entities asked about, one line each. Only the members the
' program calls, with the program's signatures. See README.md.

Public Class AptStepMaker

    Public Sub ChangeWorkingstepTool(ByVal nWSID As Long, ByVal p2 As Long)
        If IsStep(nWSID) Then PutRef(nWSID, "Tool", p2)
    End Sub

    Public Sub ChangeWorkingstepToolAll(ByVal nToolID As Long, ByVal p2 As Long)
        For Each s In ToolSteps(nToolID) : PutRef(s, "Tool", p2) : Next
    End Sub

    Public Function CompressTechnology() As Integer
        ' Technologies with the same feed and speed become one; answers how many were removed.
        Dim n = 0
        For Each t In AllOf("technology")
            Dim o = AllOf("technology").FirstOrDefault(Function(x) x <> t AndAlso SGet(x, "Feed") = SGet(t, "Feed") AndAlso SGet(x, "Speed") = SGet(t, "Speed"))
            If o = 0 Then Continue For
            For Each u In Users("Technology", t) : PutRefs(u, "Technology", Refs(u, "Technology").Select(Function(r) If(r = t, o, r))) : Next
            Kill(t) : n += 1
        Next
        Return n
    End Function

    Public Sub DefaultToInches()
        DefaultUnits = "inch"
        Put(Proj(), "Units", DefaultUnits, False)
    End Sub

    Public Sub DefaultToMillimeters()
        DefaultUnits = "mm"
        Put(Proj(), "Units", DefaultUnits, False)
    End Sub

    Public Sub DeleteAllUnusedWorkpieces()
        ' Top-level workpieces nothing refers to (no executable, tool or other entity).
        For Each w In AllOf("workpiece").Where(Function(x) Not IsKind(Par(x), "workpiece") AndAlso Not Referenced(x)).ToList()
            Kill(w)
        Next
    End Sub

    Public Sub DeleteExecutable(ByVal id As Long)
        If IsKind(id, "exec") Then Kill(id)
    End Sub

    Public Sub DeleteToolParameters(ByVal p1 As Long)
        ' Every property of the tool goes; its number and shape stay.
        If Not IsKind(p1, "tool") Then Return
        For Each k In E(p1).Vals.Keys.Where(Function(x) x <> "Number" AndAlso x <> "Product").ToList()
            Put(p1, k, "")
        Next
    End Sub

    Public Sub DeleteWorkpiece(ByVal p1 As Long)
        If IsKind(p1, "workpiece") Then Kill(p1)
    End Sub

    ''' <summary>
    ''' The body is empty, so every ByRef depth and face keeps whatever value the caller passed in,
    ''' where the library fills them from the part's geometry.
    ''' </summary>
    Public Sub EstimateDepths(ByVal id As Long, ByRef top_depth As Double, ByRef bottom_depth As Double, ByRef front_depth As Double, ByRef back_depth As Double, ByRef left_depth As Double, ByRef right_depth As Double, ByRef top_face As Long, ByRef bottom_face As Long, ByRef front_face As Long, ByRef back_face As Long, ByRef left_face As Long, ByRef right_face As Long)
        ' Engine computation, not rebuilt: the design stays as it is.
    End Sub

    Public Sub ExecutableMoveAfter(ByVal draggedNodeExecId As Long, ByVal wpIdx As Long, ByVal targetExecId As Long)
        If IsKind(draggedNodeExecId, "exec") AndAlso IsPlan(targetExecId) Then MoveTo(draggedNodeExecId, targetExecId, wpIdx)
    End Sub

    Public Sub NewProject(ByVal name As String)
        NewDesign(name)
    End Sub

    Public Function ExecutableToSelective(ByVal nId As Long) As Long
        ' A new selective takes the executable's place and holds it.
        If Not IsKind(nId, "exec") OrElse Not IsPlan(Par(nId)) Then Return 0
        Dim s = Make("exec", "SELECTIVE", Par(nId), "New Selective", E(Par(nId)).Kids.IndexOf(nId) - 1)
        MoveTo(nId, s, -1)
        Return s
    End Function

    Public Sub ExecutableWorkpieceReuseAsIs(ByVal nID As Long, ByVal p2 As Long)
        If IsKind(nID, "exec") Then PutRef(nID, "WorkpieceAsIs", p2)
    End Sub

    Public Sub ExecutableWorkpieceReuseRemoval(ByVal nID As Long, ByVal p2 As Long)
        If IsKind(nID, "exec") Then PutRef(nID, "WorkpieceRemoval", p2)
    End Sub

    Public Sub ExecutableWorkpieceReuseToBe(ByVal nID As Long, ByVal p2 As Long)
        If IsKind(nID, "exec") Then PutRef(nID, "WorkpieceToBe", p2)
    End Sub

    Public Sub ExportAP238CC1(ByVal p1 As String)
        ' The whole design, in the stand-in form (it opens again).
        WriteLines(p1, Magic, AllIds())
    End Sub

    Public Sub ExportCNC(ByVal prgpath As String, ByVal strCodeStyle As String)
        ' No NC code is computed: block n is the n-th enabled executable under the main workplan,
        ' written as its design line, and GetCNCexportExecForBlock answers from the same list. The
        ' tools follow, with their custom settings such as the actual flute count.
        Cur.Blocks = Execs(MainWp()).Where(Function(x) GetCNCexportExecIsEnabled(x)).ToList()
        WriteLines(prgpath, "// STEPNC-STANDIN NC code, style " & strCodeStyle & "; " &
            String.Join("; ", Opt.Select(Function(kv) kv.Key & "=" & kv.Value)), Cur.Blocks, Function(n) "N" & n & " ")
        IO.File.AppendAllLines(prgpath, AllOf("tool").Select(Function(t) "T " & LineOf(t)))
    End Sub

    Public Sub ExportWorkpiece(ByVal nWP As Long, ByVal p2 As String)
        WriteLines(p2, "// STEPNC-STANDIN workpiece shape", Tree(nWP))
    End Sub

    Public Function ExtendedNcFunctionAfter(ByVal p1 As String, ByVal p2 As String, ByVal idx As Long, ByVal wp As Long) As Long
        Dim f = MakeExec("EXTENDED_NC_FUNCTION", wp, p1, idx)
        Put(f, "Description", p2)
        Return f
    End Function

    Public Function GetCNCexportActualFlutes(ByVal tool_code As Long) As Long
        Return LGet(tool_code, "ActualFlutes")
    End Function

    Public Function GetCNCexportExecForBlock(ByVal blk As Long) As Long
        Return Pick(Cur.Blocks, blk - 1)
    End Function

    Public Function GetCNCexportExecForBlockNval(ByVal blk As Long) As Long
        Return Pick(Cur.Blocks, blk - 1)
    End Function

    Public Function GetCNCexportExecIsEnabled(ByVal nExec As Long) As Boolean
        Return IsKind(nExec, "exec") AndAlso Not BGet(nExec, "ExportDisabled")
    End Function

    Public Function GetCNCexportExecSpeedprofileActive(ByVal nId As Long) As Boolean
        Return BGet(nId, "SpeedProfileActive")
    End Function

    Public Function GetCNCexportToolpathForBlock(ByVal blk As Long) As Long
        Return Pick(KidsOf(GetCNCexportExecForBlock(blk), "path"), 0)
    End Function

    Public Function GetCNCexportToolpathForBlockNval(ByVal blk As Long) As Long
        Return Pick(KidsOf(GetCNCexportExecForBlock(blk), "path"), 0)
    End Function

    ''' <summary>
    ''' blk is ignored and every block answers 0, where the library gives the toolpath parameter
    ''' reached at that block.
    ''' </summary>
    Public Function GetCNCexportToolpathParamForBlock(ByVal blk As Long) As Double
        Return 0
    End Function

    ''' <summary>
    ''' As with the version without Nval, the block is ignored and the answer is always 0 rather
    ''' than the toolpath parameter the library gives.
    ''' </summary>
    Public Function GetCNCexportToolpathParamForBlockNval(ByVal blk As Long) As Double
        Return 0
    End Function

    Public Function GetCurrentProject() As Long
        Return Proj()
    End Function

    Public Function GetCurrentRawpiece() As Long
        Return Inherited(MainWp(), "WorkpieceAsIs")
    End Function

    Public Function GetExecutableIsReachable(ByVal nId As Long) As Boolean
        ' A disabled executable, or one under a disabled workplan, is not reached either.
        If Not IsKind(nId, "exec") OrElse BGet(nId, "Unreachable") Then Return False
        Dim p As Long = nId
        While p <> 0
            If BGet(p, "ExportDisabled") Then Return False
            p = Par(p)
        End While
        Return True
    End Function

    Public Function GetExecutableWorkpieceFixture(ByVal nExec As Long) As Long
        Return Inherited(nExec, "WorkpieceFixture")
    End Function

    Public Function GetFrameDefinitionAllNext(ByVal emp As Long) As Long
        Return Pick(FrameDefs(), emp)
    End Function

    ''' <summary>
    ''' nWPID is ignored, so every executable gets the first entry of FrameDefs, where the library
    ''' picks a frame definition for the executable given.
    ''' </summary>
    Public Function GetFrameDefinitionBestGuessForExecutable(ByVal nWPID As Long) As Long
        Return Pick(FrameDefs(), 0)
    End Function

    Public Function GetFrameDefinitionCount() As Long
        Return FrameDefs().Count
    End Function

    Public Function GetSetupAllCount() As Long
        Return Setups().Count
    End Function

    Public Function GetSetupAllNext(ByVal s As Long) As Long
        Return Pick(Setups(), s)
    End Function

    Public Function GetSetupBestGuessForExecutable(ByVal nWPID As Long) As Long
        ' The nearest workplan at or above the executable that has a setup.
        Dim x = nWPID
        While IsKind(x, "exec") AndAlso Not Has(x, "Setup")
            x = Par(x)
        End While
        Return If(IsKind(x, "exec"), x, 0)
    End Function

    Public Function GetToolShapeID(ByVal p1 As String) As Integer
        Return CInt(AllOf("workpiece", "tool").FirstOrDefault(Function(w) Nm(w) = p1))
    End Function

    Public Function GetWorkpieceExecutableCount(ByVal nWP As Long) As Long
        If nWP = 0 Then Return 0
        Return AllOf("exec").Where(Function(x) {"WorkpieceToBe", "WorkpieceAsIs", "WorkpieceRemoval", "WorkpieceFixture"}.Any(Function(k) LGet(x, k) = nWP)).Count()
    End Function

    Public Sub GetWorkpiecePlacement(ByVal nDataID As Long, ByRef locX As Double, ByRef locY As Double, ByRef locZ As Double, ByRef dirZX As Double, ByRef dirZY As Double, ByRef dirZZ As Double, ByRef dirXX As Double, ByRef dirXY As Double, ByRef dirXZ As Double)
        Get9(nDataID, "Placement", locX, locY, locZ, dirZX, dirZY, dirZZ, dirXX, dirXY, dirXZ)
        ' A workpiece never placed sits at the origin with the standard axes.
        If dirZX = 0 AndAlso dirZY = 0 AndAlso dirZZ = 0 Then dirZZ = 1 : dirXX = 1
    End Sub

    Public Function GetWorkpieceShapeCount(ByVal n As Long) As Long
        Return Refs(n, "Shapes").Count
    End Function

    Public Function GetWorkpieceShapeNext(ByVal n As Long, ByVal i As Long) As Long
        Return Pick(Refs(n, "Shapes"), i)
    End Function

    Public Function GoHomeAfter(ByVal p1 As String, ByVal idx As Long, ByVal wp As Long) As Long
        Return MakeExec("RETURN_HOME", wp, p1, idx)
    End Function

    Public Sub ImportFanuc(ByVal p1 As String)
        ' Engine computation, not rebuilt: the design stays as it is.
    End Sub

    Public Sub ImportHaas(ByVal p1 As String)
        ' Engine computation, not rebuilt: the design stays as it is.
    End Sub

    Public Sub ImportSiemens(ByVal p1 As String)
        ' Engine computation, not rebuilt: the design stays as it is.
    End Sub

    Public Sub ImportWorkingstepPaths(ByVal nId As Long, ByVal filename As String)
        ' Engine computation, not rebuilt: the design stays as it is.
    End Sub

    Public Sub ImportWorkplanFromFile(ByVal nId As Long, ByVal p2 As String)
        ' Engine computation, not rebuilt: the design stays as it is.
    End Sub

    Public Sub Inches()
        Put(Proj(), "Units", "inch")
    End Sub

    Public Function MadeFromStepFile() As Boolean
        Return BGet(Proj(), "MadeFromStepFile")
    End Function

    Public Sub MakeRawBox(ByVal nId As Long, ByVal x_min As Double, ByVal y_min As Double, ByVal z_min As Double, ByVal x_max As Double, ByVal y_max As Double, ByVal z_max As Double)
        ' The executable's own as-is workpiece gets the block; one is made when it has none.
        Dim ex = If(IsKind(nId, "exec"), nId, MainWp())
        Dim rp = LGet(ex, "WorkpieceAsIs")
        If Not IsKind(rp, "workpiece") Then rp = Make("workpiece", "part", Proj(), "Rawpiece") : PutRef(ex, "WorkpieceAsIs", rp)
        PutNums(rp, "Block", x_min, y_min, z_min, x_max - x_min, y_max - y_min, z_max - z_min)
    End Sub

    Public Sub MakeToolGeometry(ByVal iD As Long, ByVal cut_diam As Double, ByVal height As Double, ByVal p4 As Integer)
        ' The tool's shape is a workpiece of type "tool" holding a cylinder; no geometry is made.
        Dim w = LGet(iD, "Product")
        If Not IsKind(iD, "tool") Then Return
        If Not IsKind(w, "workpiece") Then w = Make("workpiece", "tool", Proj(), Nm(iD) & " shape") : PutRef(iD, "Product", w)
        PutNums(w, "Cylinder", 0, 0, 0, height, cut_diam)
    End Sub

    Public Sub MergeFollowingWorkingstep(ByVal wPID As Long, ByVal stpidx As Long)
        Merge(wPID, stpidx, False)
    End Sub

    Public Sub MergeFollowingWorkingstepAll(ByVal wPID As Long, ByVal stpidx As Long)
        While Merge(wPID, stpidx, True) : End While
    End Sub

    Public Sub Millimeters()
        Put(Proj(), "Units", "mm")
    End Sub

    Public Function NestSelectiveAfter(ByVal p1 As String, ByVal stpidx As Long, ByVal wPID As Long) As Long
        Return MakeExec("SELECTIVE", wPID, p1, stpidx)
    End Function

    Public Function NestWorkplanAfter(ByVal p1 As String, ByVal stpidx As Long, ByVal wPID As Long) As Long
        Return MakeExec("WORKPLAN", wPID, p1, stpidx)
    End Function

    Public Sub Open224andMakeWorkingSteps(ByVal strFile As String)
        ' The AP224 input is read in the stand-in form; no workingsteps are computed from it.
        OpenDesign(strFile)
        Put(Proj(), "MadeFromStepFile", True, False)
    End Sub

    Public Sub Open238(ByVal strFileName As String)
        OpenDesign(strFileName)
    End Sub

    Public Sub OpenUsingSTRL(ByVal strl As String)
        FollowStrl(strl)
    End Sub

    Public Function OptionalStopAfter(ByVal p1 As String, ByVal idx As Long, ByVal wp As Long) As Long
        Return MakeExec("OPTIONAL_STOP", wp, p1, idx)
    End Function

    Public Function PPrintAfter(ByVal p1 As String, ByVal p2 As String, ByVal idx As Long, ByVal wp As Long) As Long
        Dim f = MakeExec("DISPLAY_MESSAGE", wp, p1, idx)
        Put(f, "Message", p2)
        Return f
    End Function

    Public Sub PutWorkpiecePlacement(ByVal nDataID As Long, ByVal locX As Double, ByVal locY As Double, ByVal locZ As Double, ByVal dirZX As Double, ByVal dirZY As Double, ByVal dirZZ As Double, ByVal dirXX As Double, ByVal dirXY As Double, ByVal dirXZ As Double)
        PutNums(nDataID, "Placement", locX, locY, locZ, dirZX, dirZY, dirZZ, dirXX, dirXY, dirXZ)
    End Sub

    Public Sub ReadCatiaAPTclfile(ByVal p1 As String)
        ' Engine computation, not rebuilt: the design stays as it is.
    End Sub

    Public Sub ReadCatiaAptPlateClfile(ByVal p1 As String)
        ' Engine computation, not rebuilt: the design stays as it is.
    End Sub

    Public Sub ReadProeAPTclfile(ByVal p1 As String)
        ' Engine computation, not rebuilt: the design stays as it is.
    End Sub

    Public Sub ReadUgsAPTclfile(ByVal p1 As String)
        ' Engine computation, not rebuilt: the design stays as it is.
    End Sub

    Public Sub Reset()
        Cur = New Design
    End Sub

    Public Sub SaveAsModules(ByVal strFileName As String)
        SaveDesign(strFileName)
    End Sub

    Public Sub SaveAsModulesWithSTRL(ByVal strFileName As String, ByVal wp_id As Long, ByVal ws_id As Long, ByVal tp_id As Long, ByVal pos As Double)
        PutNums(Proj(), "SavedView", wp_id, ws_id, tp_id, pos)
        SaveDesign(strFileName)
    End Sub

    ''' <summary>
    ''' This writes the same store form as SaveAsModules, where the library writes a STEP Part 21
    ''' exchange file here.
    ''' </summary>
    Public Sub SaveAsP21(ByVal strFileName As String)
        SaveDesign(strFileName)
    End Sub

    ''' <summary>
    ''' As in SaveAsP21, the file is written in the store form rather than as Part 21. The view
    ''' arguments are kept only as numbers on the project under SavedView.
    ''' </summary>
    Public Sub SaveAsP21WithSTRL(ByVal strFileName As String, ByVal wp_id As Long, ByVal ws_id As Long, ByVal tp_id As Long, ByVal pos As Double)
        PutNums(Proj(), "SavedView", wp_id, ws_id, tp_id, pos)
        SaveDesign(strFileName)
    End Sub

    Public Sub SetCNCexportActualFlutes(ByVal p1 As Integer, ByVal p2 As Integer)
        If IsKind(p1, "tool") Then Put(p1, "ActualFlutes", p2)
    End Sub

    Public Sub SetCNCexportComments(ByVal p1 As Integer)
        Opt("Comments") = Fmt(p1)
    End Sub

    Public Sub SetCNCexportExecDisabled(ByVal nID As Long)
        If IsKind(nID, "exec") Then Put(nID, "ExportDisabled", True)
    End Sub

    Public Sub SetCNCexportExecEnabled(ByVal nID As Long)
        Put(nID, "ExportDisabled", "")
    End Sub

    Public Sub SetCNCexportExecSpeedprofileActive(ByVal nId As Long, ByVal p2 As Boolean)
        If IsKind(nId, "exec") Then Put(nId, "SpeedProfileActive", p2)
    End Sub

    Public Sub SetCNCexportInsertStopAfterWorkingstep(ByVal p1 As Boolean)
        Opt("InsertStopAfterWorkingstep") = Fmt(p1)
    End Sub

    Public Sub SetCNCexportIsTracking(ByVal p1 As Boolean)
        Opt("IsTracking") = Fmt(p1)
    End Sub

    Public Sub SetCNCexportNumberOfDigits(ByVal digits As Integer)
        Opt("NumberOfDigits") = Fmt(digits)
    End Sub

    Public Sub SetCNCexportSpeedOverride(ByVal p1 As Boolean)
        Opt("SpeedOverride") = Fmt(p1)
    End Sub

    Public Sub SetCNCexportToolOpts(ByVal p1 As Boolean)
        Opt("ToolOpts") = Fmt(p1)
    End Sub

    Public Sub SetCNCexportTraceability(ByVal p1 As Boolean)
        Opt("Traceability") = Fmt(p1)
    End Sub

    Public Sub SetCNCexportUnits(ByVal p1 As String)
        Opt("Units") = Fmt(p1)
    End Sub

    Public Sub SetCNCexportUsingBlocknumbers(ByVal p1 As Boolean)
        Opt("UsingBlocknumbers") = Fmt(p1)
    End Sub

    Public Sub SetCNCexportUsingTCP(ByVal p1 As Boolean)
        Opt("UsingTCP") = Fmt(p1)
    End Sub

    Public Sub SetCNCexportWorkoffset(ByVal p1 As Integer)
        Opt("Workoffset") = Fmt(p1)
    End Sub

    Public Sub SetName(ByVal nId As Long, ByVal p2 As String)
        Rename(nId, p2)
    End Sub

    Public Function SetNameCreateSTRL(ByVal view_as As Long, ByVal view_f As Long, ByVal view_ag As Long, ByVal view_t As Double) As String
        Return StrlFor(view_as, view_f, view_ag, view_t)
    End Function

    Public Function SetNameGetSTRL(ByVal nId As Long) As String
        Return SGet(nId, "STRL")
    End Function

    Public Function SetNameHasSTRL(ByVal nId As Long) As Boolean
        Return Has(nId, "STRL")
    End Function

    Public Function SetNameHitSTRL(ByVal nId As Long) As Integer
        ' Follows the entity's STRL link: non-zero when the design it names could be opened.
        If Not Has(nId, "STRL") Then Return 0
        Try
            FollowStrl(SGet(nId, "STRL"))
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Sub SetNameSTRL(ByVal nId As Long, ByVal p2 As String)
        Put(nId, "STRL", p2)
    End Sub

    Public Sub SetToolIdentifier(ByVal p1 As String, ByVal strValue As String)
        ' p1 is the tool number.
        Rename(ToolByNumber(p1), strValue)
    End Sub

    Public Sub SetToolNumber(ByVal oldname As String, ByVal str As String)
        Put(ToolByNumber(oldname), "Number", str)
    End Sub

    Public Function StopAfter(ByVal p1 As String, ByVal idx As Long, ByVal wp As Long) As Long
        Return MakeExec("PROGRAM_STOP", wp, p1, idx)
    End Function

    Public Sub STRLCapture(ByVal view_as As Long, ByVal view_f As Long, ByVal view_ag As Long, ByVal view_t As Double)
        Cur.View = {CDbl(view_as), CDbl(view_f), CDbl(view_ag), view_t}
    End Sub

    Public Function STRLRestore(ByRef viewwp As Long, ByRef viewseq As Long, ByRef viewexec As Long, ByRef viewt As Double) As Integer
        If Cur.View Is Nothing Then Return 0
        viewwp = CLng(Cur.View(0)) : viewseq = CLng(Cur.View(1)) : viewexec = CLng(Cur.View(2)) : viewt = Cur.View(3)
        Return 1
    End Function

    Public Sub ToolGeometry(ByVal p1 As String, ByVal p2 As String)
        ' The shape is named, not read: a workpiece of type "tool" that GetToolShapeID finds.
        If GetToolShapeID(p2) = 0 Then Put(Make("workpiece", "tool", Proj(), p2), "File", p1)
    End Sub

    Public Function URLGet() As String
        Return Cur.FileName
    End Function

    Public Function URLHas() As Boolean
        Return IO.File.Exists(Cur.FileName)
    End Function

    Public Function UsingEnglishUnits() As Boolean
        Return LenUnit() = "inch"
    End Function

    Public Function UsingFrenchUnits() As Boolean
        Return LenUnit() = "mm"
    End Function

    Public Function WorkingstepAfter(ByVal p1 As String, ByVal stpidx As Long, ByVal wPID As Long) As Long
        Return MakeExec("MACHINING_WORKINGSTEP", wPID, p1, stpidx)
    End Function

    Public Sub WorkingstepToolpathOrientationSet(ByVal nDataID As Long, ByVal locX As Double, ByVal locY As Double, ByVal locZ As Double, ByVal dirZX As Double, ByVal dirZY As Double, ByVal dirZZ As Double, ByVal dirXX As Double, ByVal dirXY As Double, ByVal dirXZ As Double)
        PutNums(nDataID, "ToolpathOrientation", locX, locY, locZ, dirZX, dirZY, dirZZ, dirXX, dirXY, dirXZ)
    End Sub

    Public Function WorkplanFromSelective(ByVal nId As Long) As Long
        If IsPlan(nId) Then Retype(nId, "WORKPLAN")
        Return If(IsPlan(nId), nId, 0)
    End Function

    Public Sub WorkplanSetup(ByVal nId As Long, ByVal ox As Double, ByVal oy As Double, ByVal oz As Double, ByVal zx As Double, ByVal zy As Double, ByVal zz As Double, ByVal xx As Double, ByVal xy As Double, ByVal xz As Double)
        If IsPlan(nId) Then PutNums(nId, "Setup", ox, oy, oz, zx, zy, zz, xx, xy, xz)
    End Sub

    Public Sub WorkplanSetupDelete(ByVal nId As Long)
        Put(nId, "Setup", "")
    End Sub

    Public Sub WorkplanSetupFixtureMountGet(ByVal nDataID As Long, ByRef locX As Double, ByRef locY As Double, ByRef locZ As Double, ByRef dirZX As Double, ByRef dirZY As Double, ByRef dirZZ As Double, ByRef dirXX As Double, ByRef dirXY As Double, ByRef dirXZ As Double)
        Get9(nDataID, "FixtureMount", locX, locY, locZ, dirZX, dirZY, dirZZ, dirXX, dirXY, dirXZ)
    End Sub

    Public Sub WorkplanSetupFixtureMountPut(ByVal nDataID As Long, ByVal locX As Double, ByVal locY As Double, ByVal locZ As Double, ByVal dirZX As Double, ByVal dirZY As Double, ByVal dirZZ As Double, ByVal dirXX As Double, ByVal dirXY As Double, ByVal dirXZ As Double)
        PutNums(nDataID, "FixtureMount", locX, locY, locZ, dirZX, dirZY, dirZZ, dirXX, dirXY, dirXZ)
    End Sub

    Public Sub WorkplanSetupFixtureWorkpieceGet(ByVal nDataID As Long, ByRef locX As Double, ByRef locY As Double, ByRef locZ As Double, ByRef dirZX As Double, ByRef dirZY As Double, ByRef dirZZ As Double, ByRef dirXX As Double, ByRef dirXY As Double, ByRef dirXZ As Double)
        Get9(nDataID, "FixtureWorkpiece", locX, locY, locZ, dirZX, dirZY, dirZZ, dirXX, dirXY, dirXZ)
    End Sub

    Public Sub WorkplanSetupFixtureWorkpiecePut(ByVal nDataID As Long, ByVal locX As Double, ByVal locY As Double, ByVal locZ As Double, ByVal dirZX As Double, ByVal dirZY As Double, ByVal dirZZ As Double, ByVal dirXX As Double, ByVal dirXY As Double, ByVal dirXZ As Double)
        PutNums(nDataID, "FixtureWorkpiece", locX, locY, locZ, dirZX, dirZY, dirZZ, dirXX, dirXY, dirXZ)
    End Sub

    Public Sub WorkplanSetupGet(ByVal nId As Long, ByRef ox As Double, ByRef oy As Double, ByRef oz As Double, ByRef zx As Double, ByRef zy As Double, ByRef zz As Double, ByRef rx As Double, ByRef ry As Double, ByRef rz As Double)
        Get9(nId, "Setup", ox, oy, oz, zx, zy, zz, rx, ry, rz)
    End Sub

    Public Sub WorkplanSetupPut(ByVal nId As Long, ByVal ox As Double, ByVal oy As Double, ByVal oz As Double, ByVal zx As Double, ByVal zy As Double, ByVal zz As Double, ByVal xx As Double, ByVal xy As Double, ByVal xz As Double)
        WorkplanSetup(nId, ox, oy, oz, zx, zy, zz, xx, xy, xz)
    End Sub

    Public Function WorkplanToSelective(ByVal nId As Long) As Long
        If IsPlan(nId) Then Retype(nId, "SELECTIVE")
        Return If(IsPlan(nId), nId, 0)
    End Function

    ' Merges the workingstep after position idx+1 of a workplan into the one at idx: its paths,
    ' technologies and final features move over and it is deleted. With sameTool, only when both
    ' use the same tool.
    Private Function Merge(wp As Long, idx As Long, sameTool As Boolean) As Boolean
        Dim a = Pick(KidsOf(wp, "exec"), idx), b = Pick(KidsOf(wp, "exec"), idx + 1)
        If Not (IsStep(a) AndAlso IsStep(b)) OrElse (sameTool AndAlso LGet(a, "Tool") <> LGet(b, "Tool")) Then Return False
        For Each p In KidsOf(b, "path") : MoveTo(p, a, Long.MaxValue) : Next
        PutRefs(a, "Technology", Refs(a, "Technology").Concat(Refs(b, "Technology")))
        PutRefs(a, "FinalFeatures", Refs(a, "FinalFeatures").Concat(Refs(b, "FinalFeatures")))
        Return Kill(b)
    End Function

End Class
