Imports PelsaNex.MathMatrix

Public Class EngineTests

    Public Sub New()
        UnitConversion.InitializeTables()
    End Sub

    <Fact>
    Public Sub UnitsConvertBetweenTwoSystems()
        ' 2 m of coordinates are 6.5617 ft; a section size of 2 m is 2000 mm.
        Assert.Equal(2 * 3.2808398950131235, UnitConversion.ConvertBetween(2, QuantityKind.Coordinates, BaseUnits, MetricUnits), 9)
        Assert.Equal(2000, UnitConversion.ConvertBetween(2, QuantityKind.SectionDims, BaseUnits, ImperialUnits), 9)
        ' An alias kind converts as the kind it stands for.
        Assert.Equal(UnitConversion.ConvertBetween(5, QuantityKind.Force, BaseUnits, MetricUnits), UnitConversion.ConvertBetween(5, QuantityKind.Reactive_Forces_FR, BaseUnits, MetricUnits))
    End Sub

    <Fact>
    Public Sub LabelsInLettersAndNumbers()
        ' The numbering switch is a shared setting, so the test sets it back to False afterwards
        ' and later tests again get plain numbers.
        AppSettings.Current2.DrawModel_NodABCNumbering = False
        Assert.Equal("28", FormatNodeNumber(28))
        AppSettings.Current2.DrawModel_NodABCNumbering = True
        Assert.Equal("AB", FormatNodeNumber(28))
        AppSettings.Current2.DrawModel_NodABCNumbering = False
        ' These values sit at the points where a label gains a letter: 26 is "Z" and 27 is "AA"
        ' (since 28 is "AB"), and 702 is "ZZ" and 703 is "AAA".
        For Each n In {1L, 26L, 27L, 52L, 702L, 703L}
            Assert.Equal(n, AlphabetLabel.ToNumber(AlphabetLabel.ToLetters(n)))
        Next
        Assert.Equal("Z", AlphabetLabel.ToLetters(26))
        Assert.Equal("ZZ", AlphabetLabel.ToLetters(702))
        Assert.Equal(12L, AlphabetLabel.ToNumber("12"))
        ' A string that mixes letters and digits reads as 0.
        Assert.Equal(0L, AlphabetLabel.ToNumber("A1"))
    End Sub

    <Fact>
    Public Sub MatrixSolve()
        Dim a As New Matrix1(3)
        Dim b As New Matrix1(3, 1)
        ' The right-hand side is built as k·x, so the exact solution is x. For row 0 that is 4·1 +
        ' (−2)(−2) + 1·3 = 11.
        Dim k(,) As Double = {{4, -2, 1}, {-2, 4, -2}, {1, -2, 4}}
        Dim x() As Double = {1, -2, 3}
        For i = 0 To 2
            For j = 0 To 2
                a.Item(i, j) = k(i, j)
                b.Item(i, 0) += k(i, j) * x(j)
            Next
        Next
        Dim s = MathMatrix.Solve(a, b)
        For i = 0 To 2
            Assert.Equal(x(i), s.Item(i, 0), 9)
        Next
        Dim singular As New Matrix1(2)
        ' The second row is twice the first, so the determinant is 1·4 − 2·2 = 0 and Solve gives
        ' back a matrix whose Item is Nothing.
        singular.Item(0, 0) = 1 : singular.Item(0, 1) = 2 : singular.Item(1, 0) = 2 : singular.Item(1, 1) = 4
        Assert.Null(MathMatrix.Solve(singular, New Matrix1(2, 1)).Item)
    End Sub

End Class
