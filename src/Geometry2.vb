Namespace Geometry2

    ''' <summary>
    ''' A plane vector. Angle is measured from +X, counter-clockwise, in [0, 2π); the zero vector has
    ''' angle 0.
    ''' </summary>
    Public Structure Vector2
        Public X As Double
        Public Y As Double

        Public Sub New(ByVal x As Double, ByVal y As Double)
            Me.X = x
            Me.Y = y
        End Sub

        Public Function Angle() As Double
            If X = 0 AndAlso Y = 0 Then Return 0
            Return MathGeometry.PolarAngle2D(New MathGeometry.TwoDPoint(X, Y))
        End Function

        Public Function Length() As Double
            Return Math.Sqrt(X * X + Y * Y)
        End Function

    End Structure

End Namespace
