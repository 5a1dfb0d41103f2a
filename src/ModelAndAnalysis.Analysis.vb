Imports PelsaNex.MathMatrix
Imports PelsaNex.MathGeometry

Partial Module ModelAndAnalysis

    ''' <summary>
    ''' The model the main window checks and analyses. It is CurrentModel itself, because the
    ''' analysis routines of this module (RearrangeDofs, AddElementForcesToGlobal,
    ''' PartitionDisplacements, PermuteSquareMatrix) work on CurrentModel.
    ''' </summary>
    Public ReadOnly Property AnalysisModel As ModelStructure
        Get
            Return CurrentModel
        End Get
    End Property

    Partial Class ModelStructure

        ''' <summary>
        ''' Runs the linear analysis of this model, which must be CurrentModel (AnalysisModel). It
        ''' fills, in analysis units, RESULTSNodesDisplacementsMAT (NodeCount() × 3: u, v, θ),
        ''' RESULTSConstraintSpringReactionsMAT (NodeCount() × 3: the forces that supports and
        ''' springs put on the frame, 0 elsewhere) and RESULTSElementLocalForcesMAT (NumELEMENTS × 6:
        ''' N, V, M at I and then at J, local axes, the forces acting on the member), and sets
        ''' Analyzed. It returns False and leaves Analyzed False when there is no element or the
        ''' stiffness of the free DOFs is singular, that is, the frame is a mechanism.
        ''' </summary>
        Public Function FinalizeModification() As Boolean
            Dim i, j, n As Integer
            Dim Dofs(5) As Long
            Analyzed = False
            If NumELEMENTS = 0 Then Return False
            NumDOFs = DOFsPerNode * NodeCount()
            StiffnessMAT = New Matrix1(NumDOFs)
            EquivalentForcesVEC = New Matrix1(NumDOFs, 1)
            DOFsRearrangedOrderVEC = New Matrix1(NumDOFs, 1)
            Dim LocalK(NumELEMENTS - 1), Rotation(NumELEMENTS - 1), FixedEnd(NumELEMENTS - 1) As Matrix1
            For n = 1 To CInt(NumELEMENTS)
                Dim StartNode As Long = Element(n - 1).NodeI
                Dim EndNode As Long = Element(n - 1).NodeJ
                Dim PI As New TwoDPoint(Node(StartNode - 1).X.ValueInUnits(QuantityKind.Coordinates, Units), Node(StartNode - 1).Y.ValueInUnits(QuantityKind.Coordinates, Units))
                Dim PJ As New TwoDPoint(Node(EndNode - 1).X.ValueInUnits(QuantityKind.Coordinates, Units), Node(EndNode - 1).Y.ValueInUnits(QuantityKind.Coordinates, Units))
                Dim L As Double = Distance2D(PI, PJ)
                Dim CosX As Double = (PJ.X - PI.X) / L
                Dim SinX As Double = (PJ.Y - PI.Y) / L
                Dim Emod As Double = Material(Element(n - 1).Material - 1).E.ValueInUnits(QuantityKind.ElasticModulus, Units)
                Dim Rho As Double = Material(Element(n - 1).Material - 1).d.ValueInUnits(QuantityKind.Density, Units)
                Dim SecArea As Double = Section(Element(n - 1).Section - 1).Area.ValueInUnits(QuantityKind.Area, Units)
                Dim Inertia As Double = Section(Element(n - 1).Section - 1).I.ValueInUnits(QuantityKind.MomentOfInertia, Units)
                ' The hinge flags pick the local stiffness: a hinged end takes no moment.
                If Element(n - 1).HingeI AndAlso Element(n - 1).HingeJ Then
                    LocalK(n - 1) = BarElementStiffness(Emod, SecArea, Inertia, L)
                ElseIf Element(n - 1).HingeI Then
                    LocalK(n - 1) = PinnedStartStiffness(Emod, SecArea, Inertia, L)
                ElseIf Element(n - 1).HingeJ Then
                    LocalK(n - 1) = PinnedEndStiffness(Emod, SecArea, Inertia, L)
                Else
                    LocalK(n - 1) = BeamElementStiffness(Emod, SecArea, Inertia, L)
                End If
                Rotation(n - 1) = TransformationMatrix(PI, PJ)
                ' The element load in global X and Y plus the self-weight Rho·A·acceleration, as the
                ' result methods add it, turned to local axial (cos·qX + sin·qY) and transverse
                ' (-sin·qX + cos·qY) intensities.
                Dim gX As Double = Rho * SecArea * AccelerationX.ValueInUnits(QuantityKind.Acceleration, Units)
                Dim gY As Double = Rho * SecArea * AccelerationY.ValueInUnits(QuantityKind.Acceleration, Units)
                Dim qXi As Double = ElementalLoad(n - 1).fXi.ValueInUnits(QuantityKind.DistributedLoad, Units) + gX
                Dim qXj As Double = ElementalLoad(n - 1).fXj.ValueInUnits(QuantityKind.DistributedLoad, Units) + gX
                Dim qYi As Double = ElementalLoad(n - 1).fYi.ValueInUnits(QuantityKind.DistributedLoad, Units) + gY
                Dim qYj As Double = ElementalLoad(n - 1).fYj.ValueInUnits(QuantityKind.DistributedLoad, Units) + gY
                FixedEnd(n - 1) = FixedEndForcesDistributed(L, Element(n - 1).HingeI, Element(n - 1).HingeJ, CosX * qXi + SinX * qYi, CosX * qXj + SinX * qYj, -SinX * qXi + CosX * qYi, -SinX * qXj + CosX * qYj)
                ' The global element stiffness Tᵀ·k·T goes to the DOFs of its two nodes, and the
                ' fixed-end forces, turned to global axes, to the equivalent forces.
                Dim GlobalK As Matrix1 = Rotation(n - 1).Transpose() * LocalK(n - 1) * Rotation(n - 1)
                For i = 0 To 5
                    Dofs(i) = DofIndex(If(i < 3, StartNode, EndNode), i Mod 3 + 1)
                Next
                For i = 0 To 5
                    For j = 0 To 5
                        StiffnessMAT.Item(Dofs(i) - 1, Dofs(j) - 1) += GlobalK.Item(i, j)
                    Next
                Next
                AddElementForcesToGlobal(Rotation(n - 1).Transpose() * FixedEnd(n - 1), StartNode, EndNode)
            Next
            ' Springs add their stiffness on the diagonal of their node's DOFs.
            For i = 1 To CInt(NodeCount())
                StiffnessMAT.Item(DofIndex(i, 1) - 1, DofIndex(i, 1) - 1) += Spring(i - 1).KXStif.ValueInUnits(QuantityKind.Stiffness, Units)
                StiffnessMAT.Item(DofIndex(i, 2) - 1, DofIndex(i, 2) - 1) += Spring(i - 1).KYStif.ValueInUnits(QuantityKind.Stiffness, Units)
                StiffnessMAT.Item(DofIndex(i, 3) - 1, DofIndex(i, 3) - 1) += Spring(i - 1).KZStif.ValueInUnits(QuantityKind.RotationalStiffness, Units)
            Next
            ' Free DOFs first: Kff couples the free DOFs, Ksf gives the restrained ones their
            ' reactions.
            RearrangeDofs()
            Dim nf As Long = UnknownDisplacementsNUM
            StiffnessMATRearranged = PermuteSquareMatrix(StiffnessMAT, DOFsRearrangedOrderVEC)
            KffMAT = StiffnessMATRearranged.Submatrix(1, 1, nf, nf)
            KsfMAT = StiffnessMATRearranged.Submatrix(nf + 1, 1, NumDOFs, nf)
            PartitionDisplacements()
            ' A rotation that no member end holds (every end at its node hinged) has no stiffness and,
            ' unloaded, no effect on the frame: it is held at 0 rather than taken for a mechanism.
            For i = 0 To CInt(nf) - 1
                If KffMAT.Item(i, i) = 0 AndAlso UnknownDisplacementsVEC.Item(i, 0) = 0 AndAlso DofDirection(CLng(DOFsRearrangedOrderVEC.Item(i, 0))) = 3 Then KffMAT.Item(i, i) = 1
            Next
            ' A mechanism makes Kff singular, but round-off seldom leaves the exact zero pivot at
            ' which Solve stops. Eliminating Kff in order, a free DOF whose pivot falls to 1e-12 of
            ' its own stiffness or below is held by nothing: the frame is a mechanism.
            Dim Kc As Matrix1 = KffMAT.Clone()
            For i = 0 To CInt(nf) - 1
                If Kc.Item(i, i) <= 0.000000000001 * KffMAT.Item(i, i) Then Return False
                For j = i + 1 To CInt(nf) - 1
                    Dim Factor As Double = Kc.Item(j, i) / Kc.Item(i, i)
                    For n = i To CInt(nf) - 1
                        Kc.Item(j, n) -= Factor * Kc.Item(i, n)
                    Next
                Next
            Next
            Dim Df As Matrix1 = MathMatrix.Solve(KffMAT, UnknownDisplacementsVEC)
            If Df.Item Is Nothing Then Return False
            ' The displacements go back in DOF order; restrained DOFs stay 0 (no settlements).
            Dim D As New Matrix1(NumDOFs, 1)
            For i = 1 To CInt(nf)
                D.Item(DOFsRearrangedOrderVEC.Item(i - 1, 0) - 1, 0) = Df.Item(i - 1, 0)
            Next
            RESULTSNodesDisplacementsMAT = New Matrix1(NodeCount(), 3)
            For i = 1 To CInt(NumDOFs)
                RESULTSNodesDisplacementsMAT.Item(NodeOfDof(i) - 1, DofDirection(i) - 1) = D.Item(i - 1, 0)
            Next
            ' A support puts Ksf·Df minus the net load of its DOF on the frame, a spring -k·d.
            Dim Rs As Matrix1 = KsfMAT * Df - SupportDisplacementsVEC
            RESULTSConstraintSpringReactionsMAT = New Matrix1(NodeCount(), 3)
            For i = CInt(nf) + 1 To CInt(NumDOFs)
                j = CInt(DOFsRearrangedOrderVEC.Item(i - 1, 0))
                RESULTSConstraintSpringReactionsMAT.Item(NodeOfDof(j) - 1, DofDirection(j) - 1) = Rs.Item(i - CInt(nf) - 1, 0)
            Next
            For i = 1 To CInt(NodeCount())
                RESULTSConstraintSpringReactionsMAT.Item(i - 1, 0) -= Spring(i - 1).KXStif.ValueInUnits(QuantityKind.Stiffness, Units) * RESULTSNodesDisplacementsMAT.Item(i - 1, 0)
                RESULTSConstraintSpringReactionsMAT.Item(i - 1, 1) -= Spring(i - 1).KYStif.ValueInUnits(QuantityKind.Stiffness, Units) * RESULTSNodesDisplacementsMAT.Item(i - 1, 1)
                RESULTSConstraintSpringReactionsMAT.Item(i - 1, 2) -= Spring(i - 1).KZStif.ValueInUnits(QuantityKind.RotationalStiffness, Units) * RESULTSNodesDisplacementsMAT.Item(i - 1, 2)
            Next
            ' Local end forces on each member: k·T·d plus the fixed-end forces.
            RESULTSElementLocalForcesMAT = New Matrix1(NumELEMENTS, 6)
            For n = 1 To CInt(NumELEMENTS)
                Dim De As New Matrix1(6, 1)
                For i = 0 To 5
                    De.Item(i, 0) = D.Item(DofIndex(If(i < 3, Element(n - 1).NodeI, Element(n - 1).NodeJ), i Mod 3 + 1) - 1, 0)
                Next
                Dim Fe As Matrix1 = LocalK(n - 1) * Rotation(n - 1) * De + FixedEnd(n - 1)
                For i = 0 To 5
                    RESULTSElementLocalForcesMAT.Item(n - 1, i) = Fe.Item(i, 0)
                Next
            Next
            Analyzed = True
            Return True
        End Function

    End Class

End Module
