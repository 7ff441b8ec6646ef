' Stand-in for the STEP-NC engine's shape imports (part of STEPNCLib.AptStepMaker): reading
' geometry is the engine's and is not written here. See README.md ("Stand-ins").
Partial Public Class AptStepMaker

    Public Function ImportWorkpiece(ByVal nId As Long, ByVal strFile As String, ByVal strRole As String) As Long
        Return 0
    End Function

    Public Function GenerateToolShape(ByVal nTool As Long) As Long
        Return 0
    End Function

    Public Function ImportUsingSTRL(ByVal nId As Long, ByVal strRole As String) As Long
        Return 0
    End Function

End Class
