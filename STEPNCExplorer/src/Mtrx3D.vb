''' <summary>
''' Holds a 4x4 transform indexed m(row, column). Columns 0 to 2 are the x, y and z axis directions,
''' and column 3 is the location. The axis properties exchange Vctr3D copies, so changing a returned
''' vector leaves the matrix unchanged. MakeRotate builds rotations and Times folds them in. Inverse
''' assumes the axis part stays orthonormal.
''' </summary>
Public Class Mtrx3D
    ''' <summary>
    ''' Bounds of 3 give four rows and columns. The column setters write only rows 0 to 2, so row 3
    ''' keeps 0, 0, 0, 1 from the identity.
    ''' </summary>
    Public m(3, 3) As Double
    Public Property xdir() As Vctr3D
        Get
            Return GetArray(0)
        End Get
        Set(ByVal value As Vctr3D)
            If value Is Nothing Then value = New Vctr3D(1, 0, 0)
            SetArray(0, value)
        End Set
    End Property
    Public Property ydir() As Vctr3D
        Get
            Return GetArray(1)
        End Get
        Set(ByVal value As Vctr3D)
            If value Is Nothing Then value = New Vctr3D(0, 1, 0)
            SetArray(1, value)
        End Set
    End Property
    Public Property zdir() As Vctr3D
        Get
            Return GetArray(2)
        End Get
        Set(ByVal value As Vctr3D)
            If value Is Nothing Then value = New Vctr3D(0, 0, 1)
            SetArray(2, value)
        End Set
    End Property
    Public Property loc() As Vctr3D
        Get
            Return GetArray(3)
        End Get
        Set(ByVal value As Vctr3D)
            If value Is Nothing Then value = New Vctr3D()
            SetArray(3, value)
        End Set
    End Property
    Private Sub SetArray(ByVal col As Integer, ByVal val As Vctr3D)
        If val Is Nothing Then Return
        m(0, col) = val.v(0)
        m(1, col) = val.v(1)
        m(2, col) = val.v(2)
    End Sub
    Private Function GetArray(ByVal col As Integer) As Vctr3D
        Return New Vctr3D(m(0, col), m(1, col), m(2, col))
    End Function
    Public Sub New()
        Array.Clear(m, 0, 16)
        For i As Integer = 0 To 3
            m(i, i) = 1
        Next
    End Sub
    ''' <summary>
    ''' Builds a right-handed frame. z is the normalized zaxis, y is z cross xaxis, and x is y cross
    ''' z, so xaxis is squared up to z. A parallel xaxis gives a zero cross product and NaN axes. A
    ''' missing w puts the location at the origin.
    ''' </summary>
    Public Sub New(ByVal zaxis As Vctr3D, ByVal xaxis As Vctr3D, Optional ByVal w As Vctr3D = Nothing)
        Dim vx As Vctr3D
        Dim vy As Vctr3D
        Dim vz As Vctr3D
        vz = New Vctr3D(zaxis)
        vz.NormalizeInPlace()
        vy = vz.Cross(xaxis)
        vy.NormalizeInPlace()
        vx = vy.Cross(vz)
        vx.NormalizeInPlace()
        xdir = vx
        ydir = vy
        zdir = vz
        loc = w
    End Sub
    Private Sub ClampAxes()
        Dim i, j As Integer
        For i = 0 To 2
            For j = 0 To 2
                ' Removes rounding residue, such as cos 90° ≈ 6e-17, from the axis entries only.
                If Math.Abs(m(i, j)) < 0.000000000000001 Then
                    m(i, j) = 0
                End If
            Next j
        Next i
    End Sub
    Public Sub RotateAbout(ByVal rotax As Vctr3D, ByVal degs As Double)
        Dim mr As New Mtrx3D()
        mr.MakeRotate(rotax, degs)
        ' Times applies its argument after Me, so the location also turns about the origin.
        Dim mp As Mtrx3D = Me.Times(mr)
        Array.Copy(mp.m, m, 16)
        ClampAxes()
    End Sub
    ''' <summary>
    ''' Fills only the 3x3 axis part and assumes rotax has unit length. For axis 0, 0, 1 at 90
    ''' degrees, column 0 becomes 0, -1, 0 and column 1 becomes 1, 0, 0.
    ''' </summary>
    Public Sub MakeRotate(ByVal rotax As Vctr3D, ByVal degs As Double)
        Dim l As Double = rotax.v(0)
        Dim m As Double = rotax.v(1)
        Dim n As Double = rotax.v(2)
        Dim rad As Double = degs * (Math.PI / 180)
        Dim s As Double = Math.Sin(rad)
        Dim c As Double = Math.Cos(rad)
        Me.m(0, 0) = l * l + c * (1 - l * l)
        Me.m(1, 0) = l * m * (1 - c) - n * s
        Me.m(2, 0) = n * l * (1 - c) + m * s
        Me.m(0, 1) = l * m * (1 - c) + n * s
        Me.m(1, 1) = m * m + c * (1 - m * m)
        Me.m(2, 1) = m * n * (1 - c) - l * s
        Me.m(0, 2) = n * l * (1 - c) - m * s
        Me.m(1, 2) = m * n * (1 - c) + l * s
        Me.m(2, 2) = n * n + c * (1 - n * n)
    End Sub
    ''' <summary>
    ''' Each entry sums m1.m(rrow, i) times Me.m(i, rcol), giving m1 applied after Me.
    ''' </summary>
    Public Function Times(ByVal m1 As Mtrx3D) As Mtrx3D
        Times = New Mtrx3D
        Dim sum As Double
        For rcol As Integer = 0 To 3
            For rrow As Integer = 0 To 3
                sum = 0
                For i As Integer = 0 To 3
                    sum += Me.m(i, rcol) * m1.m(rrow, i)
                Next
                Times.m(rrow, rcol) = sum
            Next
        Next
    End Function
    ''' <summary>
    ''' Transposes the axes and sets the location to minus that transpose times the old location, so
    ''' only rigid transforms invert correctly. For identity axes with location 1, 2, 3, the result
    ''' is -1, -2, -3.
    ''' </summary>
    Public Function Inverse() As Mtrx3D
        Inverse = New Mtrx3D
        Dim sum As Double = 0
        For c As Integer = 0 To 2
            For r As Integer = 0 To 2
                Inverse.m(r, c) = Me.m(c, r)
            Next
        Next
        For r As Integer = 0 To 2
            For pos As Integer = 0 To 2
                sum += Me.m(pos, 3) * Inverse.m(r, pos)
            Next
            Inverse.m(r, 3) = -sum
            sum = 0
        Next
    End Function
End Class
