' Standalone numeric helpers for angle conversion, integer ranges and combinatorics, root finding,
' small determinants, rounding, number-to-text formatting, range tests, a paired sort and base
' conversion. Combinations builds on ProductOfRange and Factorial, Determinant3x3 expands through
' Determinant2x2, and RoundToMultiple reuses RoundToDigits. Several formatters build a format
' string from a looked-up prefix plus one looked-up piece per requested digit, so their output
' depends on ResourceStrings text. No state is shared between calls apart from the Visual Basic
' random generator used by RandomIntegerInRange.
Imports System.Math

Module NumericMath


    Public Function DegreesToRadians(degrees As Double) As Double
        Return degrees * PI / 180
    End Function

    Public Function RadiansToDegrees(radians As Double) As Double
        Return radians * 180 / PI
    End Function

    Public Function RandomIntegerInRange(lowerBound As Long, upperBound As Long, reseed As Boolean) As Long
        If reseed Then Randomize()
        ' Rnd returns a value in [0, 1), so scaling by the count of values and flooring with Int
        ' gives lowerBound to upperBound inclusive; bounds 3 and 5 give Int(3 * r + 3), which is
        ' 3, 4 or 5. Without reseed, Rnd continues its current sequence.
        Return Int((upperBound - lowerBound + 1) * Rnd() + lowerBound)
    End Function

    Public Function SumOfRange(first As Long, last As Long) As Long
        ' The count of terms times the average of the two ends gives the sum; 1 to 10 gives 10 / 2
        ' * 11 = 55. Because / is floating division, odd counts work too: 1 to 3 gives 1.5 * 4 = 6
        ' before CLng.
        Return CLng((last - first + 1) / 2 * (first + last))
    End Function

    Public Function LogBase(number As Double, baseValue As Double) As Double
        ' Change of base, ln(x) / ln(b); number 8 with base 2 gives 3, up to floating rounding.
        Return Log(number) / Log(baseValue)
    End Function

    Public Function Factorial(n As Long) As Long
        If n = 0 Then
            Return 1
        Else
            Dim result As Long = 1
            ' A negative n skips the loop and also yields 1. 21! already exceeds the Long range.
            For counter As Long = 1 To n

                result *= counter
            Next
            Return result
        End If
    End Function

    Public Function ProductOfRange(first As Long, last As Long) As Long
        ' An empty range gives the empty product 1, which Combinations relies on when k is 0,
        ' because it calls ProductOfRange(n + 1, n).
        If first > last Then
            Return 1
        Else
            Dim result As Long = 1
            For counter As Long = first To last

                result *= counter
            Next
            Return result
        End If
    End Function

    Public Function SolveQuadratic(coefA As Double, coefB As Double, coefC As Double) As Double()
        Dim discriminant, root1, root2 As Double
        Dim roots(1) As Double

        ' The result is always a two-element array. When a real root exists, root1 takes the minus
        ' branch.
        If coefA <> 0 Then


            discriminant = coefB ^ 2 - 4 * coefA * coefC
            If discriminant < 0 Then
                root1 = Double.NaN
                root2 = Double.NaN
            Else
                ' For a = 1, b = -3, c = 2 the discriminant is 1, so root1 = (3 - 1) / 2 = 1 and
                ' root2 = 2.
                root1 = (-coefB - Sqrt(discriminant)) / (2 * coefA)
                root2 = (-coefB + Sqrt(discriminant)) / (2 * coefA)
            End If
        Else


            ' With coefA zero the equation is linear, bx + c = 0, so both slots hold the same
            ' root. If coefB is also zero, NaN fills both slots.
            If coefB = 0 Then
                root1 = Double.NaN
                root2 = Double.NaN
            Else
                root1 = -coefC / coefB
                root2 = -coefC / coefB
            End If
        End If

        roots(0) = root1
        roots(1) = root2

        Return roots
    End Function

    Public Function NormalizeAngleDegrees(angle As Double)
        ' Mod keeps the sign of the dividend, so -30 Mod 360 is -30, and adding 360 gives 330.
        ' Results lie in [0, 360).
        Dim normalized As Double = angle Mod 360
        If normalized < 0 Then normalized += 360
        Return normalized

    End Function



    Public Delegate Function RealFunction(x As Double) As Double

    Public Function FindRootsInInterval(func As RealFunction, bound1 As Double, bound2 As Double, divisions As Integer, iterations As Integer) As Double()

        Dim x1, x2 As Double
        Dim rootCount As Integer
        Dim y1, y2, xMid As Double
        Dim bracketCount As Integer
        Dim brackets(), roots() As Double
        Dim yMid As Double

        Dim lower As Double = Min(bound1, bound2)
        Dim upper As Double = Max(bound1, bound2)

        ' The grid has divisions + 1 points; lower 0, upper 10 and divisions 5 give points 0, 2,
        ' 4, 6, 8, 10.
        Dim grid(divisions) As Double

        Dim interval As Double = (upper - lower) / divisions


        Dim stepSize As Double = interval
        bracketCount = 0
        For u = 0 To divisions
            grid(u) = lower + u * stepSize
        Next

        For u = 1 To divisions
            x1 = grid(u - 1)
            x2 = grid(u)

            y1 = func(x1)
            y2 = func(x2)
            ' This accepts a sign change, or a zero at the left end. Rejecting y2 = 0 keeps a root
            ' on a shared grid point from being bracketed twice, since that point is the left end
            ' of the next subinterval.
            If y1 * y2 <= 0 AndAlso y2 <> 0 Then
                bracketCount += 2
                ReDim Preserve brackets(bracketCount - 1)
                brackets(bracketCount - 2) = x1
                brackets(bracketCount - 1) = x2
            End If
        Next

        ' Brackets are stored as x1, x2 pairs, so bracketCount is always even and this division is
        ' exact.
        Dim pairCount As Integer = (bracketCount / 2)

        rootCount = 0
        For u = 1 To pairCount
            x1 = brackets(u * 2 - 2)
            x2 = brackets(u * 2 - 1)
            y1 = func(x1)
            y2 = func(x2)

            If y1 = 0 Then
                rootCount += 1
                ReDim Preserve roots(rootCount - 1)
                roots(rootCount - 1) = x1
            Else

                ' Bisection keeps the half whose ends still differ in sign. If the iterations run
                ' out before the stop test at the next step succeeds, this bracket adds no root.
                For w = 1 To iterations
                    y1 = func(x1)
                    y2 = func(x2)
                    xMid = (x1 + x2) / 2
                    yMid = func(xMid)
                    ' The loop stops on an exact zero, or when the midpoint equals an endpoint,
                    ' meaning double precision cannot split the bracket further.
                    If yMid = 0 OrElse x1 = xMid OrElse x2 = xMid Then
                        rootCount += 1
                        ReDim Preserve roots(rootCount - 1)
                        roots(rootCount - 1) = xMid
                        Exit For
                    ElseIf y2 * yMid > 0 Then
                        x2 = xMid
                    ElseIf y1 * yMid > 0 Then
                        x1 = xMid
                    End If
                Next
            End If
        Next
        ' roots is only allocated by ReDim, so Nothing is returned when no root was recorded.
        Return roots
    End Function

    Public Function Combinations(n As Long, k As Long) As Long

        If n >= k Then
            ' C(n, k) = (n - k + 1) * ... * n / k!; for n = 5 and k = 2 this is 4 * 5 / 2 = 10.
            Return CLng(ProductOfRange(n - k + 1, n) / Factorial(k))
        Else
            Return 0
        End If
    End Function

    Public Function Determinant2x2(ByVal a11 As Double, ByVal a12 As Double,
ByVal a21 As Double, ByVal a22 As Double) As Double
        Dim result As Double
        result = a11 * a22 - a12 * a21
        Return result
    End Function

    Public Function Determinant3x3(ByVal a11 As Double, ByVal a12 As Double,
    ByVal a13 As Double, ByVal a21 As Double, ByVal a22 As Double,
    ByVal a23 As Double, ByVal a31 As Double, ByVal a32 As Double,
    ByVal a33 As Double) As Double
        Dim result As Double
        ' Cofactor expansion along the first row, with signs +, -, + on the 2x2 minors.
        result = a11 * Determinant2x2(a22, a23, a32, a33) - a12 * Determinant2x2(a21, a23, a31, a33) + a13 * Determinant2x2(a21, a22, a31, a32)
        Return result
    End Function

    Public Function RoundToDigits(value As Double, digits As Integer) As Double
        Dim formatString As String = ResourceStrings.Lookup(-419017166)

        ' One looked-up piece is appended per requested digit. Val then parses the formatted text
        ' back into a Double.
        For i = 1 To digits
            formatString += ResourceStrings.Lookup(-418967496)
        Next

        Return Val(Strings.Format(value, formatString))
    End Function

    Public Function RoundToMultiple(value As Double, multiple As Double) As Double

        ' A zero multiple returns 0 and so avoids dividing by zero. Otherwise the value is
        ' expressed in units of multiple, rounded with zero appended digits, then scaled back.
        If multiple = 0 Then
            Return 0
        End If

        Return RoundToDigits(value / multiple, 0) * multiple
    End Function

    Public Function FormatFixedDecimals(value As Double, decimals As Integer) As String
        Dim formatString As String = ResourceStrings.Lookup(-419017166)
        For i As Integer = 1 To decimals
            formatString &= ResourceStrings.Lookup(-418967496)
        Next
        Return Strings.Format(value, formatString)
    End Function
    ''' <summary>Rounds value to the given number of significant figures; 0 stays 0.</summary>
    Public Function Roundoffsigfig(value As Double, digits As Integer) As Double
        If value = 0 Then Return 0
        ' Log10(|v|) locates the leading digit. For 1234.5 with 2 digits, the factor is 10^(2 - 1
        ' - 3) = 0.01, so 12.345 rounds to 12 and the result is 1200. Math.Round uses
        ' midpoint-to-even by default.
        Dim factor As Double = 10 ^ (digits - 1 - Math.Floor(Math.Log10(Math.Abs(value))))
        Return Math.Round(value * factor) / factor
    End Function

    Public Function FormatSignificant(value As Double, digits As Integer) As String
        If Math.Abs(value) >= 0.1 OrElse value = 0 Then
            Dim formatString As String = ResourceStrings.Lookup(-419017166)
            For i As Integer = 1 To digits
                formatString &= ResourceStrings.Lookup(-418967496)
            Next
            Return Strings.Format(value, formatString)
        End If
        Dim exponent As Integer = 0
        Dim scaled As Double = Math.Abs(value)
        ' Multiplying by 10 until the integer part is nonzero counts the leading zeros; 0.0042
        ' gives 0.042, 0.42, 4.2, so the exponent is 3.
        While scaled > 0 AndAlso Math.Floor(scaled) = 0
            scaled *= 10
            exponent += 1
        End While

        Dim scaledFormat As String = ResourceStrings.Lookup(-419017166)
        For i As Integer = 1 To digits
            scaledFormat &= ResourceStrings.Lookup(-418967496)
        Next

        ' Scaling the original value rather than scaled keeps its sign. The exponent count is
        ' appended after a looked-up separator.
        Return Strings.Format(value * Math.Pow(10, exponent), scaledFormat) & ResourceStrings.Lookup(-419017180) & exponent
    End Function
    Public Function FormatPadded(value As Double, decimals As Integer) As String
        Dim formatString As String = ResourceStrings.Lookup(-419017166)

        For i = 1 To decimals
            formatString += ResourceStrings.Lookup(-418967496)
        Next
        ' This variant appends one extra looked-up piece after the digit pieces.
        formatString += ResourceStrings.Lookup(-419017187)

        Return Strings.Format(value, formatString)
    End Function
    Public Function FormatEngineering(ByVal value As Double, ByVal digits As Integer) As String

        ' The list holds 13 entries, with String.Empty at index 6, so exponent / 3 + 6 maps
        ' exponent 0 to the empty entry.
        Dim prefixes As String() = {ResourceStrings.Lookup(-419017195), ResourceStrings.Lookup(-419017203), ResourceStrings.Lookup(-419017211), ResourceStrings.Lookup(-419016963), ResourceStrings.Lookup(-419016971), ResourceStrings.Lookup(-418946435), String.Empty, ResourceStrings.Lookup(-419016978), ResourceStrings.Lookup(-419016986), ResourceStrings.Lookup(-419016994), ResourceStrings.Lookup(-419017002), ResourceStrings.Lookup(-419017010), ResourceStrings.Lookup(-419017018)}
        If Double.IsInfinity(value) OrElse Double.IsNaN(value) OrElse value = 0 Then Return value.ToString()


        Dim valueSign As Integer = Math.Sign(value)
        value = Math.Abs(value)
        ' Flooring log10 / 3 snaps the exponent down to a multiple of 3. For 47000, log10 is about
        ' 4.67 and / 3 gives 1.56, so the floor is 1, the exponent is 3, and the value becomes 47.
        Dim exponent As Integer = If(value = 0, 0, CInt(Math.Floor(Math.Log(value, 10) / 3)) * 3)
        value *= Math.Pow(10, -exponent)
        Dim intDigits As Integer = If(value = 0, 0, CInt(Math.Floor(Math.Log(value, 10))) + 1)
        ' For 47 with digits 4 there are 2 integer digits and 2 decimals. The upper clamp of 15
        ' matches the largest digit count Math.Round accepts.
        Dim decimals As Integer = Math.Max(0, Math.Min(digits - intDigits, 15))
        Dim zeros As String = New String("0"c, decimals)
        ' value is now absolute, so the sign is supplied separately as the first format argument.
        ' The exponent-0 case omits the exponent argument.
        If exponent = 0 Then Return String.Format(Convert.ToString(ResourceStrings.Lookup(-419017026)) & zeros & ResourceStrings.Lookup(-419017043), If(valueSign < 0, ResourceStrings.Lookup(-418922036), String.Empty), Math.Round(value, decimals))
        Dim prefixIndex As Integer = CInt(exponent / 3 + 6)


        Return String.Format(Convert.ToString(ResourceStrings.Lookup(-419017026)) & zeros & ResourceStrings.Lookup(-419017051), If(valueSign < 0, ResourceStrings.Lookup(-418922036), String.Empty), Math.Round(value, decimals), exponent)
    End Function

    Public Function IsBetween(ByVal bound1 As Double, ByVal bound2 As Double,
            ByVal value As Double, ByVal exclusive As Boolean, ByVal tolerance As Double) As Boolean


        Dim isTrue As Boolean = True
        Select Case exclusive
            Case isTrue
                ' The product is positive exactly when value lies strictly between the bounds, in
                ' either order, and zero at a bound; bounds 5 and 1 with value 3 give (-2) * (-2)
                ' = 4.
                If (value - bound1) * (bound2 - value) > 0 Then Return True Else Return False
            Case Else
                If (value - bound1) * (bound2 - value) >= 0 Then Return True Else Return False
        End Select
    End Function

    Public Function BoolToByte(value As Boolean) As Byte
        If value Then Return CType(1, Byte) Else Return CType(0, Byte)
    End Function

    Public Function ByteToBool(value As Byte) As Boolean
        ' Every byte other than 1 maps to False.
        Select Case CInt(value)
            Case 1
                Return True
            Case 0
                Return False
            Case Else
                Return False
        End Select
    End Function

    Public Sub SortWithKeys(ByRef values() As Double, ByRef keys() As Long)
        Dim j As Long
        Dim current As Double
        ' This is an ascending insertion sort done in place, and keys moves with values so each
        ' pair stays together. The strict > comparison keeps equal values in their original order,
        ' and keys must be at least as long as values.
        For i As Long = 0 To values.Length - 1
            current = values(i)
            Dim currentKey As Long = keys(i)
            j = i - 1
            While j >= 0 AndAlso values(j) > current
                values(j + 1) = values(j)
                keys(j + 1) = keys(j)
                j -= 1
            End While
            values(j + 1) = current
            keys(j + 1) = currentKey
        Next
    End Sub

    Public Function ToBaseString(ByVal number As Integer, ByVal radix As Integer) As String


        Dim digits As New List(Of String)

        ' Remainders come out least significant first, hence the Reverse. A zero or negative
        ' number skips the loop and yields an empty string.
        While number > 0
            Dim remainder As Integer = number Mod radix
            If remainder < 10 Then
                digits.Add(remainder.ToString())
            Else
                ' Remainders of 10 and above become letters starting at Chr(65); 255 in radix 16
                ' gives remainders 15 and 15, so the result is "FF".
                digits.Add(Chr(65 + (remainder - 10)).ToString())
            End If
            number = (number - remainder) \ radix
        End While


        digits.Reverse()

        Return String.Join(String.Empty, digits.ToArray())
    End Function

    Public Function InterpolateLinear(x1 As Double, x As Double, x2 As Double, y1 As Double, y2 As Double) As Double
        ' This is the straight line through (x1, y1) and (x2, y2), and x outside them
        ' extrapolates. For points (0, 10) and (4, 30) with x = 1 it gives 10 + 1 * 20 / 4 = 15.
        Return y1 + (x - x1) * (y2 - y1) / (x2 - x1)
    End Function
End Module
