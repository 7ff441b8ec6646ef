' Stand-in for the STEP-NC engine's Tolerance (STEPNCLib), which is not in the tree and cannot be had
' here: tolerances, datums, callouts, tool advice, compensation and probing on the shared store
' (Design.vb). What a tolerance, tool, feature or workingstep relates to follows from the faces
' they share. Engine computations (probing plans, placements from faces, evaluation from probe
' data) make no geometry; exports write the entities asked about, one line each. Only the members
' the program calls, with the program's signatures. See README.md.

Public Class Tolerance

    Public Function AddDatum(ByVal strDatLabel As String, ByVal vFaceId As Long) As Long
        Return MakeDatum(strDatLabel, vFaceId, "none")
    End Function

    Public Function AddDatumLeast(ByVal strDatLabel As String, ByVal vFaceId As Long) As Long
        Return MakeDatum(strDatLabel, vFaceId, "Least material condition")
    End Function

    Public Function AddDatumMax(ByVal strDatLabel As String, ByVal vFaceId As Long) As Long
        Return MakeDatum(strDatLabel, vFaceId, "Maximum material condition")
    End Function

    Public Sub AddFacesWithinThresholdToWorkingstep(ByVal selectedWs As Long, ByVal p2 As Double)
        ' Engine computation, not rebuilt: the design stays as it is.
    End Sub

    Public Sub AddFaceToCalloutAdd(ByVal nCalloutID As Long, ByVal nId As Long)
        If Known(nCalloutID) Then AddRef(nCalloutID, "Faces", nId)
    End Sub

    Public Sub AddFaceToCalloutAddOrigin(ByVal v As Long, ByVal p2 As Long)
        If Known(v) Then AddRef(v, "Faces", p2)
    End Sub

    Public Sub AddFaceToCalloutAddTarget(ByVal v As Long, ByVal p2 As Long)
        If Known(v) Then AddRef(v, "TargetFaces", p2)
    End Sub

    Public Sub AddFaceToCalloutRemove(ByVal nCalloutID As Long, ByVal nId As Long)
        DelRef(nCalloutID, "Faces", nId) : DelRef(nCalloutID, "TargetFaces", nId)
    End Sub

    Public Sub AddFaceToCalloutRemoveAll(ByVal nCalloutID As Long)
        Put(nCalloutID, "Faces", "") : Put(nCalloutID, "TargetFaces", "")
    End Sub

    Public Function AddSurfaceTextureParameter(ByVal face_id As Long, ByVal param As String, ByVal value As Double, ByVal p4 As String) As Long
        Dim t = MakeTol("SURFACE_TEXTURE_PARAMETER", face_id, value)
        Put(t, "Parameter", param) : Put(t, "Method", p4)
        Return t
    End Function

    Public Function AddToleranceAngularity(ByVal face As Long, ByVal d As Double, ByVal datums As String) As Long
        Return MakeTol("ANGULARITY_TOLERANCE", face, d, datums)
    End Function

    Public Function AddToleranceConcentricity(ByVal face As Long, ByVal d As Double, ByVal datums As String) As Long
        Return MakeTol("CONCENTRICITY_TOLERANCE", face, d, datums)
    End Function

    Public Function AddToleranceCylindricity(ByVal face As Long, ByVal d As Double) As Long
        Return MakeTol("CYLINDRICITY_TOLERANCE", face, d)
    End Function

    Public Function AddToleranceDistanceCurved(ByVal face As Long, ByVal face2 As Long, ByVal d As Double, ByVal b As Double, ByVal l As Double) As Long
        Return MakeTol("CURVED_DISTANCE_DIMENSION", face, d, "", face2, b, l)
    End Function

    Public Function AddToleranceDistanceLinear(ByVal face As Long, ByVal face2 As Long, ByVal d As Double, ByVal b As Double, ByVal l As Double) As Long
        Return MakeTol("LINEAR_DISTANCE_DIMENSION", face, d, "", face2, b, l)
    End Function

    Public Function AddToleranceFlatness(ByVal face As Long, ByVal d As Double) As Long
        Return MakeTol("FLATNESS_TOLERANCE", face, d)
    End Function

    Public Function AddToleranceLineProfile(ByVal face As Long, ByVal d As Double, ByVal datums As String) As Long
        Return MakeTol("LINE_PROFILE_TOLERANCE", face, d, datums)
    End Function

    Public Function AddToleranceParallelism(ByVal face As Long, ByVal d As Double, ByVal datums As String) As Long
        Return MakeTol("PARALLELISM_TOLERANCE", face, d, datums)
    End Function

    Public Function AddTolerancePerpendicularity(ByVal face As Long, ByVal d As Double, ByVal datums As String) As Long
        Return MakeTol("PERPENDICULARITY_TOLERANCE", face, d, datums)
    End Function

    Public Function AddTolerancePosition(ByVal face As Long, ByVal d As Double, ByVal datums As String) As Long
        Return MakeTol("POSITION_TOLERANCE", face, d, datums)
    End Function

    Public Function AddToleranceRoundness(ByVal face As Long, ByVal d As Double) As Long
        Return MakeTol("ROUNDNESS_TOLERANCE", face, d)
    End Function

    Public Function AddToleranceSizeAngular(ByVal face As Long, ByVal d As Double, ByVal b As Double, ByVal l As Double) As Long
        Return MakeTol("ANGULAR_SIZE_DIMENSION", face, d, "", 0, b, l)
    End Function

    Public Function AddToleranceSizeCurved(ByVal face As Long, ByVal d As Double, ByVal b As Double, ByVal l As Double) As Long
        Return MakeTol("CURVED_SIZE_DIMENSION", face, d, "", 0, b, l)
    End Function

    Public Function AddToleranceSizeDiameter(ByVal face As Long, ByVal d As Double, ByVal b As Double, ByVal l As Double) As Long
        Return MakeTol("DIAMETER_SIZE_DIMENSION", face, d, "", 0, b, l)
    End Function

    Public Function AddToleranceSizeHeight(ByVal face As Long, ByVal d As Double, ByVal b As Double, ByVal l As Double) As Long
        Return MakeTol("HEIGHT_SIZE_DIMENSION", face, d, "", 0, b, l)
    End Function

    Public Function AddToleranceSizeLength(ByVal face As Long, ByVal d As Double, ByVal b As Double, ByVal l As Double) As Long
        Return MakeTol("LENGTH_SIZE_DIMENSION", face, d, "", 0, b, l)
    End Function

    Public Function AddToleranceSizeRadial(ByVal face As Long, ByVal d As Double, ByVal b As Double, ByVal l As Double) As Long
        Return MakeTol("RADIAL_SIZE_DIMENSION", face, d, "", 0, b, l)
    End Function

    Public Function AddToleranceSizeThickness(ByVal face As Long, ByVal d As Double, ByVal b As Double, ByVal l As Double) As Long
        Return MakeTol("THICKNESS_SIZE_DIMENSION", face, d, "", 0, b, l)
    End Function

    Public Function AddToleranceSizeWidth(ByVal face As Long, ByVal d As Double, ByVal b As Double, ByVal l As Double) As Long
        Return MakeTol("WIDTH_SIZE_DIMENSION", face, d, "", 0, b, l)
    End Function

    Public Function AddToleranceStraightness(ByVal face As Long, ByVal d As Double) As Long
        Return MakeTol("STRAIGHTNESS_TOLERANCE", face, d)
    End Function

    Public Function AddToleranceSurfaceProfile(ByVal face As Long, ByVal d As Double, ByVal datums As String) As Long
        Return MakeTol("SURFACE_PROFILE_TOLERANCE", face, d, datums)
    End Function

    Public Function AddToleranceSymmetry(ByVal face As Long, ByVal d As Double, ByVal datums As String) As Long
        Return MakeTol("SYMMETRY_TOLERANCE", face, d, datums)
    End Function

    Public Sub CompensationWorkingstepApply(ByVal nId As Long)
        If IsStep(nId) Then Put(nId, "Applied", True)
    End Sub

    Public Sub CompensationWorkingstepChangeNominalFaces(ByVal nWSID As Long, ByVal p2 As Long, ByVal p3 As Long, ByVal p4 As Long)
        If IsStep(nWSID) Then PutFaces3(nWSID, "NominalFaces", p2, p3, p4)
    End Sub

    Public Function CompensationWorkingstepFrameDefinition(ByVal insert_wp As Long, ByVal insert_idx As Long, ByVal p3 As String, ByVal p4 As Long, ByVal p5 As Long, ByVal p6 As Long) As Long
        Dim w = MakeExec("COMPENSATION_WORKINGSTEP", insert_wp, p3, insert_idx)
        Put(w, "IsFrameDefinition", True) : PutFaces3(w, "NominalFaces", p4, p5, p6)
        Return w
    End Function

    Public Function CompensationWorkingstepGetMeasurementCornerEvaluatedFaces(ByVal nId As Long, ByRef face1 As Long, ByRef face2 As Long, ByRef face3 As Long) As Long
        Return GetFaces3(nId, "EvaluatedFaces", face1, face2, face3)
    End Function

    Public Function CompensationWorkingstepGetMeasurementCornerFrameEvaluatedFaces(ByVal nId As Long, ByRef face1 As Long, ByRef face2 As Long, ByRef face3 As Long) As Long
        Return GetFaces3(LGet(nId, "FrameDefinition"), "EvaluatedFaces", face1, face2, face3)
    End Function

    Public Function CompensationWorkingstepGetMeasurementCornerFrameNominalFaces(ByVal nId As Long, ByRef face1 As Long, ByRef face2 As Long, ByRef face3 As Long) As Long
        Return GetFaces3(LGet(nId, "FrameDefinition"), "NominalFaces", face1, face2, face3)
    End Function

    Public Function CompensationWorkingstepGetMeasurementCornerNominalFaces(ByVal nId As Long, ByRef face1 As Long, ByRef face2 As Long, ByRef face3 As Long) As Long
        Return GetFaces3(nId, "NominalFaces", face1, face2, face3)
    End Function

    Public Function CompensationWorkingstepIsApplied(ByVal nElemId As Long) As Boolean
        Return BGet(nElemId, "Applied")
    End Function

    Public Function CompensationWorkingstepSetup(ByVal insert_wp As Long, ByVal insert_idx As Long, ByVal p3 As String, ByVal nSetupID As Long, ByVal nFrameDefID As Long, ByVal p6 As Long, ByVal p7 As Long, ByVal p8 As Long) As Long
        Dim w = MakeExec("COMPENSATION_WORKINGSTEP", insert_wp, p3, insert_idx)
        PutRef(w, "SetupWorkplan", nSetupID) : PutRef(w, "FrameDefinition", nFrameDefID) : PutFaces3(w, "NominalFaces", p6, p7, p8)
        Return w
    End Function

    Public Sub CompensationWorkingstepUnapply(ByVal nId As Long)
        Put(nId, "Applied", "")
    End Sub

    Public Sub DeleteDatum(ByVal p1 As Long)
        If IsKind(p1, "datum") Then Kill(p1)
    End Sub

    Public Sub DeleteTolerance(ByVal p1 As Long)
        If IsKind(p1, "tolerance") Then Kill(p1)
    End Sub

    Public Sub EvaluateToleranceUsingProbeResults(ByVal nId As Long)
        ' Engine computation, not rebuilt: the design stays as it is.
    End Sub

    Public Sub ExportConfiguration(ByVal p1 As String, ByVal p2 As String, ByVal p3 As String)
        WriteLines(p1, "// STEPNC-STANDIN configuration; design " & p2 & "; folder " & p3, AllIds())
    End Sub

    Public Sub ExportProbeInitialData(ByVal p1 As String, ByVal probeUnitString As String)
        WriteLines(p1, "// STEPNC-STANDIN probe initial data (" & probeUnitString & ")", Probes())
    End Sub

    Public Sub ExportProbeResultData(ByVal p1 As String, ByVal probeUnitString As String)
        WriteLines(p1, "// STEPNC-STANDIN probe results (" & probeUnitString & ")", Probes())
    End Sub

    Public Sub ExportToolStatus(ByVal p1 As String)
        WriteLines(p1, "// STEPNC-STANDIN tool status", AllOf("tool"))
    End Sub

    Public Function GetCalloutDraughtingCount(ByVal nId As Long) As Long
        Return Refs(nId, "Draughting").Count
    End Function

    Public Function GetCalloutDraughtingNext(ByVal nId As Long, ByVal nFace As Long) As Long
        Return Pick(Refs(nId, "Draughting"), nFace)
    End Function

    Public Function GetCalloutFaceCount(ByVal nId As Long) As Long
        Return FacesOf(nId).Count
    End Function

    Public Function GetCalloutFaceNext(ByVal nId As Long, ByVal nFace As Long) As Long
        Return Pick(FacesOf(nId), nFace)
    End Function

    Public Function GetCompensationMeasurementWorkpiece(ByVal nId As Long) As Long
        Return LGet(nId, "MeasurementWorkpiece")
    End Function

    Public Function GetDatumDraughtingCount(ByVal datum_id As Long) As Long
        Return Refs(datum_id, "Draughting").Count
    End Function

    Public Function GetDatumDraughtingNext(ByVal datum_id As Long, ByVal nFace As Long) As Long
        Return Pick(Refs(datum_id, "Draughting"), nFace)
    End Function

    Public Function GetDatumFaceCount(ByVal nId As Long) As Long
        Return FacesOf(nId).Count
    End Function

    Public Function GetDatumFaceNext(ByVal nId As Long, ByVal nFace As Long) As Long
        Return Pick(FacesOf(nId), nFace)
    End Function

    Public Function GetDatumLabel(ByVal nId As Long) As String
        Return If(IsKind(nId, "datum"), Nm(nId), "")
    End Function

    Public Function GetDatumModifier(ByVal nId As Long) As String
        Return SGet(nId, "Modifier")
    End Function

    Public Sub GetDatumTargetCircle(ByVal nTarg As Long, ByRef d1 As Double, ByRef plx As Double, ByRef ply As Double, ByRef plz As Double, ByRef d4 As Double, ByRef d5 As Double, ByRef d6 As Double)
        d1 = NGet(nTarg, "Diameter")
        Xyz(nTarg, "Location", 0, plx, ply, plz) : Xyz(nTarg, "Normal", 0, d4, d5, d6)
    End Sub

    Public Function GetDatumTargetCount(ByVal nId As Long) As Long
        Return KidsOf(nId, "target").Count
    End Function

    Public Function GetDatumTargetNext(ByVal nId As Long, ByVal i As Long) As Long
        Return Pick(KidsOf(nId, "target"), i)
    End Function

    Public Sub GetDatumTargetPoint(ByVal nTarg As Long, ByRef plx As Double, ByRef ply As Double, ByRef plz As Double)
        Xyz(nTarg, "Location", 0, plx, ply, plz)
    End Sub

    Public Sub GetDatumTargetRectangle(ByVal nTarg As Long, ByRef d1 As Double, ByRef d2 As Double, ByRef plx As Double, ByRef ply As Double, ByRef plz As Double, ByRef d4 As Double, ByRef d5 As Double, ByRef d6 As Double, ByRef d3 As Double, ByRef d7 As Double, ByRef d8 As Double)
        d1 = NGet(nTarg, "Length") : d2 = NGet(nTarg, "Width")
        Xyz(nTarg, "Location", 0, plx, ply, plz) : Xyz(nTarg, "Normal", 0, d4, d5, d6) : Xyz(nTarg, "RefDirection", 0, d3, d7, d8)
    End Sub

    Public Sub GetDatumTargetStraightLine(ByVal nTarg As Long, ByRef d1 As Double, ByRef plx As Double, ByRef ply As Double, ByRef plz As Double, ByRef d4 As Double, ByRef d5 As Double, ByRef d6 As Double)
        d1 = NGet(nTarg, "Length")
        Xyz(nTarg, "Location", 0, plx, ply, plz) : Xyz(nTarg, "Direction", 0, d4, d5, d6)
    End Sub

    Public Function GetDatumTargetType(ByVal nTarg As Long) As String
        Return If(IsKind(nTarg, "target"), Typ(nTarg), "")
    End Function

    Public Function GetDatumType(ByVal nId As Long) As String
        Return If(IsKind(nId, "datum"), Typ(nId), "")
    End Function

    Public Function GetDatumUsingLabel(ByVal p1 As String, ByRef str As String) As Integer
        ' Non-zero (the datum) when a datum has this label; str gets its modifier.
        Dim d = AllOf("datum").FirstOrDefault(Function(x) Nm(x).Equals(p1, StringComparison.OrdinalIgnoreCase))
        str = SGet(d, "Modifier")
        Return CInt(d)
    End Function

    Public Function GetFaceMeasureGeometryType(ByVal nFaceID As Long) As String
        Return SGet(nFaceID, "Geometry")
    End Function

    Public Function GetFaceStatusTolerance(ByVal face As Long, ByVal nId As Long) As String
        ' The tolerance's grade on its own faces, "datum a".. on the faces of its datums, else "none".
        If FacesOf(nId).Contains(face) Then Return GetToleranceGrade(nId)
        Dim d = Refs(nId, "Datums").FirstOrDefault(Function(x) FacesOf(x).Contains(face))
        Return If(d = 0, "none", "datum " & Nm(d).ToLowerInvariant())
    End Function

    Public Function GetFaceStatusTool(ByVal face As Long, ByVal nId As Long) As String
        Return Worst(TolsOf(nId).Where(Function(t) FacesOf(t).Contains(face)).Select(Function(t) Grade(t)))
    End Function

    Public Function GetFeatureAllCount() As Long
        Return AllOf("feature").Count
    End Function

    Public Function GetFeatureAllNext(ByVal i As Long) As Long
        Return Pick(AllOf("feature"), i)
    End Function

    Public Function GetProbeGrade(ByVal nId As Long) As String
        Return Grade(LGet(nId, "Tolerance"))
    End Function

    Public Function GetProbeInitialData(ByVal nProbeId As Long, ByRef nX As Double, ByRef nY As Double, ByRef nZ As Double, ByRef dX As Double, ByRef dY As Double, ByRef dZ As Double) As String
        Xyz(nProbeId, "Point", 0, nX, nY, nZ) : Xyz(nProbeId, "Direction", 0, dX, dY, dZ)
        Return Nm(nProbeId)
    End Function

    Public Function GetProbeResultData(ByVal nProbeId As Long, ByRef value As Double) As Double
        value = NGet(nProbeId, "Result")
        Return NGet(nProbeId, "Nominal")
    End Function

    Public Function GetSurfaceTextureParameterMeasuringMethod(ByVal nId As Long) As String
        Return SGet(nId, "Method")
    End Function

    Public Function GetSurfaceTextureParameterName(ByVal nId As Long) As String
        Return SGet(nId, "Parameter")
    End Function

    Public Function GetSurfaceTextureParameterValueUnit(ByVal nId As Long) As String
        Return Unit(nId, "Unit", "um")
    End Function

    Public Function GetToleranceAndToolFaceCount(ByVal gdt_id As Long, ByVal tool_id As Long) As Long
        Return FacesOf(gdt_id).Intersect(FacesOf(tool_id)).Count()
    End Function

    Public Function GetToleranceAndToolFaceNext(ByVal gdt_id As Long, ByVal tool_id As Long, ByVal nFace As Long) As Long
        Return Pick(FacesOf(gdt_id).Intersect(FacesOf(tool_id)).ToList(), nFace)
    End Function

    Public Function GetToleranceDatumCount(ByVal nId As Long) As Long
        Return Refs(nId, "Datums").Count
    End Function

    Public Function GetToleranceDatumNext(ByVal nId As Long, ByVal i As Long) As Long
        Return Pick(Refs(nId, "Datums"), i)
    End Function

    Public Function GetToleranceDatumNextLabel(ByVal nId As Long, ByVal nDat As Long) As String
        Return Nm(Pick(Refs(nId, "Datums"), nDat))
    End Function

    Public Function GetToleranceDatumNextModifier(ByVal nId As Long, ByVal nDat As Long) As String
        Return SGet(Pick(Refs(nId, "Datums"), nDat), "Modifier")
    End Function

    Public Function GetToleranceDraughtingCount(ByVal nId As Long) As Long
        Return Refs(nId, "Draughting").Count
    End Function

    Public Function GetToleranceDraughtingNext(ByVal nId As Long, ByVal nFace As Long) As Long
        Return Pick(Refs(nId, "Draughting"), nFace)
    End Function

    Public Function GetToleranceFaceCount(ByVal nId As Long) As Long
        Return FacesOf(nId).Count
    End Function

    Public Function GetToleranceFaceNext(ByVal nId As Long, ByVal nIdx As Long) As Long
        Return Pick(FacesOf(nId), nIdx)
    End Function

    Public Function GetToleranceGrade(ByVal nId As Long) As String
        Return Grade(nId)
    End Function

    Public Function GetToleranceMeasuredValue(ByVal nId As Long, ByRef nHasLowerLimit As Boolean, ByRef nHasUpperLimit As Boolean, ByRef dTolValue As Double) As Double
        ' The tolerance value (flagged as the lower limit) and the measured value (the upper one).
        dTolValue = NHas(nId, "Value", nHasLowerLimit)
        Return NHas(nId, "MeasuredValue", nHasUpperLimit)
    End Function

    Public Function GetTolerancePlusMinus(ByVal nId As Long, ByRef dLowValue As Double, ByRef dHighValue As Double) As Boolean
        dLowValue = NGet(nId, "Minus") : dHighValue = NGet(nId, "Plus")
        Return Has(nId, "Plus") OrElse Has(nId, "Minus")
    End Function

    Public Function GetToleranceProbeCount(ByVal nFeature As Long) As Long
        Return Users("Feature", nFeature, "exec").Where(Function(x) Typ(x).Contains("PROBING")).Count()
    End Function

    Public Function GetToleranceProbeNext(ByVal nFeature As Long, ByVal nProbe As Long) As Long
        Return Pick(Users("Feature", nFeature, "exec").Where(Function(x) Typ(x).Contains("PROBING")).ToList(), nProbe)
    End Function

    Public Function GetToleranceRelatedToleranceCount(ByVal nID As Long) As Long
        Return TolsOf(nID).Where(Function(t) t <> nID).Count()
    End Function

    Public Function GetToleranceRelatedToleranceNext(ByVal nID As Long, ByVal i As Long) As Long
        Return Pick(TolsOf(nID).Where(Function(t) t <> nID).ToList(), i)
    End Function

    Public Function GetToleranceType(ByVal nId As Long) As String
        Return If(IsKind(nId, "tolerance"), Typ(nId), "")
    End Function

    Public Function GetToleranceUnit(ByVal nId As Long) As String
        Return Unit(nId, "Unit", If(Typ(nId).StartsWith("ANGULAR"), "deg", LenUnit()))
    End Function

    Public Function GetToolDiameterAdvice(ByVal toolid As Long, ByRef b2 As Boolean) As Double
        Return NHas(toolid, "DiameterAdvice", b2)
    End Function

    Public Function GetToolDiameterAdviceStatus(ByVal nId As Long) As String
        Return SGet(nId, "DiameterAdviceStatus")
    End Function

    Public Function GetToolLengthAdvice(ByVal toolid As Long, ByRef b2 As Boolean) As Double
        Return NHas(toolid, "LengthAdvice", b2)
    End Function

    Public Function GetToolLengthAdviceStatus(ByVal nId As Long) As String
        Return SGet(nId, "LengthAdviceStatus")
    End Function

    Public Function GetToolRadiusAdvice(ByVal toolid As Long, ByRef b2 As Boolean) As Double
        Return NHas(toolid, "RadiusAdvice", b2)
    End Function

    Public Function GetToolRadiusAdviceStatus(ByVal nId As Long) As String
        Return SGet(nId, "RadiusAdviceStatus")
    End Function

    Public Function GetWorkingstepToleranceCount(ByVal nId As Long) As Long
        Return TolsOf(nId).Count
    End Function

    Public Function GetWorkingstepToleranceNext(ByVal nId As Long, ByVal nIdx As Long) As Long
        Return Pick(TolsOf(nId), nIdx)
    End Function

    Public Function GetWorkpieceDatumAllCount(ByVal wpid As Long) As Long
        Return Tree(wpid).Where(Function(x) IsKind(x, "datum")).Count()
    End Function

    Public Function GetWorkpieceDatumAllNext(ByVal wpid As Long, ByVal nDatum As Long) As Long
        Return Pick(Tree(wpid).Where(Function(x) IsKind(x, "datum")).ToList(), nDatum)
    End Function

    Public Function GetWorkpieceDatumCount(ByVal nWP As Long) As Long
        Return KidsOf(nWP, "datum").Count
    End Function

    Public Function GetWorkpieceDatumNext(ByVal nWP As Long, ByVal i As Long) As Long
        Return Pick(KidsOf(nWP, "datum"), i)
    End Function

    Public Function GetWorkpieceOfDatum(ByVal nId As Long) As Long
        Return If(IsKind(nId, "datum"), Anc(nId, "workpiece"), 0)
    End Function

    Public Function GetWorkpieceOfTolerance(ByVal nId As Long) As Long
        Return If(IsKind(nId, "tolerance"), Anc(nId, "workpiece"), 0)
    End Function

    Public Function GetWorkpieceToleranceCount(ByVal nWP As Long) As Long
        Return KidsOf(nWP, "tolerance").Count
    End Function

    Public Function GetWorkpieceToleranceNext(ByVal nWP As Long, ByVal i As Long) As Long
        Return Pick(KidsOf(nWP, "tolerance"), i)
    End Function

    Public Function GetWorkpieceUnusedCalloutCount(ByVal nWP As Long) As Long
        Return KidsOf(nWP, "callout").Count
    End Function

    Public Function GetWorkpieceUnusedCalloutNext(ByVal nWP As Long, ByVal i As Long, ByRef c_name As String) As Long
        Dim c = Pick(KidsOf(nWP, "callout"), i)
        c_name = Nm(c)
        Return c
    End Function

    Public Function GetWorkplanToleranceCount(ByVal nId As Long) As Long
        Return TolsOf(nId).Count
    End Function

    Public Function GetWorkplanToleranceNext(ByVal nId As Long, ByVal nIdx As Long) As Long
        Return Pick(TolsOf(nId), nIdx)
    End Function

    Public Sub ImportProbeResultData(ByVal p1 As String, ByVal probeUnitString As String)
        ' Engine computation, not rebuilt: the design stays as it is.
    End Sub

    Public Sub ImportUsingConfiguration(ByVal p1 As String)
        ' Engine computation, not rebuilt: the design stays as it is.
    End Sub

    Public Function NavigateFaceToCalloutCount(ByVal nFaceID As Long) As Long
        Return Callouts(nFaceID).Count
    End Function

    Public Function NavigateFaceToCalloutNext(ByVal nFaceID As Long, ByVal i As Long) As Long
        Return Pick(Callouts(nFaceID), i)
    End Function

    Public Function NavigateFaceToToleranceCount(ByVal nFaceID As Long) As Long
        Return TolsOf(nFaceID).Count
    End Function

    Public Function NavigateFaceToToleranceNext(ByVal nFaceID As Long, ByVal i As Long) As Long
        Return Pick(TolsOf(nFaceID), i)
    End Function

    Public Function NavigateFeatureToToleranceCount(ByVal nId As Long) As Long
        Return TolsOf(nId).Count
    End Function

    Public Function NavigateFeatureToToleranceNext(ByVal nId As Long, ByVal i As Long) As Long
        Return Pick(TolsOf(nId), i)
    End Function

    Public Function NavigateFeatureToToolCount(ByVal nId As Long) As Long
        Return Collect(FeatureSteps(nId), "Tool").Count
    End Function

    Public Function NavigateFeatureToToolNext(ByVal nId As Long, ByVal i As Long) As Long
        Return Pick(Collect(FeatureSteps(nId), "Tool"), i)
    End Function

    Public Function NavigateFeatureToWorkingstepCount(ByVal nId As Long) As Long
        Return FeatureSteps(nId).Count
    End Function

    Public Function NavigateFeatureToWorkingstepNext(ByVal nId As Long, ByVal i As Long) As Long
        Return Pick(FeatureSteps(nId), i)
    End Function

    Public Function NavigateToleranceAndToolToWorkingstepCount(ByVal gdt_id As Long, ByVal tool_id As Long) As Long
        Return ToolSteps(tool_id).Where(Function(s) TolsOf(s).Contains(gdt_id)).Count()
    End Function

    Public Function NavigateToleranceAndToolToWorkingstepNext(ByVal gdt_id As Long, ByVal tool_id As Long, ByVal nStep As Long) As Long
        Return Pick(ToolSteps(tool_id).Where(Function(s) TolsOf(s).Contains(gdt_id)).ToList(), nStep)
    End Function

    Public Function NavigateToleranceToToolCount(ByVal nId As Long) As Long
        Return TolTools(nId).Count
    End Function

    Public Function NavigateToleranceToToolNext(ByVal nId As Long, ByVal j As Long) As Long
        Return Pick(TolTools(nId), j)
    End Function

    Public Function NavigateToolToFaceCount(ByVal nId As Long) As Long
        Return FacesOf(nId).Count
    End Function

    Public Function NavigateToolToFaceNext(ByVal nId As Long, ByVal nFace As Long) As Long
        Return Pick(FacesOf(nId), nFace)
    End Function

    Public Function NavigateToolToToleranceCount(ByVal nId As Long) As Long
        Return TolsOf(nId).Count
    End Function

    Public Function NavigateToolToToleranceNext(ByVal nId As Long, ByVal n As Long) As Long
        Return Pick(TolsOf(nId), n)
    End Function

    Public Function NavigateToolToWorkingstepCount(ByVal nId As Long) As Long
        Return ToolSteps(nId).Count
    End Function

    Public Function NavigateToolToWorkingstepNext(ByVal tool_id As Long, ByVal nStep As Long) As Long
        Return Pick(ToolSteps(tool_id), nStep)
    End Function

    Public Function PlanBSplineProbing(ByVal wp As Long, ByVal idx As Long, ByVal p3 As String, ByVal nGeomID As Long, ByVal dPtDir0 As Integer, ByVal dPtDir1 As Integer) As Long
        Return PlanProbing(wp, idx, p3, nGeomID)
    End Function

    Public Function PlanCylinderProbing(ByVal wp As Long, ByVal idx As Long, ByVal p3 As String, ByVal nGeomID As Long, ByVal dPtDir0 As Integer, ByVal dPtDir1 As Integer) As Long
        Return PlanProbing(wp, idx, p3, nGeomID)
    End Function

    Public Function PlanPlaneProbing(ByVal wp As Long, ByVal idx As Long, ByVal p3 As String, ByVal nGeomID As Long, ByVal dPtDir0 As Integer, ByVal dPtDir1 As Integer) As Long
        Return PlanProbing(wp, idx, p3, nGeomID)
    End Function

    Public Sub PlanSetDeltaUandV(ByVal p1 As Double, ByVal p2 As Double)
        Opt("PlanDeltaU") = Fmt(p1) : Opt("PlanDeltaV") = Fmt(p2)
    End Sub

    Public Sub PlanSetStartClear(ByVal dStart As Double, ByVal dClear As Double)
        Opt("PlanStart") = Fmt(dStart) : Opt("PlanClear") = Fmt(dClear)
    End Sub

    Public Sub PlanUsingClearAlways()
        Opt("PlanClearStyle") = "always"
    End Sub

    Public Sub PlanUsingClearAtStartEndOnly()
        Opt("PlanClearStyle") = "start and end"
    End Sub

    Public Sub PlanUsingNormal()
        Opt("PlanDirection") = "normal"
    End Sub

    Public Sub PlanUsingXandY()
        Opt("PlanDirection") = "x and y"
    End Sub

    Public Sub PlanUsingXorY()
        Opt("PlanDirection") = "x or y"
    End Sub

    Public Sub PlanUsingZAxis()
        Opt("PlanDirection") = "z"
    End Sub

    Public Sub PutProbeResult(ByVal probenum As Integer, ByVal dValue As Double)
        Put(probenum, "Result", dValue)
    End Sub

    Public Sub PutProbeResultXPos(ByVal probenum As Integer, ByVal dt As Double)
        Put(probenum, "ResultX", dt)
    End Sub

    Public Sub PutProbeResultYPos(ByVal probenum As Integer, ByVal dt As Double)
        Put(probenum, "ResultY", dt)
    End Sub

    Public Sub PutProbeResultZPos(ByVal probenum As Integer, ByVal dt As Double)
        Put(probenum, "ResultZ", dt)
    End Sub

    Public Sub PutToleranceMeasuredValue(ByVal nId As Long, ByVal nVal As Double)
        If IsKind(nId, "tolerance") Then Put(nId, "MeasuredValue", nVal)
    End Sub

    Public Sub ResetTolerance()
        For Each t In AllOf("tolerance").Where(Function(x) Has(x, "MeasuredValue")) : Put(t, "MeasuredValue", "") : Next
    End Sub

    Public Sub ResetTool()
        ' Current values and advice go back to unset; the nominal values stay.
        For Each t In AllOf("tool")
            For Each k In E(t).Vals.Keys.Where(Function(x) x.StartsWith("Current") OrElse x.Contains("Advice")).ToList()
                Put(t, k, "")
            Next
        Next
    End Sub

    Public Sub TakeToolAdvice()
        ' Each advised diameter, length or radius becomes the tool's current value.
        For Each t In AllOf("tool")
            For Each k In {"Diameter", "Length", "Radius"}.Where(Function(x) Has(t, x & "Advice"))
                Put(t, "Current" & If(k = "Radius", "CornerRadius", k), NGet(t, k & "Advice"))
            Next
        Next
    End Sub

    Public Function ToolMonitoringIsOn() As Integer
        Return If(Opt.ContainsKey("ToolMonitoring"), 1, 0)
    End Function

    Public Sub ToolMonitoringOff()
        Opt.Remove("ToolMonitoring")
    End Sub

    Public Sub ToolMonitoringOn()
        Opt("ToolMonitoring") = "1"
    End Sub

    Public Sub WorkpiecePlacementUsingDatum(ByVal p1 As Long, ByVal trim As String, ByVal p3 As Long, ByVal p4 As String)
        ' Engine computation, not rebuilt: the design stays as it is.
    End Sub

    Public Sub WorkpiecePlacementUsingFaces(ByVal p1 As Long, ByVal p2 As Long, ByVal p3 As Long, ByVal p4 As Long, ByVal p5 As Long, ByVal p6 As Long, ByVal p7 As Long)
        ' Engine computation, not rebuilt: the design stays as it is.
    End Sub

    Public Sub WorkplanSetupPlacementUsingFaces(ByVal nId As Long, ByVal lstFace0 As Long, ByVal lstFace1 As Long, ByVal lstFace2 As Long)
        ' Engine computation, not rebuilt: the design stays as it is.
    End Sub

    ' Probing executables, with what is under them.
    Private Function Probes() As List(Of Long)
        Return Execs(MainWp()).Where(Function(x) Typ(x).Contains("PROBING")).SelectMany(Function(x) Tree(x)).ToList()
    End Function

    ' No probe points are planned: the probing workingstep is made on the face, named as asked.
    Private Function PlanProbing(wp As Long, idx As Long, name As String, face As Long) As Long
        Dim p = MakeExec("WORKPIECE_PROBING", wp, name, idx)
        AddRef(p, "Faces", face)
        Return p
    End Function

    Private Function Callouts(face As Long) As List(Of Long)
        Return Cur.Order.Where(Function(x) (x.Kind = "tolerance" OrElse x.Kind = "datum") AndAlso FacesOf(x.Id).Contains(face)).Select(Function(x) x.Id).ToList()
    End Function

    Private Function FeatureSteps(f As Long) As List(Of Long)
        Return Steps(0).Where(Function(s) StepFeatures(s).Contains(f)).ToList()
    End Function

    Private Function TolTools(t As Long) As List(Of Long)
        Return Collect(Steps(0).Where(Function(s) TolsOf(s).Contains(t)), "Tool")
    End Function

End Class
