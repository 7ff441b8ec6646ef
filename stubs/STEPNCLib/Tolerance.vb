' Stand-in for the STEP-NC engine's Tolerance (STEPNCLib), which is not in the tree and cannot be had here.
' Only the members the program calls, with the program's signatures; see README.md ("Stand-ins").

Public Class Tolerance

    Public Function AddDatum(ByVal strDatLabel As String, ByVal vFaceId As Long) As Long
        Return 0
    End Function

    Public Function AddDatumLeast(ByVal strDatLabel As String, ByVal vFaceId As Long) As Long
        Return 0
    End Function

    Public Function AddDatumMax(ByVal strDatLabel As String, ByVal vFaceId As Long) As Long
        Return 0
    End Function

    Public Sub AddFacesWithinThresholdToWorkingstep(ByVal selectedWs As Long, ByVal p2 As Double)
    End Sub

    Public Sub AddFaceToCalloutAdd(ByVal nCalloutID As Long, ByVal nId As Long)
    End Sub

    Public Sub AddFaceToCalloutAddOrigin(ByVal v As Long, ByVal p2 As Long)
    End Sub

    Public Sub AddFaceToCalloutAddTarget(ByVal v As Long, ByVal p2 As Long)
    End Sub

    Public Sub AddFaceToCalloutRemove(ByVal nCalloutID As Long, ByVal nId As Long)
    End Sub

    Public Sub AddFaceToCalloutRemoveAll(ByVal nCalloutID As Long)
    End Sub

    Public Function AddSurfaceTextureParameter(ByVal face_id As Long, ByVal param As String, ByVal value As Double, ByVal p4 As String) As Long
        Return 0
    End Function

    Public Function AddToleranceAngularity(ByVal face As Long, ByVal d As Double, ByVal datums As String) As Long
        Return 0
    End Function

    Public Function AddToleranceConcentricity(ByVal face As Long, ByVal d As Double, ByVal datums As String) As Long
        Return 0
    End Function

    Public Function AddToleranceCylindricity(ByVal face As Long, ByVal d As Double) As Long
        Return 0
    End Function

    Public Function AddToleranceDistanceCurved(ByVal face As Long, ByVal face2 As Long, ByVal d As Double, ByVal b As Double, ByVal l As Double) As Long
        Return 0
    End Function

    Public Function AddToleranceDistanceLinear(ByVal face As Long, ByVal face2 As Long, ByVal d As Double, ByVal b As Double, ByVal l As Double) As Long
        Return 0
    End Function

    Public Function AddToleranceFlatness(ByVal face As Long, ByVal d As Double) As Long
        Return 0
    End Function

    Public Function AddToleranceLineProfile(ByVal face As Long, ByVal d As Double, ByVal datums As String) As Long
        Return 0
    End Function

    Public Function AddToleranceParallelism(ByVal face As Long, ByVal d As Double, ByVal datums As String) As Long
        Return 0
    End Function

    Public Function AddTolerancePerpendicularity(ByVal face As Long, ByVal d As Double, ByVal datums As String) As Long
        Return 0
    End Function

    Public Function AddTolerancePosition(ByVal face As Long, ByVal d As Double, ByVal datums As String) As Long
        Return 0
    End Function

    Public Function AddToleranceRoundness(ByVal face As Long, ByVal d As Double) As Long
        Return 0
    End Function

    Public Function AddToleranceSizeAngular(ByVal face As Long, ByVal d As Double, ByVal b As Double, ByVal l As Double) As Long
        Return 0
    End Function

    Public Function AddToleranceSizeCurved(ByVal face As Long, ByVal d As Double, ByVal b As Double, ByVal l As Double) As Long
        Return 0
    End Function

    Public Function AddToleranceSizeDiameter(ByVal face As Long, ByVal d As Double, ByVal b As Double, ByVal l As Double) As Long
        Return 0
    End Function

    Public Function AddToleranceSizeHeight(ByVal face As Long, ByVal d As Double, ByVal b As Double, ByVal l As Double) As Long
        Return 0
    End Function

    Public Function AddToleranceSizeLength(ByVal face As Long, ByVal d As Double, ByVal b As Double, ByVal l As Double) As Long
        Return 0
    End Function

    Public Function AddToleranceSizeRadial(ByVal face As Long, ByVal d As Double, ByVal b As Double, ByVal l As Double) As Long
        Return 0
    End Function

    Public Function AddToleranceSizeThickness(ByVal face As Long, ByVal d As Double, ByVal b As Double, ByVal l As Double) As Long
        Return 0
    End Function

    Public Function AddToleranceSizeWidth(ByVal face As Long, ByVal d As Double, ByVal b As Double, ByVal l As Double) As Long
        Return 0
    End Function

    Public Function AddToleranceStraightness(ByVal face As Long, ByVal d As Double) As Long
        Return 0
    End Function

    Public Function AddToleranceSurfaceProfile(ByVal face As Long, ByVal d As Double, ByVal datums As String) As Long
        Return 0
    End Function

    Public Function AddToleranceSymmetry(ByVal face As Long, ByVal d As Double, ByVal datums As String) As Long
        Return 0
    End Function

    Public Sub CompensationWorkingstepApply(ByVal nId As Long)
    End Sub

    Public Sub CompensationWorkingstepChangeNominalFaces(ByVal nWSID As Long, ByVal p2 As Long, ByVal p3 As Long, ByVal p4 As Long)
    End Sub

    Public Function CompensationWorkingstepFrameDefinition(ByVal insert_wp As Long, ByVal insert_idx As Long, ByVal p3 As String, ByVal p4 As Long, ByVal p5 As Long, ByVal p6 As Long) As Long
        Return 0
    End Function

    Public Function CompensationWorkingstepGetMeasurementCornerEvaluatedFaces(ByVal nId As Long, ByRef face1 As Long, ByRef face2 As Long, ByRef face3 As Long) As Long
        Return 0
    End Function

    Public Function CompensationWorkingstepGetMeasurementCornerFrameEvaluatedFaces(ByVal nId As Long, ByRef face1 As Long, ByRef face2 As Long, ByRef face3 As Long) As Long
        Return 0
    End Function

    Public Function CompensationWorkingstepGetMeasurementCornerFrameNominalFaces(ByVal nId As Long, ByRef face1 As Long, ByRef face2 As Long, ByRef face3 As Long) As Long
        Return 0
    End Function

    Public Function CompensationWorkingstepGetMeasurementCornerNominalFaces(ByVal nId As Long, ByRef face1 As Long, ByRef face2 As Long, ByRef face3 As Long) As Long
        Return 0
    End Function

    Public Function CompensationWorkingstepIsApplied(ByVal nElemId As Long) As Boolean
        Return False
    End Function

    Public Function CompensationWorkingstepSetup(ByVal insert_wp As Long, ByVal insert_idx As Long, ByVal p3 As String, ByVal nSetupID As Long, ByVal nFrameDefID As Long, ByVal p6 As Long, ByVal p7 As Long, ByVal p8 As Long) As Long
        Return 0
    End Function

    Public Sub CompensationWorkingstepUnapply(ByVal nId As Long)
    End Sub

    Public Sub DeleteDatum(ByVal p1 As Long)
    End Sub

    Public Sub DeleteTolerance(ByVal p1 As Long)
    End Sub

    Public Sub EvaluateToleranceUsingProbeResults(ByVal nId As Long)
    End Sub

    Public Sub ExportConfiguration(ByVal p1 As String, ByVal p2 As String, ByVal p3 As String)
    End Sub

    Public Sub ExportProbeInitialData(ByVal p1 As String, ByVal probeUnitString As String)
    End Sub

    Public Sub ExportProbeResultData(ByVal p1 As String, ByVal probeUnitString As String)
    End Sub

    Public Sub ExportToolStatus(ByVal p1 As String)
    End Sub

    Public Function GetCalloutDraughtingCount(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function GetCalloutDraughtingNext(ByVal nId As Long, ByVal nFace As Long) As Long
        Return 0
    End Function

    Public Function GetCalloutFaceCount(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function GetCalloutFaceNext(ByVal nId As Long, ByVal nFace As Long) As Long
        Return 0
    End Function

    Public Function GetCompensationMeasurementWorkpiece(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function GetDatumDraughtingCount(ByVal datum_id As Long) As Long
        Return 0
    End Function

    Public Function GetDatumDraughtingNext(ByVal datum_id As Long, ByVal nFace As Long) As Long
        Return 0
    End Function

    Public Function GetDatumFaceCount(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function GetDatumFaceNext(ByVal nId As Long, ByVal nFace As Long) As Long
        Return 0
    End Function

    Public Function GetDatumLabel(ByVal nId As Long) As String
        Return ""
    End Function

    Public Function GetDatumModifier(ByVal nId As Long) As String
        Return ""
    End Function

    Public Sub GetDatumTargetCircle(ByVal nTarg As Long, ByRef d1 As Double, ByRef plx As Double, ByRef ply As Double, ByRef plz As Double, ByRef d4 As Double, ByRef d5 As Double, ByRef d6 As Double)
    End Sub

    Public Function GetDatumTargetCount(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function GetDatumTargetNext(ByVal nId As Long, ByVal i As Long) As Long
        Return 0
    End Function

    Public Sub GetDatumTargetPoint(ByVal nTarg As Long, ByRef plx As Double, ByRef ply As Double, ByRef plz As Double)
    End Sub

    Public Sub GetDatumTargetRectangle(ByVal nTarg As Long, ByRef d1 As Double, ByRef d2 As Double, ByRef plx As Double, ByRef ply As Double, ByRef plz As Double, ByRef d4 As Double, ByRef d5 As Double, ByRef d6 As Double, ByRef d3 As Double, ByRef d7 As Double, ByRef d8 As Double)
    End Sub

    Public Sub GetDatumTargetStraightLine(ByVal nTarg As Long, ByRef d1 As Double, ByRef plx As Double, ByRef ply As Double, ByRef plz As Double, ByRef d4 As Double, ByRef d5 As Double, ByRef d6 As Double)
    End Sub

    Public Function GetDatumTargetType(ByVal nTarg As Long) As String
        Return ""
    End Function

    Public Function GetDatumType(ByVal nId As Long) As String
        Return ""
    End Function

    Public Function GetDatumUsingLabel(ByVal p1 As String, ByRef str As String) As Integer
        Return 0
    End Function

    Public Function GetFaceMeasureGeometryType(ByVal nFaceID As Long) As String
        Return ""
    End Function

    Public Function GetFaceStatusTolerance(ByVal face As Long, ByVal nId As Long) As String
        Return ""
    End Function

    Public Function GetFaceStatusTool(ByVal face As Long, ByVal nId As Long) As String
        Return ""
    End Function

    Public Function GetFeatureAllCount() As Long
        Return 0
    End Function

    Public Function GetFeatureAllNext(ByVal i As Long) As Long
        Return 0
    End Function

    Public Function GetProbeGrade(ByVal nId As Long) As String
        Return ""
    End Function

    Public Function GetProbeInitialData(ByVal nProbeId As Long, ByRef nX As Double, ByRef nY As Double, ByRef nZ As Double, ByRef dX As Double, ByRef dY As Double, ByRef dZ As Double) As String
        Return ""
    End Function

    Public Function GetProbeResultData(ByVal nProbeId As Long, ByRef value As Double) As Double
        Return 0
    End Function

    Public Function GetSurfaceTextureParameterMeasuringMethod(ByVal nId As Long) As String
        Return ""
    End Function

    Public Function GetSurfaceTextureParameterName(ByVal nId As Long) As String
        Return ""
    End Function

    Public Function GetSurfaceTextureParameterValueUnit(ByVal nId As Long) As String
        Return ""
    End Function

    Public Function GetToleranceAndToolFaceCount(ByVal gdt_id As Long, ByVal tool_id As Long) As Long
        Return 0
    End Function

    Public Function GetToleranceAndToolFaceNext(ByVal gdt_id As Long, ByVal tool_id As Long, ByVal nFace As Long) As Long
        Return 0
    End Function

    Public Function GetToleranceDatumCount(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function GetToleranceDatumNext(ByVal nId As Long, ByVal i As Long) As Long
        Return 0
    End Function

    Public Function GetToleranceDatumNextLabel(ByVal nId As Long, ByVal nDat As Long) As String
        Return ""
    End Function

    Public Function GetToleranceDatumNextModifier(ByVal nId As Long, ByVal nDat As Long) As String
        Return ""
    End Function

    Public Function GetToleranceDraughtingCount(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function GetToleranceDraughtingNext(ByVal nId As Long, ByVal nFace As Long) As Long
        Return 0
    End Function

    Public Function GetToleranceFaceCount(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function GetToleranceFaceNext(ByVal nId As Long, ByVal nIdx As Long) As Long
        Return 0
    End Function

    Public Function GetToleranceGrade(ByVal nId As Long) As String
        Return ""
    End Function

    Public Function GetToleranceMeasuredValue(ByVal nId As Long, ByRef nHasLowerLimit As Boolean, ByRef nHasUpperLimit As Boolean, ByRef dTolValue As Double) As Double
        Return 0
    End Function

    Public Function GetTolerancePlusMinus(ByVal nId As Long, ByRef dLowValue As Double, ByRef dHighValue As Double) As Boolean
        Return False
    End Function

    Public Function GetToleranceProbeCount(ByVal nFeature As Long) As Long
        Return 0
    End Function

    Public Function GetToleranceProbeNext(ByVal nFeature As Long, ByVal nProbe As Long) As Long
        Return 0
    End Function

    Public Function GetToleranceRelatedToleranceCount(ByVal nID As Long) As Long
        Return 0
    End Function

    Public Function GetToleranceRelatedToleranceNext(ByVal nID As Long, ByVal i As Long) As Long
        Return 0
    End Function

    Public Function GetToleranceType(ByVal nId As Long) As String
        Return ""
    End Function

    Public Function GetToleranceUnit(ByVal nId As Long) As String
        Return ""
    End Function

    Public Function GetToolDiameterAdvice(ByVal toolid As Long, ByRef b2 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolDiameterAdviceStatus(ByVal nId As Long) As String
        Return ""
    End Function

    Public Function GetToolLengthAdvice(ByVal toolid As Long, ByRef b2 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolLengthAdviceStatus(ByVal nId As Long) As String
        Return ""
    End Function

    Public Function GetToolRadiusAdvice(ByVal toolid As Long, ByRef b2 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolRadiusAdviceStatus(ByVal nId As Long) As String
        Return ""
    End Function

    Public Function GetWorkingstepToleranceCount(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function GetWorkingstepToleranceNext(ByVal nId As Long, ByVal nIdx As Long) As Long
        Return 0
    End Function

    Public Function GetWorkpieceDatumAllCount(ByVal wpid As Long) As Long
        Return 0
    End Function

    Public Function GetWorkpieceDatumAllNext(ByVal wpid As Long, ByVal nDatum As Long) As Long
        Return 0
    End Function

    Public Function GetWorkpieceDatumCount(ByVal nWP As Long) As Long
        Return 0
    End Function

    Public Function GetWorkpieceDatumNext(ByVal nWP As Long, ByVal i As Long) As Long
        Return 0
    End Function

    Public Function GetWorkpieceOfDatum(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function GetWorkpieceOfTolerance(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function GetWorkpieceToleranceCount(ByVal nWP As Long) As Long
        Return 0
    End Function

    Public Function GetWorkpieceToleranceNext(ByVal nWP As Long, ByVal i As Long) As Long
        Return 0
    End Function

    Public Function GetWorkpieceUnusedCalloutCount(ByVal nWP As Long) As Long
        Return 0
    End Function

    Public Function GetWorkpieceUnusedCalloutNext(ByVal nWP As Long, ByVal i As Long, ByRef c_name As String) As Long
        Return 0
    End Function

    Public Function GetWorkplanToleranceCount(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function GetWorkplanToleranceNext(ByVal nId As Long, ByVal nIdx As Long) As Long
        Return 0
    End Function

    Public Sub ImportProbeResultData(ByVal p1 As String, ByVal probeUnitString As String)
    End Sub

    Public Sub ImportUsingConfiguration(ByVal p1 As String)
    End Sub

    Public Function NavigateFaceToCalloutCount(ByVal nFaceID As Long) As Long
        Return 0
    End Function

    Public Function NavigateFaceToCalloutNext(ByVal nFaceID As Long, ByVal i As Long) As Long
        Return 0
    End Function

    Public Function NavigateFaceToToleranceCount(ByVal nFaceID As Long) As Long
        Return 0
    End Function

    Public Function NavigateFaceToToleranceNext(ByVal nFaceID As Long, ByVal i As Long) As Long
        Return 0
    End Function

    Public Function NavigateFeatureToToleranceCount(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function NavigateFeatureToToleranceNext(ByVal nId As Long, ByVal i As Long) As Long
        Return 0
    End Function

    Public Function NavigateFeatureToToolCount(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function NavigateFeatureToToolNext(ByVal nId As Long, ByVal i As Long) As Long
        Return 0
    End Function

    Public Function NavigateFeatureToWorkingstepCount(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function NavigateFeatureToWorkingstepNext(ByVal nId As Long, ByVal i As Long) As Long
        Return 0
    End Function

    Public Function NavigateToleranceAndToolToWorkingstepCount(ByVal gdt_id As Long, ByVal tool_id As Long) As Long
        Return 0
    End Function

    Public Function NavigateToleranceAndToolToWorkingstepNext(ByVal gdt_id As Long, ByVal tool_id As Long, ByVal nStep As Long) As Long
        Return 0
    End Function

    Public Function NavigateToleranceToToolCount(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function NavigateToleranceToToolNext(ByVal nId As Long, ByVal j As Long) As Long
        Return 0
    End Function

    Public Function NavigateToolToFaceCount(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function NavigateToolToFaceNext(ByVal nId As Long, ByVal nFace As Long) As Long
        Return 0
    End Function

    Public Function NavigateToolToToleranceCount(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function NavigateToolToToleranceNext(ByVal nId As Long, ByVal n As Long) As Long
        Return 0
    End Function

    Public Function NavigateToolToWorkingstepCount(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function NavigateToolToWorkingstepNext(ByVal tool_id As Long, ByVal nStep As Long) As Long
        Return 0
    End Function

    Public Function PlanBSplineProbing(ByVal wp As Long, ByVal idx As Long, ByVal p3 As String, ByVal nGeomID As Long, ByVal dPtDir0 As Integer, ByVal dPtDir1 As Integer) As Long
        Return 0
    End Function

    Public Function PlanCylinderProbing(ByVal wp As Long, ByVal idx As Long, ByVal p3 As String, ByVal nGeomID As Long, ByVal dPtDir0 As Integer, ByVal dPtDir1 As Integer) As Long
        Return 0
    End Function

    Public Function PlanPlaneProbing(ByVal wp As Long, ByVal idx As Long, ByVal p3 As String, ByVal nGeomID As Long, ByVal dPtDir0 As Integer, ByVal dPtDir1 As Integer) As Long
        Return 0
    End Function

    Public Sub PlanSetDeltaUandV(ByVal p1 As Double, ByVal p2 As Double)
    End Sub

    Public Sub PlanSetStartClear(ByVal dStart As Double, ByVal dClear As Double)
    End Sub

    Public Sub PlanUsingClearAlways()
    End Sub

    Public Sub PlanUsingClearAtStartEndOnly()
    End Sub

    Public Sub PlanUsingNormal()
    End Sub

    Public Sub PlanUsingXandY()
    End Sub

    Public Sub PlanUsingXorY()
    End Sub

    Public Sub PlanUsingZAxis()
    End Sub

    Public Sub PutProbeResult(ByVal probenum As Integer, ByVal dValue As Double)
    End Sub

    Public Sub PutProbeResultXPos(ByVal probenum As Integer, ByVal dt As Double)
    End Sub

    Public Sub PutProbeResultYPos(ByVal probenum As Integer, ByVal dt As Double)
    End Sub

    Public Sub PutProbeResultZPos(ByVal probenum As Integer, ByVal dt As Double)
    End Sub

    Public Sub PutToleranceMeasuredValue(ByVal nId As Long, ByVal nVal As Double)
    End Sub

    Public Sub ResetTolerance()
    End Sub

    Public Sub ResetTool()
    End Sub

    Public Sub TakeToolAdvice()
    End Sub

    Public Function ToolMonitoringIsOn() As Integer
        Return 0
    End Function

    Public Sub ToolMonitoringOff()
    End Sub

    Public Sub ToolMonitoringOn()
    End Sub

    Public Sub WorkpiecePlacementUsingDatum(ByVal p1 As Long, ByVal trim As String, ByVal p3 As Long, ByVal p4 As String)
    End Sub

    Public Sub WorkpiecePlacementUsingFaces(ByVal p1 As Long, ByVal p2 As Long, ByVal p3 As Long, ByVal p4 As Long, ByVal p5 As Long, ByVal p6 As Long, ByVal p7 As Long)
    End Sub

    Public Sub WorkplanSetupPlacementUsingFaces(ByVal nId As Long, ByVal lstFace0 As Long, ByVal lstFace1 As Long, ByVal lstFace2 As Long)
    End Sub

End Class
