''' <summary>
''' The analysis as the main window runs it: the model is built with the model's own Add members on
''' CurrentModel and analysed through AnalysisModel.FinalizeModification. Results are in analysis
''' units (N, m); the *InUnits readers give display units.
''' </summary>
Public Class AnalysisTests

    ' The program's default material and section: E 210 GPa, A 28.5 cm², I 1943 cm⁴.
    Const EI As Double = 210000000000.0 * 0.00001943

    Public Sub New()
        UnitConversion.InitializeTables()
    End Sub

    ''' <summary>
    ''' A fresh CurrentModel in the units of the program's defaults (kN, kN/m, kNm, m, GPa, cm²,
    ''' cm⁴), with the default material and section, and the given nodes.
    ''' </summary>
    Private Shared Function NewModel(ParamArray xy() As Double) As ModelStructure
        CurrentModel = New ModelStructure With {.Units = ImperialUnits, .Decimals = DefaultDecimals}
        CurrentModel.AddNewMaterial("", 210, 7850)
        CurrentModel.AddNewSection("", 28.5, 1943)
        For i = 0 To xy.Length - 1 Step 2
            CurrentModel.AddNode(xy(i), xy(i + 1))
        Next
        Return CurrentModel
    End Function

    Private Shared Sub AssertBalanced(m As ModelStructure)
        For Each total In m.TotalNodalLoads()
            Assert.Equal(0, total, 6)
        Next
    End Sub

    <Fact>
    Public Sub CantileverWithTipLoad()
        Dim m = NewModel(0, 0, 3, 0)
        m.AddElement(1, 1, 1, 2, False, False)
        m.Constraint(0) = New ModelStructure.ConstraintStructure With {.DXCon = True, .DYCon = True, .RZCon = True}
        m.SetNodalLoad(2, 0, -10, 0)
        Assert.True(AnalysisModel.FinalizeModification())
        Assert.True(m.Analyzed)
        ' δ = P·L³/(3EI), θ = P·L²/(2EI), downwards and clockwise.
        Assert.Equal(-10000.0 * 27 / (3 * EI), m.RESULTSNodesDisplacementsMAT.Item(1, 1), 9)
        Assert.Equal(-10000.0 * 9 / (2 * EI), m.RESULTSNodesDisplacementsMAT.Item(1, 2), 9)
        ' The support pushes up 10 kN and turns counter-clockwise with P·L = 30 kNm.
        Assert.Equal(0, m.RESULTSConstraintSpringReactionsMAT.Item(0, 0), 6)
        Assert.Equal(10000, m.RESULTSConstraintSpringReactionsMAT.Item(0, 1), 6)
        Assert.Equal(30000, m.RESULTSConstraintSpringReactionsMAT.Item(0, 2), 6)
        Assert.Equal(30, m.MaxAbsoluteMoment(True), 6)
        Assert.Equal(10000.0 * 27 / (3 * EI), m.MaxDisplacementInUnits(), 9)
        AssertBalanced(m)
    End Sub

    <Fact>
    Public Sub SimplySupportedBeamWithUniformLoad()
        Dim m = NewModel(0, 0, 4, 0)
        m.AddElement(1, 1, 1, 2, False, False)
        m.Constraint(0).DXCon = True
        m.Constraint(0).DYCon = True
        m.Constraint(1).DYCon = True
        m.SetElementalLoad(1, 0, 0, -5, -5)
        Assert.True(AnalysisModel.FinalizeModification())
        ' Reactions q·L/2 = 10 kN; midspan moment q·L²/8 = 10 kNm.
        Assert.Equal(10000, m.RESULTSConstraintSpringReactionsMAT.Item(0, 1), 6)
        Assert.Equal(10000, m.RESULTSConstraintSpringReactionsMAT.Item(1, 1), 6)
        Assert.Equal(10000, Math.Abs(m.ElementMomentAt(1, 2)), 6)
        Assert.Equal(0, m.ElementMomentAt(1, 0), 6)
        Dim maxima = m.MaxForcesInUnits()
        Assert.Equal(0, maxima(0), 6)
        Assert.Equal(10, maxima(1), 6)
        Assert.Equal(10, maxima(2), 6)
        ' Midspan deflection 5qL⁴/(384EI).
        Assert.Equal(-5 * 5000.0 * 256 / (384 * EI), m.ElementDisplacementAt(1, 2).Y, 9)
        AssertBalanced(m)
    End Sub

    <Fact>
    Public Sub AxialLoadOfOppositeEndsSqueezesTheBar()
        ' 5 kN/m along the bar at node 1 falling to -5 kN/m at node 2: the sum is zero, yet the bar
        ' shortens, u(x) = -s·(x²/2 - x³/(3L))/EA, so u(1) = -5s/(12EA) on a 4 m bar.
        Dim m = NewModel(0, 0, 4, 0)
        m.AddElement(1, 1, 1, 2, False, False)
        m.Constraint(0).DXCon = True
        m.Constraint(0).DYCon = True
        m.Constraint(1).DYCon = True
        m.SetElementalLoad(1, 5, -5, 0, 0)
        Assert.True(AnalysisModel.FinalizeModification())
        Assert.Equal(-5 * 5000.0 / (12 * 210000000000.0 * 0.00285), m.ElementDisplacementAt(1, 1).X, 12)
    End Sub

    <Fact>
    Public Sub HingeCarriesNoMoment()
        ' A cantilever 1-2 carries, through a hinge at 2, a span 2-3 on a roller at 3 under 4 kN/m.
        Dim m = NewModel(0, 0, 2, 0, 5, 0)
        m.AddElement(1, 1, 1, 2, False, False)
        m.AddElement(1, 1, 2, 3, True, False)
        m.Constraint(0) = New ModelStructure.ConstraintStructure With {.DXCon = True, .DYCon = True, .RZCon = True}
        m.Constraint(2).DYCon = True
        m.SetElementalLoad(2, 0, 0, -4, -4)
        Assert.True(AnalysisModel.FinalizeModification())
        ' The span hands q·L/2 = 6 kN to each side; the cantilever carries it over 2 m.
        Assert.Equal(6000, m.RESULTSConstraintSpringReactionsMAT.Item(2, 1), 6)
        Assert.Equal(6000, m.RESULTSConstraintSpringReactionsMAT.Item(0, 1), 6)
        Assert.Equal(12000, m.RESULTSConstraintSpringReactionsMAT.Item(0, 2), 6)
        Assert.Equal(0, m.RESULTSElementLocalForcesMAT.Item(0, 5), 6)
        Assert.Equal(0, m.RESULTSElementLocalForcesMAT.Item(1, 2), 6)
        Assert.Equal(-6000.0 * 8 / (3 * EI), m.RESULTSNodesDisplacementsMAT.Item(1, 1), 9)
        For e = 1 To 2
            For Each residual In m.ElementEndForcesGlobal(e)
                Assert.Equal(0, residual, 6)
            Next
        Next
        AssertBalanced(m)
    End Sub

    <Fact>
    Public Sub SpringShareOfTipLoad()
        ' A cantilever whose tip rests on a vertical spring of 3EI/L³: each takes half the load.
        Dim m = NewModel(0, 0, 3, 0)
        m.AddElement(1, 1, 1, 2, False, False)
        m.Constraint(0) = New ModelStructure.ConstraintStructure With {.DXCon = True, .DYCon = True, .RZCon = True}
        m.Spring(1).KYStif.GivenValue = 3 * EI / 27 / 1000
        m.SetNodalLoad(2, 0, -10, 0)
        Assert.True(AnalysisModel.FinalizeModification())
        Assert.Equal(-5000.0 * 27 / (3 * EI), m.RESULTSNodesDisplacementsMAT.Item(1, 1), 9)
        Assert.Equal(5000, m.RESULTSConstraintSpringReactionsMAT.Item(1, 1), 6)
        Assert.Equal(5000, m.RESULTSConstraintSpringReactionsMAT.Item(0, 1), 6)
        Assert.Equal(15000, m.RESULTSConstraintSpringReactionsMAT.Item(0, 2), 6)
        AssertBalanced(m)
    End Sub

    <Fact>
    Public Sub SelfWeightOfAnInclinedCantilever()
        ' A 5 m member rising at 3:4 under its own weight only (g = 9.81 m/s² downwards).
        Dim m = NewModel(0, 0, 4, 3)
        m.AddElement(1, 1, 1, 2, False, False)
        m.Constraint(0) = New ModelStructure.ConstraintStructure With {.DXCon = True, .DYCon = True, .RZCon = True}
        m.AccelerationY.GivenValue = -9.81
        Assert.True(AnalysisModel.FinalizeModification())
        Dim weight As Double = 7850 * 0.00285 * 9.81 * 5
        Assert.Equal(0, m.RESULTSConstraintSpringReactionsMAT.Item(0, 0), 6)
        Assert.Equal(weight, m.RESULTSConstraintSpringReactionsMAT.Item(0, 1), 6)
        Assert.Equal(weight * 2, m.RESULTSConstraintSpringReactionsMAT.Item(0, 2), 6)
        AssertBalanced(m)
    End Sub

    <Fact>
    Public Sub MechanismIsReported()
        ' Without the roller at 3 the span turns freely about the hinge.
        Dim m = NewModel(0, 0, 2, 0, 5, 0)
        m.AddElement(1, 1, 1, 2, False, False)
        m.AddElement(1, 1, 2, 3, True, False)
        m.Constraint(0) = New ModelStructure.ConstraintStructure With {.DXCon = True, .DYCon = True, .RZCon = True}
        m.SetNodalLoad(3, 0, -10, 0)
        Assert.False(AnalysisModel.FinalizeModification())
        Assert.False(m.Analyzed)
        ' A beam on two rollers slides sideways.
        m = NewModel(0, 0, 4, 0)
        m.AddElement(1, 1, 1, 2, False, False)
        m.Constraint(0).DYCon = True
        m.Constraint(1).DYCon = True
        m.SetNodalLoad(2, 1, 0, 0)
        Assert.False(AnalysisModel.FinalizeModification())
        Assert.False(m.Analyzed)
    End Sub

    <Fact>
    Public Sub TrussOfPinnedBarsIsNoMechanism()
        ' Every bar end is hinged, so no node's rotation is held, yet the triangle stands:
        ' the top load of 10 kN goes half to each support.
        Dim m = NewModel(0, 0, 4, 0, 2, 3)
        m.AddElement(1, 1, 1, 2, True, True)
        m.AddElement(1, 1, 2, 3, True, True)
        m.AddElement(1, 1, 3, 1, True, True)
        m.Constraint(0).DXCon = True
        m.Constraint(0).DYCon = True
        m.Constraint(1).DYCon = True
        m.SetNodalLoad(3, 0, -10, 0)
        Assert.True(AnalysisModel.FinalizeModification())
        Assert.Equal(5000, m.RESULTSConstraintSpringReactionsMAT.Item(0, 1), 6)
        Assert.Equal(5000, m.RESULTSConstraintSpringReactionsMAT.Item(1, 1), 6)
        AssertBalanced(m)
    End Sub

End Class
