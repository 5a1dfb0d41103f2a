''' <summary>
''' Beam Analysis Formulas
''' </summary>
Module BeamFormulas

    ''' <summary>
    ''' <para>Evaluates linear and cubic Hermite shape functions in 1D</para>
    ''' <para>CubicCoefficients (x, length) = Evaluates the shape functions</para>
    ''' </summary>
    ''' <param name="x">Double: Coordinate Position to Evaluate the Shape Functions</param>
    ''' <param name="length">Double: Length</param>
    Public Function CubicCoefficients(x As Double, length As Double) As Double()
        ' Six entries, indices 0..5. Entries 0 and 1 are linear; each is 1 at its own end and 0 at
        ' the other.
        Dim c(5) As Double

        ' length must be nonzero, since every term divides by it.
        c(0) = 1 - x / length
        c(1) = x / length
        ' Entries 2 to 5 are cubic Hermite functions for the start displacement, start rotation,
        ' end displacement and end rotation. Example at x = L/2: c(2) = c(4) = 0.5, c(3) = L/8,
        ' c(5) = -L/8.
        c(2) = 1 - 3 * x ^ 2 / length ^ 2 + 2 * x ^ 3 / length ^ 3
        c(3) = x - 2 * x ^ 2 / length + (x ^ 3 / (length ^ 2))
        c(4) = 3 * x ^ 2 / length ^ 2 - 2 * x ^ 3 / length ^ 3
        c(5) = -x ^ 2 / length + x ^ 3 / (length ^ 2)

        Return c
    End Function

    ''' <summary>
    ''' <para>Internal Moment Calculus Using Geometric Integration of Shape Interpolation Functions</para>
    ''' <para>SegmentMomentPositive = shape function integral for a given coordinate</para>
    ''' </summary>
    ''' <param name="baseValue">Initial value</param>
    ''' <param name="start1">First diagram, start ordinate</param>
    ''' <param name="end1">First diagram, end ordinate</param>
    ''' <param name="start2">Second diagram, start ordinate</param>
    ''' <param name="end2">Second diagram, end ordinate</param>
    ''' <param name="factor1">Factor of the first diagram</param>
    ''' <param name="factor2">Factor of the second diagram</param>
    ''' <param name="length">Length</param>
    ''' <param name="x">Coordinate</param>
    ''' <returns></returns>
    Public Function SegmentMomentPositive(ByVal baseValue As Double, ByVal start1 As Double, ByVal end1 As Double, ByVal start2 As Double, ByVal end2 As Double, ByVal factor1 As Double, ByVal factor2 As Double, ByVal length As Double, ByVal x As Double) As Double

        ' x = 0 returns early because the area terms below are divided by x.
        If x = 0 Then Return baseValue

        Dim value1 As Double
        Dim value2 As Double

        Dim area1 As Double
        Dim area2 As Double

        Dim result As Double

        value1 = start1 + x * (end1 - start1) / length
        value2 = start2 + x * (end2 - start2) / length

        area1 = 0.5 * (start1 + value1) * x
        area2 = 0.5 * (start2 + value2) * x

        ' area/x is the mean ordinate over 0..x. Example: start1 = 2, end1 = 6, L = 4, x = 2 gives
        ' value1 = 4, area1 = 6, so area1/x = 3.
        result = baseValue + area1 * factor1 / x + area2 * factor2 / x

        Return result

    End Function

    ''' <summary>
    ''' <para>Internal Moment Calculus Using Geometric Integration of Shape Interpolation Functions</para>
    ''' <para>SegmentMomentNegative = shape function integral for a given coordinate</para>
    ''' </summary>
    ''' <param name="baseValue">Initial value</param>
    ''' <param name="start1">First diagram, start ordinate</param>
    ''' <param name="end1">First diagram, end ordinate</param>
    ''' <param name="start2">Second diagram, start ordinate</param>
    ''' <param name="end2">Second diagram, end ordinate</param>
    ''' <param name="factor1">Factor of the second diagram</param>
    ''' <param name="factor2">Factor of the first diagram</param>
    ''' <param name="length">Length</param>
    ''' <param name="x">Coordinate</param>
    ''' <returns></returns>
    Public Function SegmentMomentNegative(ByVal baseValue As Double, ByVal start1 As Double, ByVal end1 As Double, ByVal start2 As Double, ByVal end2 As Double, ByVal factor1 As Double, ByVal factor2 As Double, ByVal length As Double, ByVal x As Double) As Double

        If x = 0 Then Return baseValue

        Dim value1 As Double
        Dim value2 As Double

        Dim area1 As Double
        Dim area2 As Double

        Dim result As Double

        value1 = start1 + x * (end1 - start1) / length
        value2 = start2 + x * (end2 - start2) / length

        area1 = 0.5 * (start1 + value1) * x
        area2 = 0.5 * (start2 + value2) * x

        ' factor2 scales the first diagram with a minus sign, and factor1 scales the second. This
        ' is the reverse of SegmentMomentPositive.
        result = baseValue - area1 * factor2 / x + area2 * factor1 / x

        Return result

    End Function

    ''' <summary>
    ''' Coordinate Calculus Using Geometric Integration of Shape Interpolation Functions
    ''' </summary>
    ''' <param name="baseValue">Initial value</param>
    ''' <param name="start1">First diagram, start ordinate</param>
    ''' <param name="end1">First diagram, end ordinate</param>
    ''' <param name="start2">Second diagram, start ordinate</param>
    ''' <param name="end2">Second diagram, end ordinate</param>
    ''' <param name="factor1">Factor of the second diagram</param>
    ''' <param name="factor2">Factor of the first diagram</param>
    ''' <param name="length">Length</param>
    ''' <returns></returns>
    Public Function RootLocation(ByVal baseValue As Double,
                               ByVal start1 As Double,
                               ByVal end1 As Double,
                               ByVal start2 As Double,
                               ByVal end2 As Double,
                               ByVal factor1 As Double,
                               ByVal factor2 As Double,
                               ByVal length As Double) As Double

        Dim scale = length

        ' This is the minus-sign root of baseValue - factor2·A1(x) + factor1·A2(x) = 0, where A1
        ' and A2 are the trapezoid areas of the two diagrams from 0 to x. The result is NaN when
        ' the square-root argument is negative. When both diagrams' weighted slopes cancel, the
        ' denominator is zero and the root is not finite.
        Dim result = scale * (factor1 * start2 - factor2 * start1 + ((length * factor1 ^ 2 * start2 ^ 2 - 2 * length * factor1 * factor2 * start1 * start2 + 2 * baseValue * factor1 * start2 - 2 * baseValue * end2 * factor1 + length * factor2 ^ 2 * start1 ^ 2 - 2 * baseValue * factor2 * start1 + 2 * baseValue * end1 * factor2) / length) ^ (1 / 2)) / (factor1 * start2 - factor1 * end2 - factor2 * start1 + factor2 * end1)

        Return result

    End Function

    Public Function EndDeflection(ByVal baseValue As Double,
                            ByVal rotation As Double,
                            ByVal start1 As Double,
                            ByVal end1 As Double,
                            ByVal start2 As Double,
                            ByVal end2 As Double,
                            ByVal lever2 As Double,
                            ByVal lever1 As Double,
                            ByVal length As Double,
                            ByVal x As Double) As Double

        ' At x = 0 the diagrams have no extent, so baseValue is the whole result.
        If x = 0 Then Return baseValue

        Dim value1 As Double
        Dim value2 As Double

        Dim area1 As Double
        Dim area2 As Double

        Dim centroid1 As Double
        Dim centroid2 As Double

        value1 = start1 + x / length * (end1 - start1)
        value2 = start2 + x / length * (end2 - start2)

        area1 = 0.5 * (start1 + value1) * x
        area2 = 0.5 * (start2 + value2) * x

        Dim term1 As Double
        Dim term2 As Double

        If area1 <> 0 Then
            centroid1 = CDbl(MathGeometry.WeightedMeanObject(start1, value1, lever1))
            term1 = area1 * (lever1 - centroid1)
        Else
            ' With zero area the centroid call is skipped, and this expression supplies the moment
            ' term directly.
            term1 = x * lever1 * start1 / 6
        End If

        If area2 <> 0 Then
            centroid2 = CDbl(MathGeometry.WeightedMeanObject(start2, value2, lever2))
            term2 = -area2 * (lever2 - centroid2)
        Else
            term2 = -x * lever2 * start2 / 6
        End If

        ' The second diagram enters with the opposite sign to the first, and the rotation term is
        ' subtracted per unit x.
        Dim result = baseValue - rotation * x + term1 + term2

        Return result


    End Function

    Public Function PointDisplacement(ByVal axialRigidity As Double,
                            ByVal flexuralRigidity As Double,
                            ByVal x As Double,
                            ByVal directionX As Double,
                            ByVal directionY As Double,
                            ByVal length As Double,
                            ByVal startDisplacement As MathGeometry.TwoDPoint,
                            ByVal endDisplacement As MathGeometry.TwoDPoint,
                            ByVal startRotation As Double,
                            ByVal endRotation As Double,
                            ByVal startLoad As MathGeometry.TwoDPoint,
                            ByVal endLoad As MathGeometry.TwoDPoint) As MathGeometry.TwoDPoint

        Dim direction As New Geometry2.Vector2(directionX, directionY)
        Dim angle = direction.Angle()

        ' Loads and end displacements are turned by -angle into the frame the shape functions use.
        ' X then takes the linear functions and Y the cubic ones.
        Dim startLoadLocal = MathGeometry.Rotate(startLoad, -angle)
        Dim endLoadLocal = MathGeometry.Rotate(endLoad, -angle)
        Dim loadStart As MathGeometry.TwoDPoint
        Dim loadDelta As MathGeometry.TwoDPoint
        loadStart.X = startLoadLocal.X
        loadDelta.X = endLoadLocal.X - startLoadLocal.X
        loadStart.Y = startLoadLocal.Y
        loadDelta.Y = endLoadLocal.Y - startLoadLocal.Y

        Dim startDisplacementLocal = MathGeometry.Rotate(startDisplacement, -angle)
        Dim endDisplacementLocal = MathGeometry.Rotate(endDisplacement, -angle)

        Dim rmW As Double

        Dim sa As Double
        Dim sb As Double
        Dim sc As Double
        Dim sd As Double
        Dim se As Double
        Dim sf As Double

        Dim xc = x
        Dim shapeValues = CubicCoefficients(xc, length)
        sa = shapeValues(0)
        sb = shapeValues(1)
        sc = shapeValues(2)
        sd = shapeValues(3)
        se = shapeValues(4)
        sf = shapeValues(5)

        Dim rm1 = (sa * startDisplacementLocal.X + sb * endDisplacementLocal.X)
        Dim rm2 = (sc * startDisplacementLocal.Y + sd * startRotation + se * endDisplacementLocal.Y + sf * endRotation)
        Dim rm3 As Double
        Dim centroid As Object
        Dim xp As Object

        ' When the total axial load is zero, no centroid is computed and the linear constant is
        ' taken directly as startLoadLocal.X * length / 6.
        If startLoadLocal.X + endLoadLocal.X = 0 Then
            rm3 = (-(endLoadLocal.X - startLoadLocal.X) / (6 * length) * xc ^ 3 - startLoadLocal.X / 2 * xc ^ 2 + startLoadLocal.X * length / 6 * xc) / axialRigidity
        Else
            centroid = MathGeometry.WeightedMeanObject(startLoadLocal.X, endLoadLocal.X, length)
            xp = MathGeometry.TrapezoidAreaObject(startLoadLocal.X, endLoadLocal.X, length) * (length - centroid) / length

            ' UniformLoadTerm and the Object helpers need CDbl before the result is used as
            ' Double.
            rm3 = CDbl((-(endLoadLocal.X - startLoadLocal.X) / (6 * length) * xc ^ 3 - startLoadLocal.X / 2 * xc ^ 2 + xp * xc) / axialRigidity)
        End If

        ' The trapezoidal transverse load is split in two: a uniform part of intensity
        ' loadStart.Y, plus a part rising linearly from zero by loadDelta.Y. Both terms vanish at
        ' x = 0 and x = L, so the end values come only from the Hermite interpolation. Example:
        ' load 12, L = 2, x = 1, rigidity 1 gives 12·1·1/24 = 0.5.
        Dim dcr = CDbl(UniformLoadTerm(xc, length, loadStart.Y, flexuralRigidity))
        dcr = dcr + PartialLoadDeflection(xc, length, loadDelta.Y, flexuralRigidity)

        rmW = rm1 + rm3
        rm2 = rm2 + dcr

        Dim pt As MathGeometry.TwoDPoint
        ' The point is returned in the element frame and is not turned back by angle.
        pt.X = rmW
        pt.Y = rm2

        Return pt

    End Function

    ''' <summary>
    ''' Gets Moment by Integration Method due To a Uniformed Distributed Loads at a specified Coordinate
    ''' </summary>
    ''' <param name="x">Coordinate</param>
    ''' <param name="length">Length</param>
    ''' <param name="load">Uniformed Distributed Force</param>
    ''' <param name="rigidity">Flexional Rigidity</param>
    ''' <returns>Object</returns>
    ''' <remarks></remarks>
    Public Function UniformLoadTerm(ByVal x As Double, ByVal length As Double, ByVal load As Double, ByVal rigidity As Double) As Object

        Dim e = load

        Dim term As Object = e * x ^ 2 * (x - length) ^ 2 / (24 * rigidity)

        Return term
    End Function

    ''' <summary>
    ''' Gets Displacement by Integration Method due To a Linearly Varying Distributed Load at a specified Coordinate
    ''' </summary>
    ''' <param name="x">Coordinate</param>
    ''' <param name="length">Length</param>
    ''' <param name="load">Distributed Force</param>
    ''' <param name="rigidity">Flexional Rigidity</param>
    ''' <returns>Double</returns>
    ''' <remarks></remarks>
    Public Function PartialLoadDeflection(ByVal x As Double, ByVal length As Double, ByVal load As Double, ByVal rigidity As Double) As Double

        Dim p = load

        ' This term is zero at x = 0 and at x = L. Check at x = L: 3L³ - 2L³ - L³ = 0.
        Dim result = -p * length / (120 * rigidity) * (3 * x ^ 3 - 2 * length * x ^ 2 - x ^ 5 / length ^ 2)

        Return result

    End Function

End Module
