' Stand-in for the STEP-NC engine's Process (STEPNCLib), which is not in the tree and cannot be had here:
' tool properties, technology (feeds and speeds), machine parameters, material and ISO 13399 tool
' data on the shared store (Design.vb). Feed optimisation, cross sections and ISO 13399 tool
' assembly are engine computations and leave the design as it is. Only the members the program
' calls, with the program's signatures. See README.md.

Public Class Process

    Public Function GetToolISO13399AssemblyCount(ByVal nId As Long) As Long
        Return KidsOf(nId, "isoassembly").Count
    End Function

    Public Function GetToolISO13399AssemblyName(ByVal nEntId As Long) As String
        Return Nm(nEntId)
    End Function

    Public Function GetToolISO13399AssemblyNext(ByVal nId As Long, ByVal nIdx As Long) As Long
        Return Pick(KidsOf(nId, "isoassembly"), nIdx)
    End Function

    Public Function GetToolISO13399AssemblyNumericAttributeCount(ByVal nEntId As Long) As Long
        Return Attrs(nEntId, "N.").Count
    End Function

    Public Function GetToolISO13399AssemblyNumericAttributeNext(ByVal nEntId As Long, ByVal nProp As Long, ByVal unitAsString As String, ByRef nPropId As Long, ByRef sName As String, ByRef sUnit As String) As String
        nPropId = 0
        Return Attr(nEntId, "N.", nProp, sName, sUnit)
    End Function

    Public Function GetToolISO13399AssemblyStringAttributeCount(ByVal nEntId As Long) As Long
        Return Attrs(nEntId, "S.").Count
    End Function

    Public Function GetToolISO13399AssemblyStringAttributeNext(ByVal nEntId As Long, ByVal nProp As Long, ByRef nPropId As Long, ByRef sName As String) As String
        Dim u = ""
        nPropId = 0
        Attr(nEntId, "S.", nProp, sName, u)
        Return SGet(nEntId, "S." & sName)
    End Function

    Public Function GetToolISO13399ItemCount(ByVal nId As Long) As Long
        Return KidsOf(nId, "isoitem").Count
    End Function

    Public Function GetToolISO13399ItemName(ByVal nEntId As Long) As String
        Return Nm(nEntId)
    End Function

    Public Function GetToolISO13399ItemNext(ByVal nId As Long, ByVal nIdx As Long) As Long
        Return Pick(KidsOf(nId, "isoitem"), nIdx)
    End Function

    Public Function GetToolISO13399ItemNumericAttributeCount(ByVal nEntId As Long) As Long
        Return Attrs(nEntId, "N.").Count
    End Function

    Public Function GetToolISO13399ItemNumericAttributeNext(ByVal nEntId As Long, ByVal nProp As Long, ByVal unitAsString As String, ByRef nPropId As Long, ByRef sName As String, ByRef sUnit As String) As String
        nPropId = 0
        Return Attr(nEntId, "N.", nProp, sName, sUnit)
    End Function

    Public Function GetToolISO13399ItemStringAttributeCount(ByVal nEntId As Long) As Long
        Return Attrs(nEntId, "S.").Count
    End Function

    Public Function GetToolISO13399ItemStringAttributeNext(ByVal nEntId As Long, ByVal nProp As Long, ByRef nPropId As Long, ByRef sName As String) As String
        Dim u = ""
        nPropId = 0
        Attr(nEntId, "S.", nProp, sName, u)
        Return SGet(nEntId, "S." & sName)
    End Function

    Public Function GetToolISO13399ItemType(ByVal nEntId As Long) As String
        Return If(IsKind(nEntId, "isoitem"), Typ(nEntId), "")
    End Function

    Public Sub LoadISO13399Schema(ByVal p1 As String)
        Opt("ISO13399Schema") = p1
    End Sub

    Public Sub Material(ByVal nWP As Long, ByVal p2 As String)
        If Known(nWP) Then Put(nWP, "Material", p2)
    End Sub

    Public Function OptimizeFeedsUsingCrossSectionParameters(ByVal nId As Long, ByVal maxFeed As Double, ByVal p3 As Long) As Long
        ' Engine computation, not rebuilt: the design stays as it is.
        Return If(Known(nId), 1, 0)
    End Function

    Public Sub ReadCrossSectionData(ByVal p1 As String, ByVal nId As Long)
        ' Engine computation, not rebuilt: the design stays as it is.
    End Sub

    Public Sub SaveISO13399Data(ByVal p1 As String)
        ' p1 is a folder: the tools and their ISO 13399 data go to one file in it.
        WriteLines(Path.Combine(p1, "iso13399-tools.txt"), "// STEPNC-STANDIN ISO 13399 tool data", AllOf("tool").SelectMany(Function(t) Tree(t)))
    End Sub

    Public Sub SetMachineParametersDelete(ByVal nWP As Long)
        For Each k In {"Feedrate", "SpindlePower", "SpindleSpeed", "SpindleTorque", "MachineName"} : Put(nWP, k, "") : Next
    End Sub

    Public Sub SetMachineParametersMachineName(ByVal nWP As Long, ByVal p2 As String)
        Put(nWP, "MachineName", p2)
    End Sub

    Public Sub SetMachineParametersSpeedFeed(ByVal nWP As Long, ByVal p2 As Double, ByVal p3 As Double, ByVal p4 As Double, ByVal p5 As Double)
        ' Feed, spindle power, spindle speed, torque: the order the program passes them.
        Put(nWP, "Feedrate", p2) : Put(nWP, "SpindlePower", p3) : Put(nWP, "SpindleSpeed", p4) : Put(nWP, "SpindleTorque", p5)
    End Sub

    Public Function SetTechnolgyConstChipModeIsOn() As Integer
        Return If(Opt.ContainsKey("ConstChip"), 1, 0)
    End Function

    Public Sub SetTechnolgyConstChipModeOff()
        Opt.Remove("ConstChip")
    End Sub

    Public Sub SetTechnolgyConstChipModeOn()
        Opt("ConstChip") = "1"
    End Sub

    Public Sub SetTechnologyFeed(ByVal nTechid As Long, ByVal newfeed As Double)
        If IsKind(nTechid, "technology") Then Put(nTechid, "Feed", newfeed)
    End Sub

    Public Function SetTechnologyFeedInTool(ByVal nCurrentTool As Long, ByVal nTechid As Long, ByVal newfeed As Double) As Long
        Dim t = SplitTech(nTechid, ToolSteps(nCurrentTool))
        Put(t, "Feed", newfeed)
        Return t
    End Function

    Public Function SetTechnologyFeedInWorkingstep(ByVal nCurrentExec As Long, ByVal nTechid As Long, ByVal newfeed As Double) As Long
        Dim t = SplitTech(nTechid, Steps(nCurrentExec))
        Put(t, "Feed", newfeed)
        Return t
    End Function

    Public Sub SetTechnologySpeed(ByVal nTechid As Long, ByVal newspeed As Double)
        If IsKind(nTechid, "technology") Then Put(nTechid, "Speed", newspeed)
    End Sub

    Public Function SetTechnologySpeedInTool(ByVal nCurrentTool As Long, ByVal nTechid As Long, ByVal newspeed As Double) As Long
        Dim t = SplitTech(nTechid, ToolSteps(nCurrentTool))
        Put(t, "Speed", newspeed)
        Return t
    End Function

    Public Function SetTechologySpeedInWorkingstep(ByVal nCurrentExec As Long, ByVal nTechid As Long, ByVal newspeed As Double) As Long
        Dim t = SplitTech(nTechid, Steps(nCurrentExec))
        Put(t, "Speed", newspeed)
        Return t
    End Function

    Public Sub SetToolCoolantThroughTool(ByVal nId As Long, ByVal value As Long)
        ' -1 is true, 0 false.
        Put(nId, "CoolantThroughTool", value <> 0)
    End Sub

    Public Sub SetToolCornerRadius(ByVal toolid As Long, ByVal nominalValue As Double)
        If IsKind(toolid, "tool") Then Put(toolid, "CornerRadius", nominalValue)
    End Sub

    Public Sub SetToolCurrentCornerRadius(ByVal nId As Long, ByVal p2 As Double)
        If IsKind(nId, "tool") Then Put(nId, "CurrentCornerRadius", p2)
    End Sub

    Public Sub SetToolCurrentDiameter(ByVal nId As Long, ByVal p2 As Double)
        If IsKind(nId, "tool") Then Put(nId, "CurrentDiameter", p2)
    End Sub

    Public Sub SetToolCurrentLength(ByVal nId As Long, ByVal p2 As Double)
        If IsKind(nId, "tool") Then Put(nId, "CurrentLength", p2)
    End Sub

    Public Sub SetToolCuttingEdgeAngle(ByVal toolid As Long, ByVal nominalValue As Double)
        If IsKind(toolid, "tool") Then Put(toolid, "TaperAngle", nominalValue)
    End Sub

    Public Sub SetToolCuttingEdgeAngleLowerUpper(ByVal toolid As Long, ByVal nominalValue As Double, ByVal lowerValue As Double, ByVal lowerReason As String, ByVal upperValue As Double, ByVal upperReason As String)
        If IsKind(toolid, "tool") Then PutBounds(toolid, "TaperAngle", "TaperAngle", nominalValue, lowerValue, lowerReason, upperValue, upperReason)
    End Sub

    Public Sub SetToolDiameter(ByVal toolid As Long, ByVal nominalValue As Double)
        If IsKind(toolid, "tool") Then Put(toolid, "Diameter", nominalValue)
    End Sub

    Public Sub SetToolDiameterLowerUpper(ByVal toolid As Long, ByVal nominalValue As Double, ByVal lowerValue As Double, ByVal lowerReason As String, ByVal upperValue As Double, ByVal upperReason As String)
        If IsKind(toolid, "tool") Then PutBounds(toolid, "Diameter", "Diameter", nominalValue, lowerValue, lowerReason, upperValue, upperReason)
    End Sub

    Public Sub SetToolExpectedLife(ByVal toolid As Long, ByVal nominalValue As Double)
        If IsKind(toolid, "tool") Then Put(toolid, "ExpectedLife", nominalValue)
    End Sub

    Public Sub SetToolExpectedLifeLowerUpper(ByVal toolid As Long, ByVal nominalValue As Double, ByVal lowerValue As Double, ByVal lowerReason As String, ByVal upperValue As Double, ByVal upperReason As String)
        If IsKind(toolid, "tool") Then PutBounds(toolid, "ExpectedLife", "ExpectedLife", nominalValue, lowerValue, lowerReason, upperValue, upperReason)
    End Sub

    Public Sub SetToolFluteCount(ByVal nId As Long, ByVal p2 As Integer)
        If IsKind(nId, "tool") Then Put(nId, "FluteCount", p2)
    End Sub

    Public Sub SetToolFluteLength(ByVal toolid As Long, ByVal nominalValue As Double)
        If IsKind(toolid, "tool") Then Put(toolid, "FluteLength", nominalValue)
    End Sub

    Public Sub SetToolFluteLengthLowerUpper(ByVal toolid As Long, ByVal nominalValue As Double, ByVal lowerValue As Double, ByVal lowerReason As String, ByVal upperValue As Double, ByVal upperReason As String)
        If IsKind(toolid, "tool") Then PutBounds(toolid, "FluteLength", "FluteLength", nominalValue, lowerValue, lowerReason, upperValue, upperReason)
    End Sub

    Public Sub SetToolHandOfCut(ByVal nId As Long, ByVal p2 As String)
        If IsKind(nId, "tool") Then Put(nId, "HandOfCut", p2)
    End Sub

    Public Sub SetToolLength(ByVal toolid As Long, ByVal nominalValue As Double)
        If IsKind(toolid, "tool") Then Put(toolid, "Length", nominalValue)
    End Sub

    Public Sub SetToolLengthLowerUpper(ByVal toolid As Long, ByVal nominalValue As Double, ByVal lowerValue As Double, ByVal lowerReason As String, ByVal upperValue As Double, ByVal upperReason As String)
        If IsKind(toolid, "tool") Then PutBounds(toolid, "Length", "Length", nominalValue, lowerValue, lowerReason, upperValue, upperReason)
    End Sub

    Public Sub SetToolMaterial(ByVal nId As Long, ByVal str As String)
        If IsKind(nId, "tool") Then Put(nId, "Material", str)
    End Sub

    Public Sub SetToolMaterialStandard(ByVal nId As Long, ByVal str As String)
        If IsKind(nId, "tool") Then Put(nId, "MaterialStandard", str)
    End Sub

    Public Sub SetToolOverallAssemblyLength(ByVal toolid As Long, ByVal nominalValue As Double)
        If IsKind(toolid, "tool") Then Put(toolid, "OverallAssemblyLength", nominalValue)
    End Sub

    Public Sub SetToolOverallAssemblyLengthLowerUpper(ByVal toolid As Long, ByVal nominalValue As Double, ByVal lowerValue As Double, ByVal lowerReason As String, ByVal upperValue As Double, ByVal upperReason As String)
        If IsKind(toolid, "tool") Then PutBounds(toolid, "OverallAssemblyLength", "OverallLength", nominalValue, lowerValue, lowerReason, upperValue, upperReason)
    End Sub

    Public Sub SetToolRadiusLowerUpper(ByVal toolid As Long, ByVal nominalValue As Double, ByVal lowerValue As Double, ByVal lowerReason As String, ByVal upperValue As Double, ByVal upperReason As String)
        If IsKind(toolid, "tool") Then PutBounds(toolid, "CornerRadius", "Radius", nominalValue, lowerValue, lowerReason, upperValue, upperReason)
    End Sub

    Public Sub SetToolRecommendedFeed(ByVal toolid As Long, ByVal nominalValue As Double)
        If IsKind(toolid, "tool") Then Put(toolid, "RecommendedFeed", nominalValue)
    End Sub

    Public Sub SetToolRecommendedFeedLowerUpper(ByVal toolid As Long, ByVal nominalValue As Double, ByVal lowerValue As Double, ByVal lowerReason As String, ByVal upperValue As Double, ByVal upperReason As String)
        If IsKind(toolid, "tool") Then PutBounds(toolid, "RecommendedFeed", "RecommendedFeed", nominalValue, lowerValue, lowerReason, upperValue, upperReason)
    End Sub

    Public Sub SetToolRecommendedSpeed(ByVal toolid As Long, ByVal nominalValue As Double)
        If IsKind(toolid, "tool") Then Put(toolid, "RecommendedSpeed", nominalValue)
    End Sub

    Public Sub SetToolRecommendedSpeedLowerUpper(ByVal toolid As Long, ByVal nominalValue As Double, ByVal lowerValue As Double, ByVal lowerReason As String, ByVal upperValue As Double, ByVal upperReason As String)
        If IsKind(toolid, "tool") Then PutBounds(toolid, "RecommendedSpeed", "RecommendedSpeed", nominalValue, lowerValue, lowerReason, upperValue, upperReason)
    End Sub

    Public Sub SetToolReferenceDataName(ByVal nId As Long, ByVal str As String)
        If IsKind(nId, "tool") Then Put(nId, "ReferenceDataName", str)
    End Sub

    Public Sub SetToolReferenceDataSTRL(ByVal nId As Long, ByVal str As String)
        If IsKind(nId, "tool") Then Put(nId, "ReferenceDataSTRL", str)
    End Sub

    Public Sub SetToolTaperThreadCount(ByVal nId As Long, ByVal p2 As Double)
        If IsKind(nId, "tool") Then Put(nId, "ThreadTaperCount", p2)
    End Sub

    Public Sub SetToolThreadFormType(ByVal nId As Long, ByVal str As String)
        If IsKind(nId, "tool") Then Put(nId, "ThreadFormType", str)
    End Sub

    Public Sub SetToolThreadPitch(ByVal toolid As Long, ByVal nominalValue As Double)
        If IsKind(toolid, "tool") Then Put(toolid, "ThreadPitch", nominalValue)
    End Sub

    Public Sub SetToolThreadPitchLowerUpper(ByVal toolid As Long, ByVal nominalValue As Double, ByVal lowerValue As Double, ByVal lowerReason As String, ByVal upperValue As Double, ByVal upperReason As String)
        If IsKind(toolid, "tool") Then PutBounds(toolid, "ThreadPitch", "ThreadPitch", nominalValue, lowerValue, lowerReason, upperValue, upperReason)
    End Sub

    Public Sub SetToolThreadSize(ByVal toolid As Long, ByVal nominalValue As Double)
        If IsKind(toolid, "tool") Then Put(toolid, "ThreadSize", nominalValue)
    End Sub

    Public Sub SetToolThreadSizeLowerUpper(ByVal toolid As Long, ByVal nominalValue As Double, ByVal lowerValue As Double, ByVal lowerReason As String, ByVal upperValue As Double, ByVal upperReason As String)
        If IsKind(toolid, "tool") Then PutBounds(toolid, "ThreadSize", "ThreadSize", nominalValue, lowerValue, lowerReason, upperValue, upperReason)
    End Sub

    Public Sub SetToolTipAngle(ByVal toolid As Long, ByVal nominalValue As Double)
        If IsKind(toolid, "tool") Then Put(toolid, "TipAngle", nominalValue)
    End Sub

    Public Sub SetToolTipAngleLowerUpper(ByVal toolid As Long, ByVal nominalValue As Double, ByVal lowerValue As Double, ByVal lowerReason As String, ByVal upperValue As Double, ByVal upperReason As String)
        If IsKind(toolid, "tool") Then PutBounds(toolid, "TipAngle", "TipAngle", nominalValue, lowerValue, lowerReason, upperValue, upperReason)
    End Sub

    Public Sub ToolAssemblyUsingISO13399Data(ByVal nId As Long, ByRef bRebuildTool As Boolean, ByRef bReloadLayout As Boolean)
        ' Engine computation, not rebuilt: the design stays as it is; the last result answers
        ' whether the tool has an assembly.
        bRebuildTool = False : bReloadLayout = ToolAssemblyUsingISO13399DataHasAssembly(nId)
    End Sub

    Public Sub ToolAssemblyUsingISO13399DataChangeFilename(ByVal nId As Long, ByVal sFile As String, ByVal p3 As Boolean)
        Put(nId, "ISO13399File", sFile)
    End Sub

    Public Sub ToolAssemblyUsingISO13399DataChangeToolFunctionalLength(ByVal nTID As Long, ByVal nToolLength As Double, ByRef bChanged As Boolean, ByRef nUsedL As Double)
        bChanged = IsKind(nTID, "tool")
        If bChanged Then Put(nTID, "Length", nToolLength)
        nUsedL = NGet(nTID, "Length")
    End Sub

    Public Function ToolAssemblyUsingISO13399DataHasAssembly(ByVal nTID As Long) As Boolean
        Return KidsOf(nTID, "isoassembly").Count > 0
    End Function

    Public Function ToolAssemblyUsingISO13399DataRecommendedValues(ByVal nTID As Long, ByRef nLower As Double, ByRef bHasLower As Boolean, ByRef nUpper As Double, ByRef bHasUpper As Boolean) As Double
        nLower = NHas(nTID, "LengthLower", bHasLower) : nUpper = NHas(nTID, "LengthUpper", bHasUpper)
        Return NGet(nTID, "Length")
    End Function

End Class
