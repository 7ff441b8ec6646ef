' Stores a point or direction as x, y and z plus a fourth component that defaults to 1. Cross,
' dot, length and normalization use only the first three components. The Bound properties let
' WinForms TextBoxes edit the components through data binding, and each set raises
' PropertyChanged. Code that writes v directly must call BindNotify so the bound controls refresh.
Imports System.ComponentModel

Public Class Vctr3D
    Implements INotifyPropertyChanged
    Event PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Public v(3) As Double
    Public Sub New()
        v(0) = 0
        v(1) = 0
        v(2) = 0
        v(3) = 1
    End Sub
    Public Sub New(ByVal x As Double, ByVal y As Double, ByVal z As Double, Optional ByVal w As Double = 1)
        v(0) = x
        v(1) = y
        v(2) = z
        v(3) = w
    End Sub
    Public Sub New(ByVal w As Vctr3D)
        Copy(w)
    End Sub
    Public Property BoundX() As Double
        Get
            Return v(0)
        End Get
        Set(ByVal value As Double)
            v(0) = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("BoundX"))
        End Set
    End Property
    Public Property BoundY() As Double
        Get
            Return v(1)
        End Get
        Set(ByVal value As Double)
            v(1) = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("BoundY"))
        End Set
    End Property
    Public Property BoundZ() As Double
        Get
            Return v(2)
        End Get
        Set(ByVal value As Double)
            v(2) = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("BoundZ"))
        End Set
    End Property
    ''' <summary>
    ''' Formatting uses the general numeric format. Each binding is two-way, so text typed into a
    ''' box is parsed back through the matching Bound setter.
    ''' </summary>
    Public Sub BindTextBoxes(ByVal txt1 As TextBox, ByVal txt2 As TextBox, ByVal txt3 As TextBox)
        Dim b As New Binding("Text", Me, "BoundX", True)
        b.FormatString = "G"
        txt1.DataBindings.Add(b)
        b = New Binding("Text", Me, "BoundY", True)
        b.FormatString = "G"
        txt2.DataBindings.Add(b)
        b = New Binding("Text", Me, "BoundZ", True)
        b.FormatString = "G"
        txt3.DataBindings.Add(b)
    End Sub
    Public Sub BindNotify()
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("BoundX"))
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("BoundY"))
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("BoundZ"))
    End Sub
    ''' <summary>
    ''' A Nothing argument resets the vector to the origin with fourth component 1, and the copy
    ''' constructor inherits this.
    ''' </summary>
    Public Sub Copy(ByVal w As Vctr3D)
        If w Is Nothing Then
            v(0) = 0
            v(1) = 0
            v(2) = 0
            v(3) = 1
        Else
            v(0) = w.v(0)
            v(1) = w.v(1)
            v(2) = w.v(2)
            v(3) = w.v(3)
        End If
    End Sub
    ''' <summary>
    ''' The result takes fourth component 1 from the new vector. For 1, 0, 0 cross 0, 1, 0, the
    ''' result is 0, 0, 1.
    ''' </summary>
    Public Function Cross(ByRef w As Vctr3D) As Vctr3D
        Cross = New Vctr3D
        Cross.v(0) = v(1) * w.v(2) - v(2) * w.v(1)
        Cross.v(1) = v(2) * w.v(0) - v(0) * w.v(2)
        Cross.v(2) = v(0) * w.v(1) - v(1) * w.v(0)
    End Function
    Public Function Dot(ByRef w As Vctr3D) As Double
        Dot = v(0) * w.v(0) + v(1) * w.v(1) + v(2) * w.v(2)
    End Function
    Public Function Length() As Double
        Length = Math.Sqrt(v(0) * v(0) + v(1) * v(1) + v(2) * v(2))
    End Function
    ''' <summary>
    ''' A zero-length vector gives 0/0, so its components become NaN. The fourth component is left
    ''' unchanged.
    ''' </summary>
    Public Sub NormalizeInPlace()
        Dim l As Double = Length()
        v(0) /= l
        v(1) /= l
        v(2) /= l
    End Sub
End Class
