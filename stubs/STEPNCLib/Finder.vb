' Stand-in for the STEP-NC engine's Finder (STEPNCLib), which is not in the tree and cannot be had here.
' Only the members the program calls, with the program's signatures; see README.md ("Stand-ins").

Public Class Finder

    Public Function CursorDesignAt() As Long
        Return 0
    End Function

    Public Function CursorDesignCount() As Long
        Return 0
    End Function

    Public Function CursorDesignFileName() As String
        Return ""
    End Function

    Public Function CursorDesignModifiedAt(ByVal cursorDesignAt As Long) As Boolean
        Return False
    End Function

    Public Function CursorDesignNameAt(ByVal n As Long) As String
        Return ""
    End Function

    Public Sub CursorGoLeft()
    End Sub

    Public Sub CursorGoRight()
    End Sub

    Public Sub CursorGoToDesignAt(ByVal i As Long)
    End Sub

    Public Function CursorHasLeft() As Integer
        Return 0
    End Function

    Public Function CursorHasRight() As Integer
        Return 0
    End Function

    Public Sub CursorRefreshDesign()
    End Sub

    Public Sub GetDrillPoint(ByVal nId As Long, ByVal n As Long, ByRef x As Double, ByRef y As Double, ByRef z As Double)
    End Sub

    Public Function GetDrillPointCount(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function GetExecutableBaseTime(ByVal nId As Long) As Double
        Return 0
    End Function

    Public Function GetExecutableDistance(ByVal nId As Long) As Double
        Return 0
    End Function

    Public Function GetExecutableDistanceUnit(ByVal nId As Long) As String
        Return ""
    End Function

    Public Function GetExecutableName(ByVal nId As Long) As String
        Return ""
    End Function

    Public Function GetExecutableOptimizedTime(ByVal nId As Long) As Double
        Return 0
    End Function

    Public Function GetExecutableTimeUnit(ByVal nWPid As Long) As String
        Return ""
    End Function

    Public Function GetExecutableType(ByVal nId As Long) As String
        Return ""
    End Function

    Public Function GetExecutableWorkpieceAsIs(ByVal nID As Long) As Long
        Return 0
    End Function

    Public Function GetExecutableWorkpieceAsIsLocal(ByVal nID As Long) As Long
        Return 0
    End Function

    Public Function GetExecutableWorkpieceRemoval(ByVal nID As Long) As Long
        Return 0
    End Function

    Public Function GetExecutableWorkpieceRemovalLocal(ByVal nID As Long) As Long
        Return 0
    End Function

    Public Function GetExecutableWorkpieceToBe(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function GetExecutableWorkpieceToBeLocal(ByVal nID As Long) As Long
        Return 0
    End Function

    Public Sub GetFeatureAxisDirection(ByVal nId As Long, ByRef x As Double, ByRef y As Double, ByRef z As Double)
    End Sub

    Public Sub GetFeatureAxisOrigin(ByVal nId As Long, ByRef x As Double, ByRef y As Double, ByRef z As Double)
    End Sub

    Public Sub GetFeatureAxisRefDirection(ByVal nId As Long, ByRef x As Double, ByRef y As Double, ByRef z As Double)
    End Sub

    Public Function GetFeatureDepth(ByVal nId As Long) As Double
        Return 0
    End Function

    Public Function GetFeatureFaceCount(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function GetFeatureFaceNext(ByVal nId As Long, ByVal nFace As Long) As Long
        Return 0
    End Function

    Public Sub GetFeatureHole(ByVal nId As Long, ByRef nProfile As Long, ByRef dDepth As Double, ByRef dDiam As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double)
    End Sub

    Public Sub GetFeatureHoleBottomConical(ByVal nId As Long, ByRef nFace As Long, ByRef dAngle As Double, ByRef dRadius As Double)
    End Sub

    Public Sub GetFeatureHoleBottomFlatWithRadius(ByVal nId As Long, ByRef nFace As Long, ByRef dRadius As Double)
    End Sub

    Public Sub GetFeatureHoleBottomSpherical(ByVal nId As Long, ByRef nFace As Long, ByRef dRadius As Double)
    End Sub

    Public Function GetFeatureHoleBottomType(ByVal nId As Long) As String
        Return ""
    End Function

    Public Function GetFeatureHoleTaperAngle(ByVal nId As Long) As Double
        Return 0
    End Function

    Public Function GetFeatureID(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function GetFeatureName(ByVal nId As Long) As String
        Return ""
    End Function

    Public Function GetFeatureOutsideProfileClosedCircular(ByVal nId As Long, ByRef nProfile As Long, ByRef dDepth As Double, ByRef dDiam As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        Return False
    End Function

    Public Function GetFeatureOutsideProfileClosedGeneral(ByVal nId As Long, ByRef nProfile As Long, ByRef dDepth As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        Return False
    End Function

    Public Function GetFeatureOutsideProfileClosedRectangular(ByVal nId As Long, ByRef nProfile As Long, ByRef dDepth As Double, ByRef dLength As Double, ByRef dWidth As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        Return False
    End Function

    Public Function GetFeatureOutsideProfileOpenCircular(ByVal nId As Long, ByRef nProfile As Long, ByRef dDepth As Double, ByRef dDiam As Double, ByRef dAngle As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        Return False
    End Function

    Public Function GetFeatureOutsideProfileOpenGeneral(ByVal nId As Long, ByRef nProfile As Long, ByRef dDepth As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        Return False
    End Function

    Public Function GetFeatureOutsideProfileOpenLinear(ByVal nId As Long, ByRef nProfile As Long, ByRef dDepth As Double, ByRef dLength As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        Return False
    End Function

    Public Sub GetFeaturePlanarFace(ByVal nId As Long, ByRef nProfile As Long, ByRef dDepth As Double, ByRef dLength As Double, ByRef dWidth As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double)
    End Sub

    Public Function GetFeaturePocketBottomFlat(ByVal nId As Long, ByRef nProfile As Long, ByRef dCorner As Double) As Boolean
        Return False
    End Function

    Public Function GetFeaturePocketBottomRadiused(ByVal nId As Long, ByRef nProfile As Long, ByRef dCorner As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        Return False
    End Function

    Public Function GetFeaturePocketBottomThrough(ByVal nId As Long, ByRef nProfile As Long) As Boolean
        Return False
    End Function

    Public Function GetFeaturePocketBottomType(ByVal nId As Long) As String
        Return ""
    End Function

    Public Function GetFeaturePocketClosedCircular(ByVal nId As Long, ByRef nProfile As Long, ByRef dDepth As Double, ByRef dDiam As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        Return False
    End Function

    Public Function GetFeaturePocketClosedGeneral(ByVal nId As Long, ByRef nProfile As Long, ByRef dDepth As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        Return False
    End Function

    Public Function GetFeaturePocketClosedRectangular(ByVal nId As Long, ByRef nProfile As Long, ByRef dDepth As Double, ByRef dLength As Double, ByRef dWidth As Double, ByRef dCorner As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        Return False
    End Function

    Public Function GetFeaturePocketOpenCircular(ByVal nId As Long, ByRef nProfile As Long, ByRef dDepth As Double, ByRef dDiam As Double, ByRef dAngle As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        Return False
    End Function

    Public Function GetFeaturePocketOpenGeneral(ByVal nId As Long, ByRef nProfile As Long, ByRef dDepth As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        Return False
    End Function

    Public Function GetFeaturePocketOpenRectangular(ByVal nId As Long, ByRef nProfile As Long, ByRef dDepth As Double, ByRef dLength As Double, ByRef dWidth As Double, ByRef dCorner As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        Return False
    End Function

    Public Function GetFeatureProfileRoundedU(ByVal nProfile As Long, ByRef dWidth As Double) As Boolean
        Return False
    End Function

    Public Function GetFeatureProfileSquareU(ByVal nProfile As Long, ByRef dWidth As Double, ByRef dRadius As Double, ByRef dAngle As Double, ByRef dCorner1 As Double, ByRef dAngle1 As Double) As Boolean
        Return False
    End Function

    Public Sub GetFeatureSlot(ByVal nId As Long, ByRef nProfile As Long, ByRef nEnd1 As Long, ByRef nEnd2 As Long, ByRef dDepth As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double)
    End Sub

    Public Function GetFeatureSlotEnd(ByVal nEnd1 As Long, ByRef dRadius As Double, ByRef dCorner1 As Double) As String
        Return ""
    End Function

    Public Sub GetFeatureStep(ByVal nId As Long, ByRef nProfile As Long, ByRef dAngle As Double, ByRef dRadius As Double, ByRef dTilt As Double, ByRef dDepth As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double)
    End Sub

    Public Function GetFeatureType(ByVal nId As Long) As String
        Return ""
    End Function

    Public Function GetFunctionDisplayMessage(ByVal nElemId As Long) As String
        Return ""
    End Function

    Public Function GetFunctionExtendedNcDescription(ByVal nElemId As Long) As String
        Return ""
    End Function

    Public Function GetMachineParamatersFeedrateUnit(ByVal nWP As Long) As String
        Return ""
    End Function

    Public Function GetMachineParametersFeedrate(ByVal nWP As Long) As Double
        Return 0
    End Function

    Public Function GetMachineParametersMachineName(ByVal nWP As Long, ByRef p2 As Boolean) As String
        Return ""
    End Function

    Public Function GetMachineParametersSpindlePower(ByVal nWP As Long) As Double
        Return 0
    End Function

    Public Function GetMachineParametersSpindlePowerUnit(ByVal nWP As Long) As String
        Return ""
    End Function

    Public Function GetMachineParametersSpindleSpeed(ByVal nWP As Long) As Double
        Return 0
    End Function

    Public Function GetMachineParametersSpindleSpeedUnit(ByVal nWP As Long) As String
        Return ""
    End Function

    Public Function GetMachineParametersSpindleTorque(ByVal nWP As Long) As Double
        Return 0
    End Function

    Public Function GetMachineParametersSpindleTorqueUnit(ByVal nWP As Long) As String
        Return ""
    End Function

    Public Function GetMainWorkplan() As Long
        Return 0
    End Function

    Public Function GetMaterialName(ByVal nWP As Long) As String
        Return ""
    End Function

    Public Function GetNestedExecutableCount(ByVal wp As Long) As Long
        Return 0
    End Function

    Public Function GetNestedExecutableNext(ByVal nId As Long, ByVal i As Long) As Long
        Return 0
    End Function

    Public Function GetOperationBoring(ByVal nId As Long, ByRef dDepth As Double, ByRef dDwell As Double, ByRef dRetract As Double, ByRef dMaxDia As Double, ByRef dX As Double, ByRef dY As Double, ByRef dZ As Double, ByRef dTestDepth As Double) As Boolean
        Return False
    End Function

    Public Function GetOperationDrilling(ByVal nId As Long, ByRef dDepth As Double, ByRef dDwell As Double, ByRef dRetract As Double, ByRef dMaxDia As Double) As Boolean
        Return False
    End Function

    Public Function GetOperationMilling(ByVal nId As Long, ByRef dBottAllow As Double, ByRef dSideAllow As Double, ByRef dAx As Double, ByRef dRad As Double) As Boolean
        Return False
    End Function

    Public Function GetOperationMillingBottom(ByVal nId As Long, ByRef dBottAllow As Double, ByRef dAx As Double) As Boolean
        Return False
    End Function

    Public Function GetOperationMillingBottomAndSide(ByVal nId As Long, ByRef dBottAllow As Double, ByRef dSideAllow As Double, ByRef dAx As Double, ByRef dRad As Double) As Boolean
        Return False
    End Function

    Public Function GetOperationMillingFreeform(ByVal nId As Long) As Boolean
        Return False
    End Function

    Public Function GetOperationMillingSide(ByVal nId As Long, ByRef dSideAllow As Double, ByRef dAx As Double, ByRef dRad As Double) As Boolean
        Return False
    End Function

    Public Function GetOperationMultistepDrilling(ByVal nId As Long, ByRef dDepth As Double, ByRef dDwell As Double, ByRef dFirstFeed As Double, ByRef dMaxDia As Double, ByRef dStepRetract As Double, ByRef dFirstDepth As Double, ByRef dRetract As Double, ByRef dStepDwell As Double) As Boolean
        Return False
    End Function

    Public Function GetOperationReaming(ByVal nId As Long, ByRef dDepth As Double, ByRef dDwell As Double, ByRef dRetract As Double, ByRef dMaxDia As Double, ByRef dX As Double, ByRef dY As Double, ByRef dZ As Double, ByRef dTestDepth As Double) As Boolean
        Return False
    End Function

    Public Function GetOperationTapping(ByVal nId As Long, ByRef dDepth As Double, ByRef bCCR As Long, ByRef dDwell As Double, ByRef dRetract As Double, ByRef dMaxDia As Double) As Boolean
        Return False
    End Function

    Public Sub GetPathProcess(ByVal lPath As Long, ByRef dThisFeed As Double, ByRef dSpindleSpeed As Double, ByRef bDwell As Boolean, ByRef bOnOff As Boolean)
    End Sub

    Public Function GetProcessFeed(ByVal nId As Long) As Double
        Return 0
    End Function

    Public Function GetProcessFeedUnit(ByVal nId As Long) As String
        Return ""
    End Function

    Public Function GetProcessSpeed(ByVal nId As Long) As Double
        Return 0
    End Function

    Public Function GetProcessSpeedUnit(ByVal nId As Long) As String
        Return ""
    End Function

    Public Function GetProjectName() As String
        Return ""
    End Function

    Public Function GetTechnologyAllCount() As Long
        Return 0
    End Function

    Public Function GetTechnologyAllNext(ByVal i As Long, ByRef feed As Double, ByRef spindle As Double) As Long
        Return 0
    End Function

    Public Function GetTechnologyWorkingstepCount(ByVal p1 As Integer) As Long
        Return 0
    End Function

    Public Function GetTechnologyWorkingstepNext(ByVal p1 As Integer, ByVal i As Long) As Long
        Return 0
    End Function

    Public Function GetToolAllCount() As Long
        Return 0
    End Function

    Public Function GetToolAllNext(ByVal nOrd As Long) As Long
        Return 0
    End Function

    Public Function GetToolAllSimilarCount(ByVal baseID As Long, ByVal p2 As Long, ByVal p3 As Long, ByVal p4 As Long, ByVal p5 As Long, ByVal p6 As Long, ByVal p7 As Long) As Long
        Return 0
    End Function

    Public Function GetToolAllSimilarNext(ByVal baseID As Long, ByVal nOrd As Long) As Long
        Return 0
    End Function

    Public Function GetToolCoolantThroughTool(ByVal toolid As Long, ByRef b1 As Boolean) As Boolean
        Return False
    End Function

    Public Function GetToolCornerRadius(ByVal nId As Long, ByRef bDoEvents As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolCornerRadiusUnit(ByVal toolid As Long) As String
        Return ""
    End Function

    Public Function GetToolCurrentCornerRadius(ByVal toolid As Long, ByRef b2 As Boolean, ByRef b1 As Boolean, ByRef nominalValue As Double) As Double
        Return 0
    End Function

    Public Function GetToolCurrentDiameter(ByVal toolid As Long, ByRef b2 As Boolean, ByRef b1 As Boolean, ByRef nominalValue As Double) As Double
        Return 0
    End Function

    Public Function GetToolCurrentLength(ByVal tool_id As Long, ByRef bLive As Boolean, ByRef bToolUsed As Boolean, ByRef dLenAbsolute As Double) As Double
        Return 0
    End Function

    Public Function GetToolDiameter(ByVal nId As Long, ByRef bHasDiam As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolDiameterLower(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolDiameterLowerReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolDiameterUnit(ByVal toolid As Long) As String
        Return ""
    End Function

    Public Function GetToolDiameterUpper(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolDiameterUpperReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolExpectedLife(ByVal toolid As Long, ByRef b2 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolExpectedLifeLower(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolExpectedLifeLowerReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolExpectedLifeUnit(ByVal toolid As Long) As String
        Return ""
    End Function

    Public Function GetToolExpectedLifeUpper(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolExpectedLifeUpperReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolFluteLength(ByVal toolid As Long, ByRef b2 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolFluteLengthLower(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolFluteLengthLowerReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolFluteLengthUnit(ByVal toolid As Long) As String
        Return ""
    End Function

    Public Function GetToolFluteLengthUpper(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolFluteLengthUpperReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolFluteNumber(ByVal tool_code As Long, ByRef no_nom_flutes As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolFunctionalLength(ByVal cutterId As Long, ByRef bDoEvents As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolFunctionalLengthUnit(ByVal toolid As Long) As String
        Return ""
    End Function

    Public Function GetToolHandOfCut(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolIdentifier(ByVal nId As Long) As String
        Return ""
    End Function

    Public Function GetToolISO13399NumericAttributeCount(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function GetToolISO13399NumericAttributeNext(ByVal nId As Long, ByVal nIdx As Long, ByVal unitAsString As String, ByRef sValue As String, ByRef sUnit As String) As String
        Return ""
    End Function

    Public Function GetToolISO13399OrganizationAttributes(ByVal nId As Long, ByRef sVendorName As String, ByRef sVendorAddr1 As String, ByRef sVendorAddr2 As String) As Boolean
        Return False
    End Function

    Public Function GetToolISO13399StringAttributeCount(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function GetToolISO13399StringAttributeNext(ByVal nId As Long, ByVal nIdx As Long, ByRef sValue As String) As String
        Return ""
    End Function

    Public Function GetToolLength(ByVal nId As Long, ByRef bNomSet As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolLengthLower(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolLengthLowerReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolLengthUpper(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolLengthUpperReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolMaterial(ByVal lTool As Long, ByRef bNomSet As Boolean) As String
        Return ""
    End Function

    Public Function GetToolMaterialStandard(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolNumber(ByVal nId As Long, ByRef bNomSet As Boolean) As String
        Return ""
    End Function

    Public Function GetToolOverallAssemblyLength(ByVal lTool As Long, ByRef bNomSet As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolOverallAssemblyLengthUnit(ByVal toolid As Long) As String
        Return ""
    End Function

    Public Function GetToolOverallLengthLower(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolOverallLengthLowerReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolOverallLengthUpper(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolOverallLengthUpperReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolPartName(ByVal nId As Long) As String
        Return ""
    End Function

    Public Function GetToolProductID(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function GetToolRadiusLower(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolRadiusLowerReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolRadiusUpper(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolRadiusUpperReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolRecommendedFeed(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolRecommendedFeedLower(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolRecommendedFeedLowerReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolRecommendedFeedUnit(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolRecommendedFeedUpper(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolRecommendedFeedUpperReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolRecommendedSpeed(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolRecommendedSpeedLower(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolRecommendedSpeedLowerReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolRecommendedSpeedUnit(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolRecommendedSpeedUpper(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolRecommendedSpeedUpperReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolReferenceDataName(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolReferenceDataSTRL(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolTaperAngle(ByVal lTool As Long, ByRef bNomSet As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolTaperAngleLower(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolTaperAngleLowerReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolTaperAngleUnit(ByVal toolid As Long) As String
        Return ""
    End Function

    Public Function GetToolTaperAngleUpper(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolTaperAngleUpperReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolTechnologyCount(ByVal nTid As Long) As Long
        Return 0
    End Function

    Public Function GetToolTechnologyNext(ByVal nTid As Long, ByVal i As Long) As Long
        Return 0
    End Function

    Public Function GetToolThreadFormType(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolThreadPitch(ByVal toolid As Long, ByRef b2 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolThreadPitchLower(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolThreadPitchLowerReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolThreadPitchUnit(ByVal toolid As Long) As String
        Return ""
    End Function

    Public Function GetToolThreadPitchUpper(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolThreadPitchUpperReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolThreadSize(ByVal toolid As Long, ByRef b2 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolThreadSizeLower(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolThreadSizeLowerReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolThreadSizeUnit(ByVal toolid As Long) As String
        Return ""
    End Function

    Public Function GetToolThreadSizeUpper(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolThreadSizeUpperReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolThreadTaperCount(ByVal toolid As Long, ByRef b2 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolTipAngle(ByVal lTool As Long, ByRef bNomSet As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolTipAngleLower(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolTipAngleLowerReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolTipAngleUnit(ByVal toolid As Long) As String
        Return ""
    End Function

    Public Function GetToolTipAngleUpper(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return 0
    End Function

    Public Function GetToolTipAngleUpperReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return ""
    End Function

    Public Function GetToolType(ByVal id As Long) As String
        Return ""
    End Function

    Public Function GetWorkingstepFinalFeatureCount(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function GetWorkingstepFinalFeatureNext(ByVal nId As Long, ByVal i As Long) As Long
        Return 0
    End Function

    Public Function GetWorkingstepPathCount(ByVal nExec As Long) As Long
        Return 0
    End Function

    Public Function GetWorkingstepPathNext(ByVal nId As Long, ByVal lPathIdx As Long, ByRef bNom As Boolean) As Long
        Return 0
    End Function

    Public Function GetWorkingstepProcessFeature(ByVal id As Long) As Long
        Return 0
    End Function

    Public Function GetWorkingstepTechnologyCount(ByVal nWS As Long) As Long
        Return 0
    End Function

    Public Function GetWorkingstepTechnologyNext(ByVal nWS As Long, ByVal i As Long) As Long
        Return 0
    End Function

    Public Function GetWorkingstepTool(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Sub GetWorkingstepToolpathOrientation(ByVal nDataID As Long, ByRef locX As Double, ByRef locY As Double, ByRef locZ As Double, ByRef dirZX As Double, ByRef dirZY As Double, ByRef dirZZ As Double, ByRef dirXX As Double, ByRef dirXY As Double, ByRef dirXZ As Double)
    End Sub

    Public Function GetWorkingstepType(ByVal nWS As Long) As String
        Return ""
    End Function

    Public Function GetWorkpieceAsIsOfMain() As Long
        Return 0
    End Function

    Public Function GetWorkpieceBlock(ByVal nWP As Long, ByRef d As Double, ByRef w As Double, ByRef h As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        Return False
    End Function

    Public Function GetWorkpieceCount() As Long
        Return 0
    End Function

    Public Function GetWorkpieceCylinder(ByVal nWP As Long, ByRef d As Double, ByRef w As Double, ByRef h As Double, ByRef x As Double, ByRef z As Double) As Boolean
        Return False
    End Function

    Public Function GetWorkpieceFixtureOfMain() As Long
        Return 0
    End Function

    Public Function GetWorkpieceImmediateSubAssemblyCount(ByVal nWP As Long) As Long
        Return 0
    End Function

    Public Function GetWorkpieceImmediateSubAssemblyNext(ByVal nWP As Long, ByVal i As Long) As Long
        Return 0
    End Function

    Public Function GetWorkpieceName(ByVal nWP As Long) As String
        Return ""
    End Function

    Public Function GetWorkpieceNext(ByVal i As Long) As Long
        Return 0
    End Function

    Public Function GetWorkpieceShape(ByVal nWP As Long, ByRef d As Double, ByRef w As Double, ByRef h As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        Return False
    End Function

    Public Function GetWorkpieceToBeOfMain() As Long
        Return 0
    End Function

    Public Function GetWorkpieceType(ByVal w As Long) As String
        Return ""
    End Function

    Public Function GetWorkpieceUnits(ByVal nWP As Long) As String
        Return ""
    End Function

    Public Function GetWorkplanFinalFeatureCount(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function GetWorkplanFinalFeatureNext(ByVal nId As Long, ByVal i As Long) As Long
        Return 0
    End Function

    Public Function GetWorkplanProcessFeatureCount(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function GetWorkplanProcessFeatureNext(ByVal nId As Long, ByVal i As Long) As Long
        Return 0
    End Function

    Public Function GetWorkplanTechnologyCount(ByVal nWS As Long) As Long
        Return 0
    End Function

    Public Function GetWorkplanTechnologyNext(ByVal nWS As Long, ByVal i As Long) As Long
        Return 0
    End Function

    Public Function GetWorkplanToolCount(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function GetWorkplanToolNext(ByVal nId As Long, ByVal i As Long) As Long
        Return 0
    End Function

    Public Function IsCompensationWorkingstep(ByVal nId As Long) As Boolean
        Return False
    End Function

    Public Function IsNcFunction(ByVal nId As Long) As Boolean
        Return False
    End Function

    Public Function IsProgramStructure(ByVal nId As Long) As Boolean
        Return False
    End Function

    Public Function IsSelective(ByVal nWS As Long) As Boolean
        Return False
    End Function

    Public Function IsWorkingstep(ByVal nId As Long) As Boolean
        Return False
    End Function

    Public Function IsWorkplan(ByVal exec As Long) As Boolean
        Return False
    End Function

    Public Function IsWorkplanWithSetup(ByVal nElemId As Long) As Boolean
        Return False
    End Function

    Public Function IsWorkplanWithSetupAndFixtureMount(ByVal nDataID As Long) As Boolean
        Return False
    End Function

    Public Sub Open238(ByVal strFileName As String)
    End Sub

    Public Function Opened238Strl(ByRef viewwp As Long, ByRef viewseq As Long, ByRef viewexec As Long, ByRef viewmd5 As Double) As Integer
        Return 0
    End Function

    Public Sub Reset()
    End Sub

End Class
