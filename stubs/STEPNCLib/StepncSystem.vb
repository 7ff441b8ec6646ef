' Stand-in for the STEP-NC engine's licence key (STEPNCLib.StepncSystem). No key is ever present
' here and no signature verifies: what stays behind the key stays closed. See README.md.
Public Class StepncSystem

    Public Function GetKeyCompany() As String
        Return ""
    End Function

    Public Function GetKeyOwner() As String
        Return ""
    End Function

    Public Function GetKeyPresent() As Boolean
        Return False
    End Function

    Public Function VerifyDigitalSignature(ByVal p1 As String) As Boolean
        Return False
    End Function

End Class
