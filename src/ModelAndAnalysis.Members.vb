Partial Module ModelAndAnalysis

    ''' <summary>
    ''' The force-length systems that the main window's prompts name; any other combination is
    ''' Other.
    ''' </summary>
    Public NotInheritable Class Units
        Public Enum UnitSystem
            kNm
            Nm
            Other
        End Enum
    End Class

    Partial Structure UnitsStructure
        ''' <summary>
        ''' kNm for forces in kN with coordinates in m, Nm for forces in N with coordinates in m,
        ''' Other otherwise. An empty label is the base unit (N, m), as in the unit tables.
        ''' </summary>
        Public Function GetUnitSystem() As Units.UnitSystem
            If UnitConversion.GetFactor(QuantityKind.Coordinates, Coordinates) <> 1 Then Return Units.UnitSystem.Other
            Select Case UnitConversion.GetFactor(QuantityKind.Force, Force)
                Case 0.001
                    Return Units.UnitSystem.kNm
                Case 1
                    Return Units.UnitSystem.Nm
            End Select
            Return Units.UnitSystem.Other
        End Function
    End Structure

    Partial Class ModelStructure

        ''' <summary>
        ''' Appends a node at the given values X, Y with no constraint, spring or load. Its number is
        ''' NodeCount() afterwards.
        ''' </summary>
        Public Sub AddNode(ByVal X As Double, ByVal Y As Double)
            ReDim Preserve Node(CInt(NodeCount()))
            ReDim Preserve Constraint(CInt(NodeCount()))
            ReDim Preserve Spring(CInt(NodeCount()))
            ReDim Preserve NodalLoad(CInt(NodeCount()))
            Node(CInt(NodeCount())).X.GivenValue = X
            Node(CInt(NodeCount())).Y.GivenValue = Y
            SetNodeCount(NodeCount() + 1)
            Analyzed = False
        End Sub
        ''' <summary>
        ''' Appends an element with no distributed load. Its number is NumELEMENTS afterwards.
        ''' </summary>
        Public Sub AddElement(ByVal MaterialNum As Long, ByVal SectionNum As Long, ByVal NodeI As Long, ByVal NodeJ As Long, ByVal HingeI As Boolean, ByVal HingeJ As Boolean)
            ReDim Preserve Element(CInt(NumELEMENTS))
            ReDim Preserve ElementalLoad(CInt(NumELEMENTS))
            Element(CInt(NumELEMENTS)).Material = MaterialNum
            Element(CInt(NumELEMENTS)).Section = SectionNum
            Element(CInt(NumELEMENTS)).NodeI = NodeI
            Element(CInt(NumELEMENTS)).NodeJ = NodeJ
            Element(CInt(NumELEMENTS)).HingeI = HingeI
            Element(CInt(NumELEMENTS)).HingeJ = HingeJ
            NumELEMENTS += 1
            Analyzed = False
        End Sub
        Public Sub AddNewMaterial(ByVal Name As String, ByVal E As Double, ByVal Density As Double)
            ReDim Preserve Material(CInt(NumMATERIALS))
            Material(CInt(NumMATERIALS)).Name = Name
            Material(CInt(NumMATERIALS)).E.GivenValue = E
            Material(CInt(NumMATERIALS)).d.GivenValue = Density
            NumMATERIALS += 1
            Analyzed = False
        End Sub
        Public Sub AddNewSection(ByVal Name As String, ByVal Area As Double, ByVal Inertia As Double)
            ReDim Preserve Section(CInt(NumSECTIONS))
            Section(CInt(NumSECTIONS)).Name = Name
            Section(CInt(NumSECTIONS)).Area.GivenValue = Area
            Section(CInt(NumSECTIONS)).I.GivenValue = Inertia
            NumSECTIONS += 1
            Analyzed = False
        End Sub
        ''' <summary>
        ''' Drops the results of the last analysis.
        ''' </summary>
        Public Sub ClearResults()
            Analyzed = False
            RESULTSNodesDisplacementsMAT = Nothing
            RESULTSConstraintSpringReactionsMAT = Nothing
            RESULTSElementLocalForcesMAT = Nothing
        End Sub
        ''' <summary>
        ''' Kind 2, the one the program uses, drops the matrices of the last solve (ClearResults
        ''' drops the results). Returns 0.
        ''' </summary>
        Public Function ClearData(ByVal Kind As Integer) As Integer
            If Kind = 2 Then
                StiffnessMAT = Nothing
                StiffnessMATRearranged = Nothing
                KffMAT = Nothing
                KsfMAT = Nothing
                EquivalentForcesVEC = Nothing
                DOFsRearrangedOrderVEC = Nothing
                NumDOFs = 0
                UnknownDisplacementsNUM = 0
                Analyzed = False
            End If
            Return 0
        End Function
        ''' <summary>
        ''' True when the model uses the units the program's default material and section are
        ''' written in (kN, m, GPa, cm², cm⁴: the ImperialUnits preset), so they need no conversion.
        ''' </summary>
        Public Function IsSIUnits() As Boolean
            Return Units = ImperialUnits
        End Function
        Public Function bIsAHingeEnd(ByVal ElementNum As Long) As Boolean
            Return Element(CInt(ElementNum - 1)).HingeI OrElse Element(CInt(ElementNum - 1)).HingeJ
        End Function
        ''' <summary>
        ''' The largest |N| or |V| at an element end from the last analysis; with InUnits in
        ''' display units (as the end-force labels show them), otherwise in analysis units.
        ''' </summary>
        Public Function GetMaxElementEndForce(ByVal InUnits As Boolean) As Double
            Dim MaxF As Double = 0
            Dim i As Integer
            For i = 1 To CInt(NumELEMENTS)
                For Each Column As Integer In {0, 1, 3, 4}
                    MaxF = Math.Max(Math.Abs(RESULTSElementLocalForcesMAT.Item(i - 1, Column)), MaxF)
                Next
            Next
            If InUnits Then MaxF = UnitConversion.ConvertToBase(MaxF, QuantityKind.Force, Units)
            Return MaxF
        End Function
        ''' <summary>
        ''' The largest |M| at an element end, as GetMaxElementEndForce.
        ''' </summary>
        Public Function GetMaxElementEndMoment(ByVal InUnits As Boolean) As Double
            Dim MaxM As Double = 0
            Dim i As Integer
            For i = 1 To CInt(NumELEMENTS)
                MaxM = Math.Max(Math.Abs(RESULTSElementLocalForcesMAT.Item(i - 1, 2)), MaxM)
                MaxM = Math.Max(Math.Abs(RESULTSElementLocalForcesMAT.Item(i - 1, 5)), MaxM)
            Next
            If InUnits Then MaxM = UnitConversion.ConvertToBase(MaxM, QuantityKind.Moment, Units)
            Return MaxM
        End Function

    End Class

End Module
