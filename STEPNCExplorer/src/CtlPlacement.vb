''' <summary>
''' Edits one placement frame (a location, a Z axis and an X reference direction) for a workpiece, a
''' workingstep toolpath, or a fixture mount or workpiece reference. Initialize reads the three
''' vectors from the STEP data according to the geometry type and binds them to the form's text
''' boxes. Rotate_Click turns the whole frame about a chosen global axis. PutPlacement writes the
''' vectors back using the type and id kept by Initialize. Initialize must run with a nonzero id
''' before the other two, because they work on the vectors it creates.
''' </summary>
Public Class CtlPlacement

    Private oStp As StpData
    Private nDataType As GeomType
    Private nDataID As Long
    Private dirZ As Vctr3D
    Private dirX As Vctr3D
    Private loc As Vctr3D

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    Enum GeomType
        Workpiece
        FixtureMountRef
        FixtureWorkRef
        Workingstep
    End Enum

    Public Sub Initialize(ByVal data As StpData, ByVal nId As Long, ByVal type As GeomType)
        ' With no data, nothing is stored. With a zero id, only oStp is kept and the vectors stay
        ' unset.
        If data Is Nothing Then Exit Sub
        oStp = data

        'for workpieces get placeholder id using workpiece definition
        If nId = 0 Then Exit Sub

        nDataType = type
        nDataID = nId

        'initialize
        loc = New Vctr3D(0, 0, 0, 1)
        dirZ = New Vctr3D(0, 0, 1, 1)
        dirX = New Vctr3D(1, 0, 0, 1)

        Select Case type
            Case GeomType.Workpiece
                oStp.oApt.GetWorkpiecePlacement(nDataID, loc.v(0), loc.v(1), loc.v(2), dirZ.v(0), dirZ.v(1), dirZ.v(2), dirX.v(0), dirX.v(1), dirX.v(2))
            Case GeomType.Workingstep
                oStp.oFind.GetWorkingstepToolpathOrientation(nDataID, loc.v(0), loc.v(1), loc.v(2), dirZ.v(0), dirZ.v(1), dirZ.v(2), dirX.v(0), dirX.v(1), dirX.v(2))
            Case GeomType.FixtureMountRef
                ' A setup with a fixture mount supplies the frame directly. Otherwise the fixture
                ' product's placement is read through the view control.
                If oStp.oFind.IsWorkplanWithSetupAndFixtureMount(nDataID) Then
                    oStp.oApt.WorkplanSetupFixtureMountGet(nDataID, loc.v(0), loc.v(1), loc.v(2), dirZ.v(0), dirZ.v(1), dirZ.v(2), dirX.v(0), dirX.v(1), dirX.v(2))
                Else
                    'Read from fixture's product placement
                    Dim product As Long
                    product = oStp.oApt.GetExecutableWorkpieceFixture(nDataID)
                    'check returned product is from referenced workpiece
                    If product Then
                        Main.ctlExplore.ViewCtl.GetProductPlacement(product, loc.v(0), loc.v(1), loc.v(2), dirZ.v(0), dirZ.v(1), dirZ.v(2), dirX.v(0), dirX.v(1), dirX.v(2))
                    End If
                End If
            Case GeomType.FixtureWorkRef
                oStp.oApt.WorkplanSetupFixtureWorkpieceGet(nDataID, loc.v(0), loc.v(1), loc.v(2), dirZ.v(0), dirZ.v(1), dirZ.v(2), dirX.v(0), dirX.v(1), dirX.v(2))
        End Select

        dirZ.BindTextBoxes(txtAxisX, txtAxisY, txtAxisZ)
        dirX.BindTextBoxes(txtRefX, txtRefY, txtRefZ)
        loc.BindTextBoxes(txtStockLocationX, txtStockLocationY, txtStockLocationZ)

        'initialize rotation control

        txtDegs.Text = UserSettings.QueryString("Placement Picker", "Rotate Degrees", "90")
        ' The defaults are 90 and index 2, and index 2 is the Z axis in Rotate_Click's Case Else.
        cbRotAx.SelectedIndex = UserSettings.QueryDword("Placement Picker", "Rotate Axis", 2)
    End Sub

    ''' <summary>
    ''' The parsed number is returned through val. On bad text the user is told and focus moves to
    ''' the offending box.
    ''' </summary>
    Private Function CheckNumber(ByVal tb As TextBox, ByRef val As Double) As Boolean
        If Utilities.IsStringToDoubleValid(tb.Text, val) = False Then
            MessageBox.Show("Please specify a numeric value")
            tb.Focus()
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' The type and id set by Initialize choose the setter. Any exception is reported in a message
    ''' box and not rethrown.
    ''' </summary>
    Public Sub PutPlacement()
        Try
            'initialize
            Select Case nDataType
                Case GeomType.Workpiece
                    oStp.oApt.PutWorkpiecePlacement(nDataID, loc.v(0), loc.v(1), loc.v(2), dirZ.v(0), dirZ.v(1), dirZ.v(2), dirX.v(0), dirX.v(1), dirX.v(2))
                Case GeomType.Workingstep
                    oStp.oApt.WorkingstepToolpathOrientationSet(nDataID, loc.v(0), loc.v(1), loc.v(2), dirZ.v(0), dirZ.v(1), dirZ.v(2), dirX.v(0), dirX.v(1), dirX.v(2))
                    ' Only workingstep changes notify the explorer tree.
                    Main.ctlExplore.TreeExecPlacementChanged(nDataID)
                Case GeomType.FixtureMountRef
                    oStp.oApt.WorkplanSetupFixtureMountPut(nDataID, loc.v(0), loc.v(1), loc.v(2), dirZ.v(0), dirZ.v(1), dirZ.v(2), dirX.v(0), dirX.v(1), dirX.v(2))
                Case GeomType.FixtureWorkRef
                    oStp.oApt.WorkplanSetupFixtureWorkpiecePut(nDataID, loc.v(0), loc.v(1), loc.v(2), dirZ.v(0), dirZ.v(1), dirZ.v(2), dirX.v(0), dirX.v(1), dirX.v(2))
            End Select
        Catch ex As Exception
            MessageBox.Show("Unable to set placement")
        End Try
    End Sub

    Private Sub Rotate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRotate.Click
        Dim val As Double
        Dim loc1 As Vctr3D

        ' The matrix is built from the current vectors before the angle is checked.
        Dim mtrx As Mtrx3D = New Mtrx3D(dirZ, dirX, loc)
        If CheckNumber(txtDegs, val) = False Then Exit Sub

        UserSettings.SaveString("Placement Picker", "Rotate Degrees", txtDegs.Text)

        ' Index 0 gives X and 1 gives Y. Any other index, including -1, gives Z.
        Select Case cbRotAx.SelectedIndex
            Case 0 : loc1 = New Vctr3D(1, 0, 0, 1)
            Case 1 : loc1 = New Vctr3D(0, 1, 0, 1)
            Case Else : loc1 = New Vctr3D(0, 0, 1, 1)
        End Select
        UserSettings.SaveDword("Placement Picker", "Rotate Axis", cbRotAx.SelectedIndex)

        mtrx.RotateAbout(loc1, val)
        ' Results are copied into the existing vector objects, so the text box bindings made in
        ' Initialize stay attached. BindNotify then follows each change.
        dirX.Copy(mtrx.xdir) : dirX.BindNotify()
        dirZ.Copy(mtrx.zdir) : dirZ.BindNotify()
        loc.Copy(mtrx.loc) : loc.BindNotify()
    End Sub
End Class
