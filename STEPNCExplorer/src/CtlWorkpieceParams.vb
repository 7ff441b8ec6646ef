' Shows the parameters of one workpiece in a STEP-NC model and lets its material name be edited.
' Initialize stores the model and workpiece ID, then tries the shape as a block, then a cylinder,
' then explicit geometry. It fills the three dimension boxes, the shape label and an icon from
' imgList, followed by the name and material. FlushMaterial must run after Initialize; it writes
' the material box back only when it differs from the model and then marks the model changed.
Imports STEPNCLib

Public Class CtlWorkpieceParams

    ''' <summary>
    ''' These constants index imgList, so the image list must hold the none, block, cylinder and
    ''' explicit icons at positions 0 to 3.
    ''' </summary>
    Private Const ICON_NONE As Short = 0
    Private Const ICON_BLOCK As Short = 1
    Private Const ICON_CYLINDER As Short = 2
    Private Const ICON_EXPLICIT As Short = 3

    Dim oStp As StpData
    Dim nWP As Long

    Public Sub Initialize(ByRef data As StpData, ByVal wkpc As Long)
        ' A Nothing model returns before any field is touched, which leaves the previous workpiece
        ' ID and display in place.
        If data Is Nothing Then
            Exit Sub
        End If
        oStp = data
        nWP = wkpc
        Dim d, w, h As Double
        Dim s As String
        Dim x, y, z As Double


        ' Every dimension gets this unit string. The format 0.0##### keeps one to six decimals, so
        ' 3 shows as 3.0 and 1.23456789 as 1.234568.
        s = oStp.oFind.GetWorkpieceUnits(nWP)

        ' check for block workpiece...
        If nWP <> 0 AndAlso oStp.oFind.GetWorkpieceBlock(nWP, d, w, h, x, y, z) Then
            txtX.Text = String.Format("Length (x) = {0:0.0#####} {1}", x, s)
            txtY.Text = String.Format("Width (y) = {0:0.0#####} {1}", y, s)
            txtZ.Text = String.Format("Height (z) = {0:0.0#####} {1}", z, s)

            txtShape.Text = "Parametric Block Shape"
            picWP.Image = imgList.Images(ICON_BLOCK)

            ' check for cylindrical workpiece
        ElseIf nWP <> 0 AndAlso oStp.oFind.GetWorkpieceCylinder(nWP, d, w, h, x, z) Then
            txtX.Text = String.Format("Length = {0:0.0#####} {1}", x, s)
            txtY.Text = String.Format("Diameter = {0:0.0#####} {1}", z, s)
            txtZ.Text = String.Empty

            txtShape.Text = "Parametric Cylinder Shape"
            picWP.Image = imgList.Images(ICON_CYLINDER)

            ' check for explicit geometry related to workpiece
        ElseIf nWP <> 0 AndAlso oStp.oFind.GetWorkpieceShape(nWP, d, w, h, x, y, z) Then
            txtX.Text = String.Format("Length (x) = {0:0.0#####} {1}", x, s)
            txtY.Text = String.Format("Width (y) = {0:0.0#####} {1}", y, s)
            txtZ.Text = String.Format("Height (z) = {0:0.0#####} {1}", z, s)

            txtShape.Text = "Explicit Geometric Shape"
            picWP.Image = imgList.Images(ICON_EXPLICIT)
        Else
            txtX.Text = String.Empty
            txtY.Text = String.Empty
            txtZ.Text = String.Empty

            txtShape.Text = "No Workpiece Shape"
            picWP.Image = imgList.Images(ICON_NONE)
        End If

        ' fill in non-geometric attributes
        If nWP <> 0 Then
            txtMaterial.Text = oStp.oFind.GetMaterialName(nWP)
            txtMaterial.Enabled = True
            txtName.Text = oStp.oFind.GetWorkpieceName(nWP)
        Else
            txtMaterial.Text = String.Empty
            txtMaterial.Enabled = False
            txtName.Text = "- -"
        End If

    End Sub

    ' checks for changes to certain data fields
    Public Sub FlushMaterial()

        ' don't bother if nothing to edit
        If oStp Is Nothing Or nWP = 0 Then
            Exit Sub
        End If

        ' check material name and write changes
        If txtMaterial.Text <> oStp.oFind.GetMaterialName(nWP) Then
            oStp.oProcess.Material(nWP, txtMaterial.Text)
            oStp.Changed()
        End If
    End Sub

End Class
