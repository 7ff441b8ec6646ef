' Stand-in for the STEP-NC engine's Process (STEPNCLib), which is not in the tree and cannot be had here.
' Only the members the program calls, with the program's signatures; see README.md ("Stand-ins").

Public Class Process

    Public Function GetToolISO13399AssemblyCount(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function GetToolISO13399AssemblyName(ByVal nEntId As Long) As String
        Return ""
    End Function

    Public Function GetToolISO13399AssemblyNext(ByVal nId As Long, ByVal nIdx As Long) As Long
        Return 0
    End Function

    Public Function GetToolISO13399AssemblyNumericAttributeCount(ByVal nEntId As Long) As Long
        Return 0
    End Function

    Public Function GetToolISO13399AssemblyNumericAttributeNext(ByVal nEntId As Long, ByVal nProp As Long, ByVal unitAsString As String, ByRef nPropId As Long, ByRef sName As String, ByRef sUnit As String) As String
        Return ""
    End Function

    Public Function GetToolISO13399AssemblyStringAttributeCount(ByVal nEntId As Long) As Long
        Return 0
    End Function

    Public Function GetToolISO13399AssemblyStringAttributeNext(ByVal nEntId As Long, ByVal nProp As Long, ByRef nPropId As Long, ByRef sName As String) As String
        Return ""
    End Function

    Public Function GetToolISO13399ItemCount(ByVal nId As Long) As Long
        Return 0
    End Function

    Public Function GetToolISO13399ItemName(ByVal nEntId As Long) As String
        Return ""
    End Function

    Public Function GetToolISO13399ItemNext(ByVal nId As Long, ByVal nIdx As Long) As Long
        Return 0
    End Function

    Public Function GetToolISO13399ItemNumericAttributeCount(ByVal nEntId As Long) As Long
        Return 0
    End Function

    Public Function GetToolISO13399ItemNumericAttributeNext(ByVal nEntId As Long, ByVal nProp As Long, ByVal unitAsString As String, ByRef nPropId As Long, ByRef sName As String, ByRef sUnit As String) As String
        Return ""
    End Function

    Public Function GetToolISO13399ItemStringAttributeCount(ByVal nEntId As Long) As Long
        Return 0
    End Function

    Public Function GetToolISO13399ItemStringAttributeNext(ByVal nEntId As Long, ByVal nProp As Long, ByRef nPropId As Long, ByRef sName As String) As String
        Return ""
    End Function

    Public Function GetToolISO13399ItemType(ByVal nEntId As Long) As String
        Return ""
    End Function

    Public Sub LoadISO13399Schema(ByVal p1 As String)
    End Sub

    Public Sub Material(ByVal nWP As Long, ByVal p2 As String)
    End Sub

    Public Function OptimizeFeedsUsingCrossSectionParameters(ByVal nId As Long, ByVal maxFeed As Double, ByVal p3 As Long) As Long
        Return 0
    End Function

    Public Sub ReadCrossSectionData(ByVal p1 As String, ByVal nId As Long)
    End Sub

    Public Sub SaveISO13399Data(ByVal p1 As String)
    End Sub

    Public Sub SetMachineParametersDelete(ByVal nWP As Long)
    End Sub

    Public Sub SetMachineParametersMachineName(ByVal nWP As Long, ByVal p2 As String)
    End Sub

    Public Sub SetMachineParametersSpeedFeed(ByVal nWP As Long, ByVal p2 As Double, ByVal p3 As Double, ByVal p4 As Double, ByVal p5 As Double)
    End Sub

    Public Function SetTechnolgyConstChipModeIsOn() As Integer
        Return 0
    End Function

    Public Sub SetTechnolgyConstChipModeOff()
    End Sub

    Public Sub SetTechnolgyConstChipModeOn()
    End Sub

    Public Sub SetTechnologyFeed(ByVal nTechid As Long, ByVal newfeed As Double)
    End Sub

    Public Function SetTechnologyFeedInTool(ByVal nCurrentTool As Long, ByVal nTechid As Long, ByVal newfeed As Double) As Long
        Return 0
    End Function

    Public Function SetTechnologyFeedInWorkingstep(ByVal nCurrentExec As Long, ByVal nTechid As Long, ByVal newfeed As Double) As Long
        Return 0
    End Function

    Public Sub SetTechnologySpeed(ByVal nTechid As Long, ByVal newspeed As Double)
    End Sub

    Public Function SetTechnologySpeedInTool(ByVal nCurrentTool As Long, ByVal nTechid As Long, ByVal newspeed As Double) As Long
        Return 0
    End Function

    Public Function SetTechologySpeedInWorkingstep(ByVal nCurrentExec As Long, ByVal nTechid As Long, ByVal newspeed As Double) As Long
        Return 0
    End Function

    Public Sub SetToolCoolantThroughTool(ByVal nId As Long, ByVal value As Long)
    End Sub

    Public Sub SetToolCornerRadius(ByVal toolid As Long, ByVal nominalValue As Double)
    End Sub

    Public Sub SetToolCurrentCornerRadius(ByVal nId As Long, ByVal p2 As Double)
    End Sub

    Public Sub SetToolCurrentDiameter(ByVal nId As Long, ByVal p2 As Double)
    End Sub

    Public Sub SetToolCurrentLength(ByVal nId As Long, ByVal p2 As Double)
    End Sub

    Public Sub SetToolCuttingEdgeAngle(ByVal toolid As Long, ByVal nominalValue As Double)
    End Sub

    Public Sub SetToolCuttingEdgeAngleLowerUpper(ByVal toolid As Long, ByVal nominalValue As Double, ByVal lowerValue As Double, ByVal lowerReason As String, ByVal upperValue As Double, ByVal upperReason As String)
    End Sub

    Public Sub SetToolDiameter(ByVal toolid As Long, ByVal nominalValue As Double)
    End Sub

    Public Sub SetToolDiameterLowerUpper(ByVal toolid As Long, ByVal nominalValue As Double, ByVal lowerValue As Double, ByVal lowerReason As String, ByVal upperValue As Double, ByVal upperReason As String)
    End Sub

    Public Sub SetToolExpectedLife(ByVal toolid As Long, ByVal nominalValue As Double)
    End Sub

    Public Sub SetToolExpectedLifeLowerUpper(ByVal toolid As Long, ByVal nominalValue As Double, ByVal lowerValue As Double, ByVal lowerReason As String, ByVal upperValue As Double, ByVal upperReason As String)
    End Sub

    Public Sub SetToolFluteCount(ByVal nId As Long, ByVal p2 As Integer)
    End Sub

    Public Sub SetToolFluteLength(ByVal toolid As Long, ByVal nominalValue As Double)
    End Sub

    Public Sub SetToolFluteLengthLowerUpper(ByVal toolid As Long, ByVal nominalValue As Double, ByVal lowerValue As Double, ByVal lowerReason As String, ByVal upperValue As Double, ByVal upperReason As String)
    End Sub

    Public Sub SetToolHandOfCut(ByVal nId As Long, ByVal p2 As String)
    End Sub

    Public Sub SetToolLength(ByVal toolid As Long, ByVal nominalValue As Double)
    End Sub

    Public Sub SetToolLengthLowerUpper(ByVal toolid As Long, ByVal nominalValue As Double, ByVal lowerValue As Double, ByVal lowerReason As String, ByVal upperValue As Double, ByVal upperReason As String)
    End Sub

    Public Sub SetToolMaterial(ByVal nId As Long, ByVal str As String)
    End Sub

    Public Sub SetToolMaterialStandard(ByVal nId As Long, ByVal str As String)
    End Sub

    Public Sub SetToolOverallAssemblyLength(ByVal toolid As Long, ByVal nominalValue As Double)
    End Sub

    Public Sub SetToolOverallAssemblyLengthLowerUpper(ByVal toolid As Long, ByVal nominalValue As Double, ByVal lowerValue As Double, ByVal lowerReason As String, ByVal upperValue As Double, ByVal upperReason As String)
    End Sub

    Public Sub SetToolRadiusLowerUpper(ByVal toolid As Long, ByVal nominalValue As Double, ByVal lowerValue As Double, ByVal lowerReason As String, ByVal upperValue As Double, ByVal upperReason As String)
    End Sub

    Public Sub SetToolRecommendedFeed(ByVal toolid As Long, ByVal nominalValue As Double)
    End Sub

    Public Sub SetToolRecommendedFeedLowerUpper(ByVal toolid As Long, ByVal nominalValue As Double, ByVal lowerValue As Double, ByVal lowerReason As String, ByVal upperValue As Double, ByVal upperReason As String)
    End Sub

    Public Sub SetToolRecommendedSpeed(ByVal toolid As Long, ByVal nominalValue As Double)
    End Sub

    Public Sub SetToolRecommendedSpeedLowerUpper(ByVal toolid As Long, ByVal nominalValue As Double, ByVal lowerValue As Double, ByVal lowerReason As String, ByVal upperValue As Double, ByVal upperReason As String)
    End Sub

    Public Sub SetToolReferenceDataName(ByVal nId As Long, ByVal str As String)
    End Sub

    Public Sub SetToolReferenceDataSTRL(ByVal nId As Long, ByVal str As String)
    End Sub

    Public Sub SetToolTaperThreadCount(ByVal nId As Long, ByVal p2 As Double)
    End Sub

    Public Sub SetToolThreadFormType(ByVal nId As Long, ByVal str As String)
    End Sub

    Public Sub SetToolThreadPitch(ByVal toolid As Long, ByVal nominalValue As Double)
    End Sub

    Public Sub SetToolThreadPitchLowerUpper(ByVal toolid As Long, ByVal nominalValue As Double, ByVal lowerValue As Double, ByVal lowerReason As String, ByVal upperValue As Double, ByVal upperReason As String)
    End Sub

    Public Sub SetToolThreadSize(ByVal toolid As Long, ByVal nominalValue As Double)
    End Sub

    Public Sub SetToolThreadSizeLowerUpper(ByVal toolid As Long, ByVal nominalValue As Double, ByVal lowerValue As Double, ByVal lowerReason As String, ByVal upperValue As Double, ByVal upperReason As String)
    End Sub

    Public Sub SetToolTipAngle(ByVal toolid As Long, ByVal nominalValue As Double)
    End Sub

    Public Sub SetToolTipAngleLowerUpper(ByVal toolid As Long, ByVal nominalValue As Double, ByVal lowerValue As Double, ByVal lowerReason As String, ByVal upperValue As Double, ByVal upperReason As String)
    End Sub

    Public Sub ToolAssemblyUsingISO13399Data(ByVal nId As Long, ByRef bRebuildTool As Boolean, ByRef bReloadLayout As Boolean)
    End Sub

    Public Sub ToolAssemblyUsingISO13399DataChangeFilename(ByVal nId As Long, ByVal sFile As String, ByVal p3 As Boolean)
    End Sub

    Public Sub ToolAssemblyUsingISO13399DataChangeToolFunctionalLength(ByVal nTID As Long, ByVal nToolLength As Double, ByRef bChanged As Boolean, ByRef nUsedL As Double)
    End Sub

    Public Function ToolAssemblyUsingISO13399DataHasAssembly(ByVal nTID As Long) As Boolean
        Return False
    End Function

    Public Function ToolAssemblyUsingISO13399DataRecommendedValues(ByVal nTID As Long, ByRef nLower As Double, ByRef bHasLower As Boolean, ByRef nUpper As Double, ByRef bHasUpper As Boolean) As Double
        Return 0
    End Function

End Class
