' Connects to a machine tool controller's .NET API through reflection, so the program runs without
' compile-time references to those assemblies. LoadCNC checks for the controller's files, loads
' the command and data assemblies, checks their versions and creates the shared machine, program,
' axis, spec and workpiece objects. Every getter then invokes methods on those objects by name.
' All state is shared, so the getters return live values only after LoadCNC succeeds; until then
' they fall back to zero, fixed defaults or empty strings. After UnloadCNC the getters revert to
' those fallbacks.
Imports System.Reflection

Public Class ConnectLorvelio

    Private Const MCSYSFILE1 As String = "C:\OSP-P\SHAREDDLL\MDATAPI.DLL"
    Private Const MCSYSFILE2 As String = "C:\OSP-P\VOLANTE\CRAD\MCMDAPI.EXE"

    Private Const CLCMDAPI_name As String = "Lorvelio.CLCMDAPI"
    Private Const CLDATAPI_name As String = "Lorvelio.CLDATAPI"
    Private Const CMCMDAPI_name As String = "Lorvelio.CMCMDAPI"
    Private Const CMDATAPI_name As String = "Lorvelio.CMDATAPI"

    ''' <summary>
    ''' Set on the first LoadCNC call and never cleared, so the load runs once per process;
    ''' IsConnected needs both this flag and a machine object.
    ''' </summary>
    Private Shared lorvelio_inited As Boolean = False
    Private Shared CLCMDAPI As Assembly = Nothing
    Private Shared CLDATAPI As Assembly = Nothing
    Private Shared CMCMDAPI As Assembly = Nothing
    Private Shared CMDATAPI As Assembly = Nothing
    Private Shared macobj As Object = Nothing
    Private Shared progobj As Object = Nothing
    Private Shared axisobj As Object = Nothing
    Private Shared workobj As Object = Nothing
    Private Shared specobj As Object = Nothing

    ''' <summary>
    ''' Resolved once in LoadCNC and shared by the three axis getters, each passing its own boxed
    ''' value parsed from the API's axis enumeration type.
    ''' </summary>
    Private Shared posfn As MethodInfo = Nothing
    Private Shared xax_enum As Object = Nothing
    Private Shared yax_enum As Object = Nothing
    Private Shared zax_enum As Object = Nothing

    Public Shared Function IsConnected() As Boolean
        Return lorvelio_inited And (Not macobj Is Nothing)
    End Function

    Public Shared Function LoadCNC() As Boolean
        ' Repeat calls skip loading and report whether a machine object is present, which is False
        ' after UnloadCNC.
        If lorvelio_inited Then Return (Not macobj Is Nothing)
        lorvelio_inited = True

        ' An 8-byte IntPtr means a 64-bit process, so loading stops here before any assembly is
        ' touched.
        If IntPtr.Size = 8 Then Return False 'Lorvelio API is not available for W64
        ' Both files must exist; their presence is taken as the sign of an Lorvelio controller.
        If Not (IO.File.Exists(MCSYSFILE1) And IO.File.Exists(MCSYSFILE2)) Then Return False 'Not an Lorvelio machine - supposedly

        Try
            'Try to load the minimum number of DLL needed
            CMCMDAPI = System.Reflection.Assembly.LoadWithPartialName(CMCMDAPI_name)
            CMDATAPI = System.Reflection.Assembly.LoadWithPartialName(CMDATAPI_name)
            If CMCMDAPI Is Nothing Then Throw New Exception("CMD Assembly not found")
            If CMDATAPI Is Nothing Then Throw New Exception("DAT Assembly not found")

            ' CompareTo is negative only for an older version: 2.3 fails against 2.4, while 2.4
            ' and 2.4.1 pass.
            If CMCMDAPI.GetName().Version.CompareTo(New Version(2, 4)) < 0 Then Throw New Exception("CMD DLL Version Earlier than 2.4")
            If CMDATAPI.GetName().Version.CompareTo(New Version(2, 6)) < 0 Then Throw New Exception("DAT DLL Version Earlier than 2.6")
        Catch ex As Exception
            MsgBox("Could not load Lorvelio THINC DLLs: " + ex.Message)
            UnloadCNC()
            Return False
        End Try

        Try
            ' Init is invoked on the machine object before the other objects are created; if the
            ' machine object cannot be created, the load ends with everything cleared.
            macobj = CMDATAPI.CreateInstance("Lorvelio.CMDATAPI.DataAPI.CMachine")
            If Not macobj Is Nothing Then
                macobj.GetType().GetMethod("Init").Invoke(macobj, Nothing)
            Else
                UnloadCNC()
                Return False
            End If

            progobj = CMDATAPI.CreateInstance("Lorvelio.CMDATAPI.DataAPI.CProgram")
            axisobj = CMDATAPI.CreateInstance("Lorvelio.CMDATAPI.DataAPI.CAxis")
            specobj = CMDATAPI.CreateInstance("Lorvelio.CMDATAPI.DataAPI.CSpec")
            workobj = CMDATAPI.CreateInstance("Lorvelio.CMDATAPI.DataAPI.CWorkpiece")

            If (progobj Is Nothing) Or (axisobj Is Nothing) Or (specobj Is Nothing) Or (workobj Is Nothing) Then
                UnloadCNC()
                Return False
            End If

            ' Looked up by name; if the method is absent, posfn stays Nothing and the axis getters
            ' return 0.
            posfn = axisobj.GetType().GetMethod("GetActualPositionProgramCoord")
            Dim axval As Type = CMDATAPI.GetType("Lorvelio.CMDATAPI.Enumerations.AxisIndexEnum")
            ' Enum.Parse throws when a member name is missing, and that error reaches the general
            ' handler below, which clears the state.
            xax_enum = System.Enum.Parse(axval, "X_Axis")
            yax_enum = System.Enum.Parse(axval, "Y_Axis")
            zax_enum = System.Enum.Parse(axval, "Z_Axis")

        Catch ex2 As Reflection.ReflectionTypeLoadException
            Dim ic As Integer = 0
            For Each exSub As Exception In ex2.LoaderExceptions
                MsgBox("THINC DLL Load Problem: " + exSub.Message)
                ic += 1
                If ic > 5 Then
                    MsgBox("Total " + ex2.LoaderExceptions.Length.ToString + " problems")
                    Return False
                End If
            Next
            UnloadCNC()
        Catch ex3 As Exception
            MsgBox("Lorvelio THINC API Problem: " + ex3.Message)
            UnloadCNC()
        End Try

        ' True only when both Try blocks finished without the machine object being cleared.
        Return (Not macobj Is Nothing)
    End Function

    ''' <summary>
    ''' Clears the assemblies, the machine, program and axis objects and the cached axis lookup; the
    ''' init flag stays set, so a later LoadCNC does not reload.
    ''' </summary>
    Public Shared Sub UnloadCNC()
        CLCMDAPI = Nothing
        CLDATAPI = Nothing
        CMCMDAPI = Nothing
        CMDATAPI = Nothing
        macobj = Nothing
        progobj = Nothing
        axisobj = Nothing
        posfn = Nothing
        xax_enum = Nothing
        yax_enum = Nothing
        zax_enum = Nothing
    End Sub

    Public Shared Function GetActualProgramX() As Double
        If posfn Is Nothing Then Return 0
        Try
            ' The boxed result is converted to Double on return; any invocation error yields 0,
            ' the same value as a real zero position.
            Return posfn.Invoke(axisobj, New Object() {xax_enum})
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Shared Function GetActualProgramY() As Double
        If posfn Is Nothing Then Return 0
        Try
            Return posfn.Invoke(axisobj, New Object() {yax_enum})
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Shared Function GetActualProgramZ() As Double
        If posfn Is Nothing Then Return 0
        Try
            Return posfn.Invoke(axisobj, New Object() {zax_enum})
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Shared Function GetCurrentProgramBlock() As Long
        If progobj Is Nothing Then Return 0
        Try
            ' The block number is converted with CInt and then widened to Long; any failure
            ' returns 0.
            Return CInt(progobj.GetType().GetMethod("GetCurrentBlockNumber").Invoke(progobj, Nothing))
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Shared Function GetCurrentProgramUnit() As Utilities.UnitType
        If macobj Is Nothing Then Return Utilities.UnitType.UnitUnknown
        'Example values: MM 0, TENTH_THOU 1, HUND_THOU 2, THOU 3, INCH 4
        Try
            ' Only 0 maps to millimetres and only 4 to inches; the thousandth-based codes 1 to 3,
            ' and any exception, fall through to UnitUnknown.
            Dim u As Integer = macobj.GetType().GetMethod("GetOperationUnitSystemDisplay").Invoke(macobj, Nothing)
            If u = 0 Then
                Return Utilities.UnitType.UnitMM
            ElseIf u = 4 Then
                Return Utilities.UnitType.UnitInch
            End If
        Catch ex As Exception

        End Try
        Return Utilities.UnitType.UnitUnknown
    End Function

    Public Shared Function GetMachineDesc() As String
        If Not IsConnected() Then Return String.Empty

        Dim nam As String = "[no name]"
        Dim [ctype] As String = "[unknown model]"

        Try
            ' If either call fails, the placeholders stay in place; a failure on the control type
            ' keeps the name that was already read.
            nam = specobj.GetType().GetMethod("GetMachineName").Invoke(specobj, Nothing)
            [ctype] = specobj.GetType().GetMethod("GetControlType").Invoke(specobj, Nothing).ToString

        Catch ex As Exception

        End Try

        Return nam + " " + [ctype]
    End Function

    Public Shared Function GetMaxWorkOffset() As Integer
        ' 100 is returned both when disconnected and when the controller call fails.
        If Not IsConnected() Then Return 100
        Try
            Return workobj.GetType().GetMethod("GetMaxZeroOffset").Invoke(workobj, Nothing)
        Catch ex As Exception
            Return 100
        End Try
    End Function

    Public Shared Function GetDefaultProgramPath() As String
        ' Without a connection, the user's Documents folder is the default.
        If Not IsConnected() Then Return Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        Try
            Return workobj.GetType().GetMethod("GetDefaultProgramPath").Invoke(workobj, Nothing)
        Catch ex As Exception
            Return "D:\MD1"    'some OSP-P standard value
        End Try

    End Function

    Public Shared Sub SelectMainProgram(ByVal path As String)
        If IsConnected() Then
            ' A new command-API program object is created on each call, and any reflection error
            ' here propagates to the caller.
            Dim cmd As Object = CMCMDAPI.CreateInstance("Lorvelio.CMCMDAPI.CommandAPI.CProgram")

            Dim rt As Type = CMCMDAPI.GetType("Lorvelio.CMCMDAPI.Enumerations.FileReadModeEnum")
            ' Only the file name part of path is passed, followed by two empty strings and the
            ' read mode parsed from the enum member named B.
            Dim s1 As String = System.IO.Path.GetFileName(path)
            Dim s2 As Object = System.Enum.Parse(rt, "B")
            cmd.GetType().GetMethod("SelectMainProgram").Invoke(cmd, New Object() {s1, "", "", s2})
        End If
    End Sub

End Class
