' Stand-in for the STEP-NC engine's Finder (STEPNCLib), which is not in the tree and cannot be had here:
' the read-only queries on the design, answered from the shared store (Design.vb), and the cursor
' over the designs opened or made in this run. Only the members the program calls, with the
' program's signatures; a value never set, or an unknown id, answers 0, "" or False. See README.md.

Public Class Finder

    Public Function CursorDesignAt() As Long
        Return Math.Max(0, Designs.IndexOf(Cur))
    End Function

    Public Function CursorDesignCount() As Long
        Return Designs.Count
    End Function

    Public Function CursorDesignFileName() As String
        Return Cur.FileName
    End Function

    Public Function CursorDesignModifiedAt(ByVal cursorDesignAt As Long) As Boolean
        Return cursorDesignAt >= 0 AndAlso cursorDesignAt < Designs.Count AndAlso Designs(CInt(cursorDesignAt)).Modified
    End Function

    Public Function CursorDesignNameAt(ByVal n As Long) As String
        Return If(n >= 0 AndAlso n < Designs.Count, Path.GetFileName(Designs(CInt(n)).FileName), "")
    End Function

    Public Sub CursorGoLeft()
        CursorGoToDesignAt(Designs.IndexOf(Cur) - 1)
    End Sub

    Public Sub CursorGoRight()
        CursorGoToDesignAt(Designs.IndexOf(Cur) + 1)
    End Sub

    Public Sub CursorGoToDesignAt(ByVal i As Long)
        If i >= 0 AndAlso i < Designs.Count Then Cur = Designs(CInt(i))
    End Sub

    Public Function CursorHasLeft() As Integer
        Return If(Designs.IndexOf(Cur) > 0, 1, 0)
    End Function

    Public Function CursorHasRight() As Integer
        Return If(Designs.IndexOf(Cur) >= 0 AndAlso Designs.IndexOf(Cur) < Designs.Count - 1, 1, 0)
    End Function

    Public Sub CursorRefreshDesign()
        ' A design never saved has no file to read again and stays as it is.
        If IO.File.Exists(Cur.FileName) Then OpenDesign(Cur.FileName)
    End Sub

    Public Sub GetDrillPoint(ByVal nId As Long, ByVal n As Long, ByRef x As Double, ByRef y As Double, ByRef z As Double)
        Xyz(nId, "DrillPoints", CInt(Math.Max(0, Math.Min(n, GetDrillPointCount(nId) - 1)) * 3), x, y, z)
    End Sub

    Public Function GetDrillPointCount(ByVal nId As Long) As Long
        Return NumCount(nId, "DrillPoints") \ 3
    End Function

    Public Function GetExecutableBaseTime(ByVal nId As Long) As Double
        Return NGet(nId, "BaseTime")
    End Function

    Public Function GetExecutableDistance(ByVal nId As Long) As Double
        Return NGet(nId, "Distance")
    End Function

    Public Function GetExecutableDistanceUnit(ByVal nId As Long) As String
        Return Unit(nId, "DistanceUnit", LenUnit())
    End Function

    Public Function GetExecutableName(ByVal nId As Long) As String
        Return If(IsKind(nId, "exec"), Nm(nId), "")
    End Function

    Public Function GetExecutableOptimizedTime(ByVal nId As Long) As Double
        ' Without an optimized time the base time stands for it.
        Return If(Has(nId, "OptimizedTime"), NGet(nId, "OptimizedTime"), NGet(nId, "BaseTime"))
    End Function

    Public Function GetExecutableTimeUnit(ByVal nWPid As Long) As String
        Return Unit(nWPid, "TimeUnit", "sec")
    End Function

    Public Function GetExecutableType(ByVal nId As Long) As String
        Return If(IsKind(nId, "exec"), Typ(nId), "")
    End Function

    Public Function GetExecutableWorkpieceAsIs(ByVal nID As Long) As Long
        Return Inherited(nID, "WorkpieceAsIs")
    End Function

    Public Function GetExecutableWorkpieceAsIsLocal(ByVal nID As Long) As Long
        Return LGet(nID, "WorkpieceAsIs")
    End Function

    Public Function GetExecutableWorkpieceRemoval(ByVal nID As Long) As Long
        Return Inherited(nID, "WorkpieceRemoval")
    End Function

    Public Function GetExecutableWorkpieceRemovalLocal(ByVal nID As Long) As Long
        Return LGet(nID, "WorkpieceRemoval")
    End Function

    Public Function GetExecutableWorkpieceToBe(ByVal nId As Long) As Long
        Return Inherited(nId, "WorkpieceToBe")
    End Function

    Public Function GetExecutableWorkpieceToBeLocal(ByVal nID As Long) As Long
        Return LGet(nID, "WorkpieceToBe")
    End Function

    Public Sub GetFeatureAxisDirection(ByVal nId As Long, ByRef x As Double, ByRef y As Double, ByRef z As Double)
        Xyz(nId, "Placement", 3, x, y, z)
    End Sub

    Public Sub GetFeatureAxisOrigin(ByVal nId As Long, ByRef x As Double, ByRef y As Double, ByRef z As Double)
        Xyz(nId, "Placement", 0, x, y, z)
    End Sub

    Public Sub GetFeatureAxisRefDirection(ByVal nId As Long, ByRef x As Double, ByRef y As Double, ByRef z As Double)
        Xyz(nId, "Placement", 6, x, y, z)
    End Sub

    Public Function GetFeatureDepth(ByVal nId As Long) As Double
        Return NGet(nId, "Depth")
    End Function

    Public Function GetFeatureFaceCount(ByVal nId As Long) As Long
        Return Refs(nId, "Faces").Count
    End Function

    Public Function GetFeatureFaceNext(ByVal nId As Long, ByVal nFace As Long) As Long
        Return Pick(Refs(nId, "Faces"), nFace)
    End Function

    Public Sub GetFeatureHole(ByVal nId As Long, ByRef nProfile As Long, ByRef dDepth As Double, ByRef dDiam As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double)
        dDiam = NGet(nId, "Diameter")
        Prof(nId, Nothing, nProfile, dDepth, x, y, z)
    End Sub

    Public Sub GetFeatureHoleBottomConical(ByVal nId As Long, ByRef nFace As Long, ByRef dAngle As Double, ByRef dRadius As Double)
        nFace = LGet(nId, "BottomFace") : dAngle = NGet(nId, "BottomAngle") : dRadius = NGet(nId, "BottomRadius")
    End Sub

    Public Sub GetFeatureHoleBottomFlatWithRadius(ByVal nId As Long, ByRef nFace As Long, ByRef dRadius As Double)
        nFace = LGet(nId, "BottomFace") : dRadius = NGet(nId, "BottomRadius")
    End Sub

    Public Sub GetFeatureHoleBottomSpherical(ByVal nId As Long, ByRef nFace As Long, ByRef dRadius As Double)
        nFace = LGet(nId, "BottomFace") : dRadius = NGet(nId, "BottomRadius")
    End Sub

    Public Function GetFeatureHoleBottomType(ByVal nId As Long) As String
        Return SGet(nId, "Bottom")
    End Function

    Public Function GetFeatureHoleTaperAngle(ByVal nId As Long) As Double
        Return NGet(nId, "TaperAngle")
    End Function

    Public Function GetFeatureID(ByVal nId As Long) As Long
        Return If(IsKind(nId, "feature"), nId, LGet(nId, "Feature"))
    End Function

    Public Function GetFeatureName(ByVal nId As Long) As String
        Return If(IsKind(nId, "feature"), Nm(nId), "")
    End Function

    Public Function GetFeatureOutsideProfileClosedCircular(ByVal nId As Long, ByRef nProfile As Long, ByRef dDepth As Double, ByRef dDiam As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        dDiam = NGet(nId, "Diameter")
        Return Prof(nId, "closed circular", nProfile, dDepth, x, y, z)
    End Function

    Public Function GetFeatureOutsideProfileClosedGeneral(ByVal nId As Long, ByRef nProfile As Long, ByRef dDepth As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        Return Prof(nId, "closed general", nProfile, dDepth, x, y, z)
    End Function

    Public Function GetFeatureOutsideProfileClosedRectangular(ByVal nId As Long, ByRef nProfile As Long, ByRef dDepth As Double, ByRef dLength As Double, ByRef dWidth As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        dLength = NGet(nId, "Length") : dWidth = NGet(nId, "Width")
        Return Prof(nId, "closed rectangular", nProfile, dDepth, x, y, z)
    End Function

    Public Function GetFeatureOutsideProfileOpenCircular(ByVal nId As Long, ByRef nProfile As Long, ByRef dDepth As Double, ByRef dDiam As Double, ByRef dAngle As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        dDiam = NGet(nId, "Diameter") : dAngle = NGet(nId, "SweepAngle")
        Return Prof(nId, "open circular", nProfile, dDepth, x, y, z)
    End Function

    Public Function GetFeatureOutsideProfileOpenGeneral(ByVal nId As Long, ByRef nProfile As Long, ByRef dDepth As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        Return Prof(nId, "open general", nProfile, dDepth, x, y, z)
    End Function

    Public Function GetFeatureOutsideProfileOpenLinear(ByVal nId As Long, ByRef nProfile As Long, ByRef dDepth As Double, ByRef dLength As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        dLength = NGet(nId, "Length")
        Return Prof(nId, "open linear", nProfile, dDepth, x, y, z)
    End Function

    Public Sub GetFeaturePlanarFace(ByVal nId As Long, ByRef nProfile As Long, ByRef dDepth As Double, ByRef dLength As Double, ByRef dWidth As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double)
        dLength = NGet(nId, "Length") : dWidth = NGet(nId, "Width")
        Prof(nId, Nothing, nProfile, dDepth, x, y, z)
    End Sub

    Public Function GetFeaturePocketBottomFlat(ByVal nId As Long, ByRef nProfile As Long, ByRef dCorner As Double) As Boolean
        nProfile = nId : dCorner = NGet(nId, "BottomRadius")
        Return SGet(nId, "Bottom") = "flat"
    End Function

    Public Function GetFeaturePocketBottomRadiused(ByVal nId As Long, ByRef nProfile As Long, ByRef dCorner As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        nProfile = nId : dCorner = NGet(nId, "BottomRadius") : Xyz(nId, "BottomLocation", 0, x, y, z)
        Return SGet(nId, "Bottom") = "radiused"
    End Function

    Public Function GetFeaturePocketBottomThrough(ByVal nId As Long, ByRef nProfile As Long) As Boolean
        nProfile = nId
        Return SGet(nId, "Bottom") = "through"
    End Function

    Public Function GetFeaturePocketBottomType(ByVal nId As Long) As String
        Return SGet(nId, "Bottom")
    End Function

    Public Function GetFeaturePocketClosedCircular(ByVal nId As Long, ByRef nProfile As Long, ByRef dDepth As Double, ByRef dDiam As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        dDiam = NGet(nId, "Diameter")
        Return Prof(nId, "closed circular", nProfile, dDepth, x, y, z)
    End Function

    Public Function GetFeaturePocketClosedGeneral(ByVal nId As Long, ByRef nProfile As Long, ByRef dDepth As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        Return Prof(nId, "closed general", nProfile, dDepth, x, y, z)
    End Function

    Public Function GetFeaturePocketClosedRectangular(ByVal nId As Long, ByRef nProfile As Long, ByRef dDepth As Double, ByRef dLength As Double, ByRef dWidth As Double, ByRef dCorner As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        dLength = NGet(nId, "Length") : dWidth = NGet(nId, "Width") : dCorner = NGet(nId, "CornerRadius")
        Return Prof(nId, "closed rectangular", nProfile, dDepth, x, y, z)
    End Function

    Public Function GetFeaturePocketOpenCircular(ByVal nId As Long, ByRef nProfile As Long, ByRef dDepth As Double, ByRef dDiam As Double, ByRef dAngle As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        dDiam = NGet(nId, "Diameter") : dAngle = NGet(nId, "SweepAngle")
        Return Prof(nId, "open circular", nProfile, dDepth, x, y, z)
    End Function

    Public Function GetFeaturePocketOpenGeneral(ByVal nId As Long, ByRef nProfile As Long, ByRef dDepth As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        Return Prof(nId, "open general", nProfile, dDepth, x, y, z)
    End Function

    Public Function GetFeaturePocketOpenRectangular(ByVal nId As Long, ByRef nProfile As Long, ByRef dDepth As Double, ByRef dLength As Double, ByRef dWidth As Double, ByRef dCorner As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        dLength = NGet(nId, "Length") : dWidth = NGet(nId, "Width") : dCorner = NGet(nId, "CornerRadius")
        Return Prof(nId, "open rectangular", nProfile, dDepth, x, y, z)
    End Function

    Public Function GetFeatureProfileRoundedU(ByVal nProfile As Long, ByRef dWidth As Double) As Boolean
        dWidth = NGet(nProfile, "Width")
        Return SGet(nProfile, "Profile") = "rounded u"
    End Function

    Public Function GetFeatureProfileSquareU(ByVal nProfile As Long, ByRef dWidth As Double, ByRef dRadius As Double, ByRef dAngle As Double, ByRef dCorner1 As Double, ByRef dAngle1 As Double) As Boolean
        dWidth = NGet(nProfile, "Width") : dRadius = NGet(nProfile, "Radius") : dAngle = NGet(nProfile, "Angle")
        dCorner1 = NGet(nProfile, "Radius2") : dAngle1 = NGet(nProfile, "Angle2")
        Return SGet(nProfile, "Profile") = "square u"
    End Function

    Public Sub GetFeatureSlot(ByVal nId As Long, ByRef nProfile As Long, ByRef nEnd1 As Long, ByRef nEnd2 As Long, ByRef dDepth As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double)
        nEnd1 = LGet(nId, "End1") : nEnd2 = LGet(nId, "End2")
        Prof(nId, Nothing, nProfile, dDepth, x, y, z)
    End Sub

    Public Function GetFeatureSlotEnd(ByVal nEnd1 As Long, ByRef dRadius As Double, ByRef dCorner1 As Double) As String
        ' Slot ends are entities of their own (kind "end"), typed e.g. RADIUSED_SLOT_END_TYPE.
        dRadius = NGet(nEnd1, "Radius") : dCorner1 = NGet(nEnd1, "CornerRadius")
        Return Typ(nEnd1)
    End Function

    Public Sub GetFeatureStep(ByVal nId As Long, ByRef nProfile As Long, ByRef dAngle As Double, ByRef dRadius As Double, ByRef dTilt As Double, ByRef dDepth As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double)
        dAngle = NGet(nId, "Angle") : dRadius = NGet(nId, "Radius") : dTilt = NGet(nId, "Tilt")
        Prof(nId, Nothing, nProfile, dDepth, x, y, z)
    End Sub

    Public Function GetFeatureType(ByVal nId As Long) As String
        Return If(IsKind(nId, "feature"), Typ(nId), "")
    End Function

    Public Function GetFunctionDisplayMessage(ByVal nElemId As Long) As String
        Return SGet(nElemId, "Message")
    End Function

    Public Function GetFunctionExtendedNcDescription(ByVal nElemId As Long) As String
        Return SGet(nElemId, "Description")
    End Function

    Public Function GetMachineParamatersFeedrateUnit(ByVal nWP As Long) As String
        Return If(Has(nWP, "Feedrate"), FeedUnit(), "")
    End Function

    Public Function GetMachineParametersFeedrate(ByVal nWP As Long) As Double
        Return NGet(nWP, "Feedrate")
    End Function

    Public Function GetMachineParametersMachineName(ByVal nWP As Long, ByRef p2 As Boolean) As String
        p2 = Not Has(nWP, "MachineName")
        Return SGet(nWP, "MachineName")
    End Function

    Public Function GetMachineParametersSpindlePower(ByVal nWP As Long) As Double
        Return NGet(nWP, "SpindlePower")
    End Function

    Public Function GetMachineParametersSpindlePowerUnit(ByVal nWP As Long) As String
        Return If(Has(nWP, "SpindlePower"), "kW", "")
    End Function

    Public Function GetMachineParametersSpindleSpeed(ByVal nWP As Long) As Double
        Return NGet(nWP, "SpindleSpeed")
    End Function

    Public Function GetMachineParametersSpindleSpeedUnit(ByVal nWP As Long) As String
        Return If(Has(nWP, "SpindleSpeed"), "rpm", "")
    End Function

    Public Function GetMachineParametersSpindleTorque(ByVal nWP As Long) As Double
        Return NGet(nWP, "SpindleTorque")
    End Function

    Public Function GetMachineParametersSpindleTorqueUnit(ByVal nWP As Long) As String
        Return If(Has(nWP, "SpindleTorque"), "N.m", "")
    End Function

    Public Function GetMainWorkplan() As Long
        Return MainWp()
    End Function

    Public Function GetMaterialName(ByVal nWP As Long) As String
        Return SGet(nWP, "Material")
    End Function

    Public Function GetNestedExecutableCount(ByVal wp As Long) As Long
        Return KidsOf(wp, "exec").Count
    End Function

    Public Function GetNestedExecutableNext(ByVal nId As Long, ByVal i As Long) As Long
        Return Pick(KidsOf(nId, "exec"), i)
    End Function

    Public Function GetOperationBoring(ByVal nId As Long, ByRef dDepth As Double, ByRef dDwell As Double, ByRef dRetract As Double, ByRef dMaxDia As Double, ByRef dX As Double, ByRef dY As Double, ByRef dZ As Double, ByRef dTestDepth As Double) As Boolean
        Dim a = Vs(nId, "Depth", "Dwell", "Retract", "MaxDia", "WaitX", "WaitY", "WaitZ", "TestDepth")
        dDepth = a(0) : dDwell = a(1) : dRetract = a(2) : dMaxDia = a(3) : dX = a(4) : dY = a(5) : dZ = a(6) : dTestDepth = a(7)
        Return IsStep(nId)
    End Function

    Public Function GetOperationDrilling(ByVal nId As Long, ByRef dDepth As Double, ByRef dDwell As Double, ByRef dRetract As Double, ByRef dMaxDia As Double) As Boolean
        Dim a = Vs(nId, "Depth", "Dwell", "Retract", "MaxDia")
        dDepth = a(0) : dDwell = a(1) : dRetract = a(2) : dMaxDia = a(3)
        Return IsStep(nId)
    End Function

    Public Function GetOperationMilling(ByVal nId As Long, ByRef dBottAllow As Double, ByRef dSideAllow As Double, ByRef dAx As Double, ByRef dRad As Double) As Boolean
        Dim a = Vs(nId, "BottomAllowance", "SideAllowance", "AxialDepth", "RadialDepth")
        dBottAllow = a(0) : dSideAllow = a(1) : dAx = a(2) : dRad = a(3)
        Return IsStep(nId)
    End Function

    Public Function GetOperationMillingBottom(ByVal nId As Long, ByRef dBottAllow As Double, ByRef dAx As Double) As Boolean
        dBottAllow = NGet(nId, "BottomAllowance") : dAx = NGet(nId, "AxialDepth")
        Return IsStep(nId)
    End Function

    Public Function GetOperationMillingBottomAndSide(ByVal nId As Long, ByRef dBottAllow As Double, ByRef dSideAllow As Double, ByRef dAx As Double, ByRef dRad As Double) As Boolean
        Return GetOperationMilling(nId, dBottAllow, dSideAllow, dAx, dRad)
    End Function

    Public Function GetOperationMillingFreeform(ByVal nId As Long) As Boolean
        Return IsStep(nId)
    End Function

    Public Function GetOperationMillingSide(ByVal nId As Long, ByRef dSideAllow As Double, ByRef dAx As Double, ByRef dRad As Double) As Boolean
        dSideAllow = NGet(nId, "SideAllowance") : dAx = NGet(nId, "AxialDepth") : dRad = NGet(nId, "RadialDepth")
        Return IsStep(nId)
    End Function

    Public Function GetOperationMultistepDrilling(ByVal nId As Long, ByRef dDepth As Double, ByRef dDwell As Double, ByRef dFirstFeed As Double, ByRef dMaxDia As Double, ByRef dStepRetract As Double, ByRef dFirstDepth As Double, ByRef dRetract As Double, ByRef dStepDwell As Double) As Boolean
        Dim a = Vs(nId, "Depth", "Dwell", "FirstFeed", "MaxDia", "StepRetract", "FirstDepth", "Retract", "StepDwell")
        dDepth = a(0) : dDwell = a(1) : dFirstFeed = a(2) : dMaxDia = a(3) : dStepRetract = a(4) : dFirstDepth = a(5) : dRetract = a(6) : dStepDwell = a(7)
        Return IsStep(nId)
    End Function

    Public Function GetOperationReaming(ByVal nId As Long, ByRef dDepth As Double, ByRef dDwell As Double, ByRef dRetract As Double, ByRef dMaxDia As Double, ByRef dX As Double, ByRef dY As Double, ByRef dZ As Double, ByRef dTestDepth As Double) As Boolean
        Return GetOperationBoring(nId, dDepth, dDwell, dRetract, dMaxDia, dX, dY, dZ, dTestDepth)
    End Function

    Public Function GetOperationTapping(ByVal nId As Long, ByRef dDepth As Double, ByRef bCCR As Long, ByRef dDwell As Double, ByRef dRetract As Double, ByRef dMaxDia As Double) As Boolean
        Dim a = Vs(nId, "Depth", "CompensationChuck", "Dwell", "Retract", "MaxDia")
        dDepth = a(0) : bCCR = CLng(a(1)) : dDwell = a(2) : dRetract = a(3) : dMaxDia = a(4)
        Return IsStep(nId)
    End Function

    Public Sub GetPathProcess(ByVal lPath As Long, ByRef dThisFeed As Double, ByRef dSpindleSpeed As Double, ByRef bDwell As Boolean, ByRef bOnOff As Boolean)
        ' A path without its own feed and speed runs with its workingstep's technology.
        dThisFeed = If(Has(lPath, "Feed"), NGet(lPath, "Feed"), GetProcessFeed(Par(lPath)))
        dSpindleSpeed = If(Has(lPath, "Speed"), NGet(lPath, "Speed"), GetProcessSpeed(Par(lPath)))
        bDwell = BGet(lPath, "Dwell") : bOnOff = BGet(lPath, "Coolant")
    End Sub

    Public Function GetProcessFeed(ByVal nId As Long) As Double
        Return NGet(Tech(nId), "Feed")
    End Function

    Public Function GetProcessFeedUnit(ByVal nId As Long) As String
        Return If(Known(Tech(nId)), FeedUnit(), "")
    End Function

    Public Function GetProcessSpeed(ByVal nId As Long) As Double
        Return NGet(Tech(nId), "Speed")
    End Function

    Public Function GetProcessSpeedUnit(ByVal nId As Long) As String
        Return If(Known(Tech(nId)), "rpm", "")
    End Function

    Public Function GetProjectName() As String
        Return Nm(Proj())
    End Function

    Public Function GetTechnologyAllCount() As Long
        Return AllOf("technology").Count
    End Function

    Public Function GetTechnologyAllNext(ByVal i As Long, ByRef feed As Double, ByRef spindle As Double) As Long
        Dim t = Pick(AllOf("technology"), i)
        feed = NGet(t, "Feed") : spindle = NGet(t, "Speed")
        Return t
    End Function

    Public Function GetTechnologyWorkingstepCount(ByVal p1 As Integer) As Long
        Return Users("Technology", p1, "exec").Count
    End Function

    Public Function GetTechnologyWorkingstepNext(ByVal p1 As Integer, ByVal i As Long) As Long
        Return Pick(Users("Technology", p1, "exec"), i)
    End Function

    Public Function GetToolAllCount() As Long
        Return AllOf("tool").Count
    End Function

    Public Function GetToolAllNext(ByVal nOrd As Long) As Long
        Return Pick(AllOf("tool"), nOrd)
    End Function

    Public Function GetToolAllSimilarCount(ByVal baseID As Long, ByVal p2 As Long, ByVal p3 As Long, ByVal p4 As Long, ByVal p5 As Long, ByVal p6 As Long, ByVal p7 As Long) As Long
        ' The flags choose what must match the base tool: type, diameter, length, corner radius,
        ' flute count, vendor. The list is kept for GetToolAllSimilarNext.
        Dim flags = {p2, p3, p4, p5, p6, p7}
        Dim keys = {"", "Diameter", "Length", "CornerRadius", "FluteCount", "Vendor"}
        similar = AllOf("tool").Where(Function(t) Enumerable.Range(0, 6).All(Function(k) flags(k) = 0 OrElse
            If(k = 0, Typ(t) = Typ(baseID), SGet(t, keys(k)) = SGet(baseID, keys(k))))).ToList()
        Return similar.Count
    End Function

    Public Function GetToolAllSimilarNext(ByVal baseID As Long, ByVal nOrd As Long) As Long
        Return Pick(similar, nOrd)
    End Function

    Public Function GetToolCoolantThroughTool(ByVal toolid As Long, ByRef b1 As Boolean) As Boolean
        b1 = Has(toolid, "CoolantThroughTool")
        Return BGet(toolid, "CoolantThroughTool")
    End Function

    Public Function GetToolCornerRadius(ByVal nId As Long, ByRef bDoEvents As Boolean) As Double
        Return NHas(nId, "CornerRadius", bDoEvents)
    End Function

    Public Function GetToolCornerRadiusUnit(ByVal toolid As Long) As String
        Return Unit(toolid, "Unit", LenUnit())
    End Function

    Public Function GetToolCurrentCornerRadius(ByVal toolid As Long, ByRef b2 As Boolean, ByRef b1 As Boolean, ByRef nominalValue As Double) As Double
        nominalValue = NHas(toolid, "CornerRadius", b2)
        Return NHas(toolid, "CurrentCornerRadius", b1)
    End Function

    Public Function GetToolCurrentDiameter(ByVal toolid As Long, ByRef b2 As Boolean, ByRef b1 As Boolean, ByRef nominalValue As Double) As Double
        nominalValue = NHas(toolid, "Diameter", b2)
        Return NHas(toolid, "CurrentDiameter", b1)
    End Function

    Public Function GetToolCurrentLength(ByVal tool_id As Long, ByRef bLive As Boolean, ByRef bToolUsed As Boolean, ByRef dLenAbsolute As Double) As Double
        dLenAbsolute = NHas(tool_id, "Length", bLive)
        Return NHas(tool_id, "CurrentLength", bToolUsed)
    End Function

    Public Function GetToolDiameter(ByVal nId As Long, ByRef bHasDiam As Boolean) As Double
        Return NHas(nId, "Diameter", bHasDiam)
    End Function

    Public Function GetToolDiameterLower(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return NHas(toolid, "DiameterLower", b1)
    End Function

    Public Function GetToolDiameterLowerReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return SHas(toolid, "DiameterLowerReason", b1)
    End Function

    Public Function GetToolDiameterUnit(ByVal toolid As Long) As String
        Return Unit(toolid, "Unit", LenUnit())
    End Function

    Public Function GetToolDiameterUpper(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return NHas(toolid, "DiameterUpper", b1)
    End Function

    Public Function GetToolDiameterUpperReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return SHas(toolid, "DiameterUpperReason", b1)
    End Function

    Public Function GetToolExpectedLife(ByVal toolid As Long, ByRef b2 As Boolean) As Double
        Return NHas(toolid, "ExpectedLife", b2)
    End Function

    Public Function GetToolExpectedLifeLower(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return NHas(toolid, "ExpectedLifeLower", b1)
    End Function

    Public Function GetToolExpectedLifeLowerReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return SHas(toolid, "ExpectedLifeLowerReason", b1)
    End Function

    Public Function GetToolExpectedLifeUnit(ByVal toolid As Long) As String
        Return If(Known(toolid), "min", "")
    End Function

    Public Function GetToolExpectedLifeUpper(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return NHas(toolid, "ExpectedLifeUpper", b1)
    End Function

    Public Function GetToolExpectedLifeUpperReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return SHas(toolid, "ExpectedLifeUpperReason", b1)
    End Function

    Public Function GetToolFluteLength(ByVal toolid As Long, ByRef b2 As Boolean) As Double
        Return NHas(toolid, "FluteLength", b2)
    End Function

    Public Function GetToolFluteLengthLower(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return NHas(toolid, "FluteLengthLower", b1)
    End Function

    Public Function GetToolFluteLengthLowerReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return SHas(toolid, "FluteLengthLowerReason", b1)
    End Function

    Public Function GetToolFluteLengthUnit(ByVal toolid As Long) As String
        Return Unit(toolid, "Unit", LenUnit())
    End Function

    Public Function GetToolFluteLengthUpper(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return NHas(toolid, "FluteLengthUpper", b1)
    End Function

    Public Function GetToolFluteLengthUpperReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return SHas(toolid, "FluteLengthUpperReason", b1)
    End Function

    Public Function GetToolFluteNumber(ByVal tool_code As Long, ByRef no_nom_flutes As Boolean) As Double
        Return NHas(tool_code, "FluteCount", no_nom_flutes)
    End Function

    Public Function GetToolFunctionalLength(ByVal cutterId As Long, ByRef bDoEvents As Boolean) As Double
        Return NHas(cutterId, "Length", bDoEvents)
    End Function

    Public Function GetToolFunctionalLengthUnit(ByVal toolid As Long) As String
        Return Unit(toolid, "Unit", LenUnit())
    End Function

    Public Function GetToolHandOfCut(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return SHas(toolid, "HandOfCut", b1)
    End Function

    Public Function GetToolIdentifier(ByVal nId As Long) As String
        Return If(IsKind(nId, "tool"), Nm(nId), "")
    End Function

    Public Function GetToolISO13399NumericAttributeCount(ByVal nId As Long) As Long
        Return Attrs(nId, "N.").Count
    End Function

    Public Function GetToolISO13399NumericAttributeNext(ByVal nId As Long, ByVal nIdx As Long, ByVal unitAsString As String, ByRef sValue As String, ByRef sUnit As String) As String
        Dim name = ""
        sValue = Attr(nId, "N.", nIdx, name, sUnit)
        Return name
    End Function

    Public Function GetToolISO13399OrganizationAttributes(ByVal nId As Long, ByRef sVendorName As String, ByRef sVendorAddr1 As String, ByRef sVendorAddr2 As String) As Boolean
        sVendorName = SGet(nId, "Vendor") : sVendorAddr1 = SGet(nId, "VendorAddress1") : sVendorAddr2 = SGet(nId, "VendorAddress2")
        Return Has(nId, "Vendor")
    End Function

    Public Function GetToolISO13399StringAttributeCount(ByVal nId As Long) As Long
        Return Attrs(nId, "S.").Count
    End Function

    Public Function GetToolISO13399StringAttributeNext(ByVal nId As Long, ByVal nIdx As Long, ByRef sValue As String) As String
        Dim name = "", u = ""
        sValue = SGet(nId, Attrs(nId, "S.").ElementAtOrDefault(CInt(nIdx)))
        Attr(nId, "S.", nIdx, name, u)
        Return name
    End Function

    Public Function GetToolLength(ByVal nId As Long, ByRef bNomSet As Boolean) As Double
        Return NHas(nId, "Length", bNomSet)
    End Function

    Public Function GetToolLengthLower(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return NHas(toolid, "LengthLower", b1)
    End Function

    Public Function GetToolLengthLowerReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return SHas(toolid, "LengthLowerReason", b1)
    End Function

    Public Function GetToolLengthUpper(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return NHas(toolid, "LengthUpper", b1)
    End Function

    Public Function GetToolLengthUpperReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return SHas(toolid, "LengthUpperReason", b1)
    End Function

    Public Function GetToolMaterial(ByVal lTool As Long, ByRef bNomSet As Boolean) As String
        Return SHas(lTool, "Material", bNomSet)
    End Function

    Public Function GetToolMaterialStandard(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return SHas(toolid, "MaterialStandard", b1)
    End Function

    Public Function GetToolNumber(ByVal nId As Long, ByRef bNomSet As Boolean) As String
        Return SHas(nId, "Number", bNomSet)
    End Function

    Public Function GetToolOverallAssemblyLength(ByVal lTool As Long, ByRef bNomSet As Boolean) As Double
        Return NHas(lTool, "OverallAssemblyLength", bNomSet)
    End Function

    Public Function GetToolOverallAssemblyLengthUnit(ByVal toolid As Long) As String
        Return Unit(toolid, "Unit", LenUnit())
    End Function

    Public Function GetToolOverallLengthLower(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return NHas(toolid, "OverallLengthLower", b1)
    End Function

    Public Function GetToolOverallLengthLowerReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return SHas(toolid, "OverallLengthLowerReason", b1)
    End Function

    Public Function GetToolOverallLengthUpper(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return NHas(toolid, "OverallLengthUpper", b1)
    End Function

    Public Function GetToolOverallLengthUpperReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return SHas(toolid, "OverallLengthUpperReason", b1)
    End Function

    Public Function GetToolPartName(ByVal nId As Long) As String
        Return Nm(LGet(nId, "Product"))
    End Function

    Public Function GetToolProductID(ByVal nId As Long) As Long
        Return LGet(nId, "Product")
    End Function

    Public Function GetToolRadiusLower(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return NHas(toolid, "RadiusLower", b1)
    End Function

    Public Function GetToolRadiusLowerReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return SHas(toolid, "RadiusLowerReason", b1)
    End Function

    Public Function GetToolRadiusUpper(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return NHas(toolid, "RadiusUpper", b1)
    End Function

    Public Function GetToolRadiusUpperReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return SHas(toolid, "RadiusUpperReason", b1)
    End Function

    Public Function GetToolRecommendedFeed(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return NHas(toolid, "RecommendedFeed", b1)
    End Function

    Public Function GetToolRecommendedFeedLower(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return NHas(toolid, "RecommendedFeedLower", b1)
    End Function

    Public Function GetToolRecommendedFeedLowerReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return SHas(toolid, "RecommendedFeedLowerReason", b1)
    End Function

    Public Function GetToolRecommendedFeedUnit(ByVal toolid As Long, ByRef b1 As Boolean) As String
        b1 = Has(toolid, "RecommendedFeed")
        Return If(Known(toolid), FeedUnit(), "")
    End Function

    Public Function GetToolRecommendedFeedUpper(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return NHas(toolid, "RecommendedFeedUpper", b1)
    End Function

    Public Function GetToolRecommendedFeedUpperReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return SHas(toolid, "RecommendedFeedUpperReason", b1)
    End Function

    Public Function GetToolRecommendedSpeed(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return NHas(toolid, "RecommendedSpeed", b1)
    End Function

    Public Function GetToolRecommendedSpeedLower(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return NHas(toolid, "RecommendedSpeedLower", b1)
    End Function

    Public Function GetToolRecommendedSpeedLowerReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return SHas(toolid, "RecommendedSpeedLowerReason", b1)
    End Function

    Public Function GetToolRecommendedSpeedUnit(ByVal toolid As Long, ByRef b1 As Boolean) As String
        b1 = Has(toolid, "RecommendedSpeed")
        Return If(Known(toolid), "rpm", "")
    End Function

    Public Function GetToolRecommendedSpeedUpper(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return NHas(toolid, "RecommendedSpeedUpper", b1)
    End Function

    Public Function GetToolRecommendedSpeedUpperReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return SHas(toolid, "RecommendedSpeedUpperReason", b1)
    End Function

    Public Function GetToolReferenceDataName(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return SHas(toolid, "ReferenceDataName", b1)
    End Function

    Public Function GetToolReferenceDataSTRL(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return SHas(toolid, "ReferenceDataSTRL", b1)
    End Function

    Public Function GetToolTaperAngle(ByVal lTool As Long, ByRef bNomSet As Boolean) As Double
        Return NHas(lTool, "TaperAngle", bNomSet)
    End Function

    Public Function GetToolTaperAngleLower(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return NHas(toolid, "TaperAngleLower", b1)
    End Function

    Public Function GetToolTaperAngleLowerReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return SHas(toolid, "TaperAngleLowerReason", b1)
    End Function

    Public Function GetToolTaperAngleUnit(ByVal toolid As Long) As String
        Return If(Known(toolid), "deg", "")
    End Function

    Public Function GetToolTaperAngleUpper(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return NHas(toolid, "TaperAngleUpper", b1)
    End Function

    Public Function GetToolTaperAngleUpperReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return SHas(toolid, "TaperAngleUpperReason", b1)
    End Function

    Public Function GetToolTechnologyCount(ByVal nTid As Long) As Long
        Return Collect(ToolSteps(nTid), "Technology").Count
    End Function

    Public Function GetToolTechnologyNext(ByVal nTid As Long, ByVal i As Long) As Long
        Return Pick(Collect(ToolSteps(nTid), "Technology"), i)
    End Function

    Public Function GetToolThreadFormType(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return SHas(toolid, "ThreadFormType", b1)
    End Function

    Public Function GetToolThreadPitch(ByVal toolid As Long, ByRef b2 As Boolean) As Double
        Return NHas(toolid, "ThreadPitch", b2)
    End Function

    Public Function GetToolThreadPitchLower(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return NHas(toolid, "ThreadPitchLower", b1)
    End Function

    Public Function GetToolThreadPitchLowerReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return SHas(toolid, "ThreadPitchLowerReason", b1)
    End Function

    Public Function GetToolThreadPitchUnit(ByVal toolid As Long) As String
        Return Unit(toolid, "Unit", LenUnit())
    End Function

    Public Function GetToolThreadPitchUpper(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return NHas(toolid, "ThreadPitchUpper", b1)
    End Function

    Public Function GetToolThreadPitchUpperReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return SHas(toolid, "ThreadPitchUpperReason", b1)
    End Function

    Public Function GetToolThreadSize(ByVal toolid As Long, ByRef b2 As Boolean) As Double
        Return NHas(toolid, "ThreadSize", b2)
    End Function

    Public Function GetToolThreadSizeLower(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return NHas(toolid, "ThreadSizeLower", b1)
    End Function

    Public Function GetToolThreadSizeLowerReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return SHas(toolid, "ThreadSizeLowerReason", b1)
    End Function

    Public Function GetToolThreadSizeUnit(ByVal toolid As Long) As String
        Return Unit(toolid, "Unit", LenUnit())
    End Function

    Public Function GetToolThreadSizeUpper(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return NHas(toolid, "ThreadSizeUpper", b1)
    End Function

    Public Function GetToolThreadSizeUpperReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return SHas(toolid, "ThreadSizeUpperReason", b1)
    End Function

    Public Function GetToolThreadTaperCount(ByVal toolid As Long, ByRef b2 As Boolean) As Double
        Return NHas(toolid, "ThreadTaperCount", b2)
    End Function

    Public Function GetToolTipAngle(ByVal lTool As Long, ByRef bNomSet As Boolean) As Double
        Return NHas(lTool, "TipAngle", bNomSet)
    End Function

    Public Function GetToolTipAngleLower(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return NHas(toolid, "TipAngleLower", b1)
    End Function

    Public Function GetToolTipAngleLowerReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return SHas(toolid, "TipAngleLowerReason", b1)
    End Function

    Public Function GetToolTipAngleUnit(ByVal toolid As Long) As String
        Return If(Known(toolid), "deg", "")
    End Function

    Public Function GetToolTipAngleUpper(ByVal toolid As Long, ByRef b1 As Boolean) As Double
        Return NHas(toolid, "TipAngleUpper", b1)
    End Function

    Public Function GetToolTipAngleUpperReason(ByVal toolid As Long, ByRef b1 As Boolean) As String
        Return SHas(toolid, "TipAngleUpperReason", b1)
    End Function

    Public Function GetToolType(ByVal id As Long) As String
        Return If(IsKind(id, "tool"), Typ(id), "")
    End Function

    Public Function GetWorkingstepFinalFeatureCount(ByVal nId As Long) As Long
        Return Refs(nId, "FinalFeatures").Count
    End Function

    Public Function GetWorkingstepFinalFeatureNext(ByVal nId As Long, ByVal i As Long) As Long
        Return Pick(Refs(nId, "FinalFeatures"), i)
    End Function

    Public Function GetWorkingstepPathCount(ByVal nExec As Long) As Long
        Return KidsOf(nExec, "path").Count
    End Function

    Public Function GetWorkingstepPathNext(ByVal nId As Long, ByVal lPathIdx As Long, ByRef bNom As Boolean) As Long
        Dim p = Pick(KidsOf(nId, "path"), lPathIdx)
        bNom = p <> 0
        Return p
    End Function

    Public Function GetWorkingstepProcessFeature(ByVal id As Long) As Long
        Return LGet(id, "Feature")
    End Function

    Public Function GetWorkingstepTechnologyCount(ByVal nWS As Long) As Long
        Return Refs(nWS, "Technology").Count
    End Function

    Public Function GetWorkingstepTechnologyNext(ByVal nWS As Long, ByVal i As Long) As Long
        Return Pick(Refs(nWS, "Technology"), i)
    End Function

    Public Function GetWorkingstepTool(ByVal nId As Long) As Long
        Return LGet(nId, "Tool")
    End Function

    Public Sub GetWorkingstepToolpathOrientation(ByVal nDataID As Long, ByRef locX As Double, ByRef locY As Double, ByRef locZ As Double, ByRef dirZX As Double, ByRef dirZY As Double, ByRef dirZZ As Double, ByRef dirXX As Double, ByRef dirXY As Double, ByRef dirXZ As Double)
        Get9(nDataID, "ToolpathOrientation", locX, locY, locZ, dirZX, dirZY, dirZZ, dirXX, dirXY, dirXZ)
        ' A workingstep never placed sits at the origin with the standard axes.
        If dirZX = 0 AndAlso dirZY = 0 AndAlso dirZZ = 0 Then dirZZ = 1 : dirXX = 1
    End Sub

    Public Function GetWorkingstepType(ByVal nWS As Long) As String
        Return SGet(nWS, "Operation")
    End Function

    Public Function GetWorkpieceAsIsOfMain() As Long
        Return Inherited(MainWp(), "WorkpieceAsIs")
    End Function

    Public Function GetWorkpieceBlock(ByVal nWP As Long, ByRef d As Double, ByRef w As Double, ByRef h As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        ' Block: x, y, z of the lower corner, then the sizes along x, y, z.
        Dim a = Nums(nWP, "Block")
        d = a(0) : w = a(1) : h = a(2) : x = a(3) : y = a(4) : z = a(5)
        Return Has(nWP, "Block")
    End Function

    Public Function GetWorkpieceCount() As Long
        Return AllOf("workpiece").Count
    End Function

    Public Function GetWorkpieceCylinder(ByVal nWP As Long, ByRef d As Double, ByRef w As Double, ByRef h As Double, ByRef x As Double, ByRef z As Double) As Boolean
        ' Cylinder: x, y, z of the base centre, then the length and the diameter.
        Dim a = Nums(nWP, "Cylinder")
        d = a(0) : w = a(1) : h = a(2) : x = a(3) : z = a(4)
        Return Has(nWP, "Cylinder")
    End Function

    Public Function GetWorkpieceFixtureOfMain() As Long
        Return Inherited(MainWp(), "WorkpieceFixture")
    End Function

    Public Function GetWorkpieceImmediateSubAssemblyCount(ByVal nWP As Long) As Long
        Return KidsOf(nWP, "workpiece").Count
    End Function

    Public Function GetWorkpieceImmediateSubAssemblyNext(ByVal nWP As Long, ByVal i As Long) As Long
        Return Pick(KidsOf(nWP, "workpiece"), i)
    End Function

    Public Function GetWorkpieceName(ByVal nWP As Long) As String
        Return If(IsKind(nWP, "workpiece"), Nm(nWP), "")
    End Function

    Public Function GetWorkpieceNext(ByVal i As Long) As Long
        Return Pick(AllOf("workpiece"), i)
    End Function

    Public Function GetWorkpieceShape(ByVal nWP As Long, ByRef d As Double, ByRef w As Double, ByRef h As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        ' Shape: the bounding box of explicit geometry, as for Block.
        Dim a = Nums(nWP, "Shape")
        d = a(0) : w = a(1) : h = a(2) : x = a(3) : y = a(4) : z = a(5)
        Return Has(nWP, "Shape")
    End Function

    Public Function GetWorkpieceToBeOfMain() As Long
        Return Inherited(MainWp(), "WorkpieceToBe")
    End Function

    Public Function GetWorkpieceType(ByVal w As Long) As String
        Return If(IsKind(w, "workpiece"), Typ(w), "")
    End Function

    Public Function GetWorkpieceUnits(ByVal nWP As Long) As String
        Return Unit(nWP, "Units", LenUnit())
    End Function

    Public Function GetWorkplanFinalFeatureCount(ByVal nId As Long) As Long
        Return Collect(Steps(nId), "FinalFeatures").Count
    End Function

    Public Function GetWorkplanFinalFeatureNext(ByVal nId As Long, ByVal i As Long) As Long
        Return Pick(Collect(Steps(nId), "FinalFeatures"), i)
    End Function

    Public Function GetWorkplanProcessFeatureCount(ByVal nId As Long) As Long
        Return Collect(Steps(nId), "Feature").Count
    End Function

    Public Function GetWorkplanProcessFeatureNext(ByVal nId As Long, ByVal i As Long) As Long
        Return Pick(Collect(Steps(nId), "Feature"), i)
    End Function

    Public Function GetWorkplanTechnologyCount(ByVal nWS As Long) As Long
        Return Collect(Steps(nWS), "Technology").Count
    End Function

    Public Function GetWorkplanTechnologyNext(ByVal nWS As Long, ByVal i As Long) As Long
        Return Pick(Collect(Steps(nWS), "Technology"), i)
    End Function

    Public Function GetWorkplanToolCount(ByVal nId As Long) As Long
        Return Collect(Steps(nId), "Tool").Count
    End Function

    Public Function GetWorkplanToolNext(ByVal nId As Long, ByVal i As Long) As Long
        Return Pick(Collect(Steps(nId), "Tool"), i)
    End Function

    Public Function IsCompensationWorkingstep(ByVal nId As Long) As Boolean
        Return IsStep(nId) AndAlso Typ(nId) = "COMPENSATION_WORKINGSTEP"
    End Function

    Public Function IsNcFunction(ByVal nId As Long) As Boolean
        ' Any executable that is neither a program structure nor a workingstep.
        Return IsKind(nId, "exec") AndAlso Not IsPlan(nId) AndAlso Not IsStep(nId)
    End Function

    Public Function IsProgramStructure(ByVal nId As Long) As Boolean
        Return IsPlan(nId)
    End Function

    Public Function IsSelective(ByVal nWS As Long) As Boolean
        Return IsPlan(nWS) AndAlso Typ(nWS) = "SELECTIVE"
    End Function

    Public Function IsWorkingstep(ByVal nId As Long) As Boolean
        Return IsStep(nId)
    End Function

    Public Function IsWorkplan(ByVal exec As Long) As Boolean
        Return IsPlan(exec) AndAlso Typ(exec) = "WORKPLAN"
    End Function

    Public Function IsWorkplanWithSetup(ByVal nElemId As Long) As Boolean
        Return IsWorkplan(nElemId) AndAlso Has(nElemId, "Setup")
    End Function

    Public Function IsWorkplanWithSetupAndFixtureMount(ByVal nDataID As Long) As Boolean
        Return IsWorkplanWithSetup(nDataID) AndAlso Has(nDataID, "FixtureMount")
    End Function

    Public Sub Open238(ByVal strFileName As String)
        ' The design AptStepMaker has just opened, made or saved under this name is the one meant:
        ' it is not read a second time.
        If Not (Designs.Contains(Cur) AndAlso SamePath(Cur.FileName, strFileName)) Then OpenDesign(strFileName)
    End Sub

    Public Function Opened238Strl(ByRef viewwp As Long, ByRef viewseq As Long, ByRef viewexec As Long, ByRef viewt As Double) As Integer
        Dim a = Nums(Proj(), "SavedView")
        viewwp = CLng(a(0)) : viewseq = CLng(a(1)) : viewexec = CLng(a(2)) : viewt = a(3)
        Return If(Has(Proj(), "SavedView"), 1, 0)
    End Function

    Public Sub Reset()
        Cur = New Design
    End Sub

    Private similar As New List(Of Long)

End Class
