' Holds a plane-frame structural model and the arithmetic around it: unit presets and quantity
' conversion, the ModelStructure container with its editing operations, post-processing of stored
' analysis results, and stiffness-method helpers. Editing methods change 0-based arrays that are
' addressed by 1-based node, element, material and section numbers, and they clear Analyzed.
' Post-processing methods read the RESULTS matrices, so they are meaningful only once those
' matrices hold results for the same arrays. The module field CurrentModel is shared state: the
' module routines and several ModelStructure members read it rather than Me. RearrangeDofs and the
' EquivalentForcesVEC assembly through AddElementForcesToGlobal must both run before
' PartitionDisplacements.
Imports PelsaNex.MathMatrix
Imports PelsaNex.MathGeometry

Imports PelsaNex.ModelAndAnalysis
Imports System.Reflection

Partial Module ModelAndAnalysis


#Region "Model/Analysis - Quantities/Units tools: " ' --------------------------------------------------------------------------------------------

    ''' <summary>
    ''' Names a unit, as text, for each of 18 quantity kinds. ValueInUnits passes the field that
    ''' matches its QuantityKind to UnitConversion.GetFactor. Four presets are built in the module
    ''' constructor, and UnitSystemIndex and UnitSystemName classify a set by comparing it with
    ''' those presets.
    ''' </summary>
    <Serializable>
    Public Structure UnitsStructure
        ''' <summary>
        ''' Two sets are equal only when all 18 fields compare equal as strings. A copy of a preset
        ''' with only Rotation changed is unequal to that preset, so UnitSystemIndex reports it as 4
        ''' unless it matches another preset. A field added to the structure must also be added to
        ''' this comparison.
        ''' </summary>
        Public Shared Operator =(ByVal a As UnitsStructure, ByVal b As UnitsStructure) As Boolean
            If a.Coordinates = b.Coordinates AndAlso a.Acceleration = b.Acceleration AndAlso a.ElasticModulus = b.ElasticModulus AndAlso a.Density = b.Density AndAlso a.Area = b.Area AndAlso a.MomentOfInertia = b.MomentOfInertia AndAlso a.SectionDims = b.SectionDims AndAlso a.Stiffness = b.Stiffness AndAlso a.Force = b.Force AndAlso a.DistributedLoad = b.DistributedLoad AndAlso a.Angle = b.Angle AndAlso a.Length1 = b.Length1 AndAlso a.Volume = b.Volume AndAlso a.Mass = b.Mass AndAlso a.Moment = b.Moment AndAlso a.Displacement = b.Displacement AndAlso a.RotationalStiffness = b.RotationalStiffness AndAlso a.Rotation = b.Rotation Then
                Return True
            Else
                Return False
            End If
        End Operator
        ''' <summary>
        ''' Visual Basic requires = and &lt;&gt; to be declared as a pair. This one is the negation
        ''' of =, so the two operators cannot disagree.
        ''' </summary>
        Public Shared Operator <>(ByVal a As UnitsStructure, ByVal b As UnitsStructure) As Boolean
            If a = b Then Return False Else Return True
        End Operator
        ''' <summary>
        ''' Each field holds the unit text for the quantity kind of the same name. ValueInUnits
        ''' looks up only the twelve kinds that have their own Case branch.
        ''' </summary>
        Public Coordinates As String
        Public Acceleration As String
        Public ElasticModulus As String
        Public Density As String
        Public Area As String
        Public MomentOfInertia As String
        Public SectionDims As String
        Public Stiffness As String
        Public Force As String
        Public DistributedLoad As String
        Public Angle As String
        Public Length1 As String
        Public Volume As String
        Public Mass As String
        Public Moment As String
        Public Displacement As String
        Public RotationalStiffness As String
        Public Rotation As String
        ''' <summary>
        ''' Returns 0 for EmptyUnits, 1 for ImperialUnits, 2 for MetricUnits, 3 for BaseUnits and 4
        ''' for any other set. The checks run in that order, so a set equal to two presets gets the
        ''' lower number. The numbering does not follow the declaration order of the presets, so any
        ''' caller that stores the index depends on exactly this sequence.
        ''' </summary>
        Public Function UnitSystemIndex() As Int32
            If Me = EmptyUnits Then Return 0
            If Me = ImperialUnits Then Return 1
            If Me = MetricUnits Then Return 2
            If Me = BaseUnits Then Return 3
            Return 4
        End Function
        ''' <summary>
        ''' Uses the same check order as UnitSystemIndex and returns a resource text for each
        ''' outcome, including one for a set that matches no preset. Keep the two methods in step
        ''' when a preset is added.
        ''' </summary>
        Public Function UnitSystemName() As String
            If Me = EmptyUnits Then Return ResourceStrings.Lookup(-419018090)
            If Me = ImperialUnits Then Return ResourceStrings.Lookup(-418922736)
            If Me = MetricUnits Then Return ResourceStrings.Lookup(-418922665)
            If Me = BaseUnits Then Return ResourceStrings.Lookup(-418922754)
            Return ResourceStrings.Lookup(-418922959)
        End Function
    End Structure
    ''' <summary>
    ''' Holds one integer per quantity kind, using the same 18 names as UnitsStructure. Four presets
    ''' are set in the module constructor, and equality requires every field to match.
    ''' </summary>
    <Serializable>
    Public Structure DecimalsStructure
        ''' <summary>
        ''' Compares all 18 integers field by field. Two presets with identical numbers, as
        ''' DefaultDecimals and EngineeringDecimals have, count as equal.
        ''' </summary>
        Public Shared Operator =(ByVal a As DecimalsStructure, ByVal b As DecimalsStructure) As Boolean
            If a.Coordinates = b.Coordinates AndAlso a.Acceleration = b.Acceleration AndAlso a.ElasticModulus = b.ElasticModulus AndAlso a.Density = b.Density AndAlso a.Area = b.Area AndAlso a.MomentOfInertia = b.MomentOfInertia AndAlso a.SectionDims = b.SectionDims AndAlso a.Stiffness = b.Stiffness AndAlso a.Force = b.Force AndAlso a.DistributedLoad = b.DistributedLoad AndAlso a.Angle = b.Angle AndAlso a.Length1 = b.Length1 AndAlso a.Volume = b.Volume AndAlso a.Mass = b.Mass AndAlso a.Moment = b.Moment AndAlso a.Displacement = b.Displacement AndAlso a.RotationalStiffness = b.RotationalStiffness AndAlso a.Rotation = b.Rotation Then
                Return True
            Else
                Return False
            End If
        End Operator
        ''' <summary>
        ''' The paired negation of =, since the language requires both operators to be declared
        ''' together.
        ''' </summary>
        Public Shared Operator <>(ByVal a As DecimalsStructure, ByVal b As DecimalsStructure) As Boolean
            If a = b Then Return False Else Return True
        End Operator
        ''' <summary>
        ''' The presets use values from 1 to 8. In the default set, Area is 6, MomentOfInertia is 8,
        ''' and Volume, Displacement and Rotation are 5.
        ''' </summary>
        Public Coordinates As Int32
        Public Acceleration As Int32
        Public ElasticModulus As Int32
        Public Density As Int32
        Public Area As Int32
        Public MomentOfInertia As Int32
        Public SectionDims As Int32
        Public Stiffness As Int32
        Public Force As Int32
        Public DistributedLoad As Int32
        Public Angle As Int32
        Public Length1 As Int32
        Public Volume As Int32
        Public Mass As Int32
        Public Moment As Int32
        Public Displacement As Int32
        Public RotationalStiffness As Int32
        Public Rotation As Int32
    End Structure
    ''' <summary>
    ''' Wraps one raw number, GivenValue, without storing its kind or its unit system. Callers must
    ''' supply both on every conversion, so the same stored value reads differently under different
    ''' UnitsStructure arguments.
    ''' </summary>
    <Serializable>
    Public Structure QuantityStructure
        Public GivenValue As Double
        ''' <summary>
        ''' Scales GivenValue by the ratio of the BaseUnits factor to the factor of the requested
        ''' units, both looked up for the same kind. Passing BaseUnits as Units makes the two
        ''' factors equal, so the result is GivenValue unchanged.
        ''' </summary>
        Public Function ValueInUnits(ByVal Kind As QuantityKind, ByVal Units As UnitsStructure) As Double
            Dim BaseFactor As Double
            Dim UnitsFactor As Double
            ' Each branch reads the same-named field from both unit sets. A kind added to
            ' QuantityKind needs its own branch here before it gets factors.
            Select Case Kind
                Case QuantityKind.Coordinates
                    BaseFactor = UnitConversion.GetFactor(QuantityKind.Coordinates, BaseUnits.Coordinates)
                    UnitsFactor = UnitConversion.GetFactor(QuantityKind.Coordinates, Units.Coordinates)
                Case QuantityKind.Acceleration
                    BaseFactor = UnitConversion.GetFactor(QuantityKind.Acceleration, BaseUnits.Acceleration)
                    UnitsFactor = UnitConversion.GetFactor(QuantityKind.Acceleration, Units.Acceleration)
                Case QuantityKind.ElasticModulus
                    BaseFactor = UnitConversion.GetFactor(QuantityKind.ElasticModulus, BaseUnits.ElasticModulus)
                    UnitsFactor = UnitConversion.GetFactor(QuantityKind.ElasticModulus, Units.ElasticModulus)
                Case QuantityKind.Density
                    BaseFactor = UnitConversion.GetFactor(QuantityKind.Density, BaseUnits.Density)
                    UnitsFactor = UnitConversion.GetFactor(QuantityKind.Density, Units.Density)
                Case QuantityKind.Area
                    BaseFactor = UnitConversion.GetFactor(QuantityKind.Area, BaseUnits.Area)
                    UnitsFactor = UnitConversion.GetFactor(QuantityKind.Area, Units.Area)
                Case QuantityKind.MomentOfInertia
                    BaseFactor = UnitConversion.GetFactor(QuantityKind.MomentOfInertia, BaseUnits.MomentOfInertia)
                    UnitsFactor = UnitConversion.GetFactor(QuantityKind.MomentOfInertia, Units.MomentOfInertia)
                Case QuantityKind.SectionDims
                    BaseFactor = UnitConversion.GetFactor(QuantityKind.SectionDims, BaseUnits.SectionDims)
                    UnitsFactor = UnitConversion.GetFactor(QuantityKind.SectionDims, Units.SectionDims)
                Case QuantityKind.Stiffness
                    BaseFactor = UnitConversion.GetFactor(QuantityKind.Stiffness, BaseUnits.Stiffness)
                    UnitsFactor = UnitConversion.GetFactor(QuantityKind.Stiffness, Units.Stiffness)
                Case QuantityKind.Force
                    BaseFactor = UnitConversion.GetFactor(QuantityKind.Force, BaseUnits.Force)
                    UnitsFactor = UnitConversion.GetFactor(QuantityKind.Force, Units.Force)
                Case QuantityKind.DistributedLoad
                    BaseFactor = UnitConversion.GetFactor(QuantityKind.DistributedLoad, BaseUnits.DistributedLoad)
                    UnitsFactor = UnitConversion.GetFactor(QuantityKind.DistributedLoad, Units.DistributedLoad)
                Case QuantityKind.Moment
                    BaseFactor = UnitConversion.GetFactor(QuantityKind.Moment, BaseUnits.Moment)
                    UnitsFactor = UnitConversion.GetFactor(QuantityKind.Moment, Units.Moment)
                Case QuantityKind.RotationalStiffness
                    BaseFactor = UnitConversion.GetFactor(QuantityKind.RotationalStiffness, BaseUnits.RotationalStiffness)
                    UnitsFactor = UnitConversion.GetFactor(QuantityKind.RotationalStiffness, Units.RotationalStiffness)
                Case QuantityKind.SpecificWeight, QuantityKind.Angle, QuantityKind.Length1, QuantityKind.Volume, QuantityKind.Mass, QuantityKind.Displacement, QuantityKind.Rotation, QuantityKind.Display, QuantityKind.Factor
            End Select
            ' Worked example: GivenValue 3 with BaseFactor 1 and UnitsFactor 0.5 gives 3 × 1 / 0.5
            ' = 6. A larger factor for the requested units gives a smaller number.
            Return GivenValue * BaseFactor / UnitsFactor
        End Function
    End Structure

    ''' <summary>
    ''' Preset with String.Empty in every field. Reset assigns it to a model, UsesBaseUnits and
    ''' IsEmpty test against it, and UnitSystemIndex reports it as 0.
    ''' </summary>
    Public ReadOnly EmptyUnits As UnitsStructure
    ''' <summary>
    ''' Reference set whose factor is the numerator in ValueInUnits, so every conversion is scaled
    ''' by the ratio between this set's factor and the requested set's factor.
    ''' </summary>
    Public ReadOnly BaseUnits As UnitsStructure
    Public ReadOnly ImperialUnits As UnitsStructure
    Public ReadOnly MetricUnits As UnitsStructure
    ''' <summary>
    ''' Decimals preset that Reset assigns and IsEmpty expects.
    ''' </summary>
    Public ReadOnly DefaultDecimals As DecimalsStructure
    Public ReadOnly EngineeringDecimals As DecimalsStructure
    Public ReadOnly CompactDecimals As DecimalsStructure
    Public ReadOnly StandardDecimals As DecimalsStructure
    ''' <summary>
    ''' The single model that the module routines work on. RearrangeDofs, AddElementForcesToGlobal,
    ''' PartitionDisplacements and the permutation helpers read and write it directly. Some
    ''' ModelStructure members, such as ElementLength, BoundingBoxCorners and the node counters,
    ''' also read it instead of Me.
    ''' </summary>
    Public CurrentModel As ModelStructure
    Public SpareMatrixOne As Matrix1
    Public SpareMatrixTwo As Matrix1
    ''' <summary>
    ''' PartitionDisplacements fills these two fields with the two parts of the permuted net load
    ''' vector.
    ''' </summary>
    Public UnknownDisplacementsVEC As Matrix1
    Public SupportDisplacementsVEC As Matrix1

    ''' <summary>
    ''' Module constructor: it runs once, before any module member is first used, and it is the only
    ''' place where the ReadOnly presets can be assigned. CurrentModel is created first, so the
    ''' field already holds a model when any caller reaches the module.
    ''' </summary>
    Sub New()
        CurrentModel = New ModelStructure
        EmptyUnits.Coordinates = String.Empty
        EmptyUnits.Acceleration = String.Empty
        EmptyUnits.ElasticModulus = String.Empty
        EmptyUnits.Density = String.Empty
        EmptyUnits.Area = String.Empty
        EmptyUnits.MomentOfInertia = String.Empty
        EmptyUnits.SectionDims = String.Empty
        EmptyUnits.Stiffness = String.Empty
        EmptyUnits.Force = String.Empty
        EmptyUnits.DistributedLoad = String.Empty
        EmptyUnits.Angle = String.Empty
        EmptyUnits.Length1 = String.Empty
        EmptyUnits.Volume = String.Empty
        EmptyUnits.Mass = String.Empty
        EmptyUnits.Moment = String.Empty
        EmptyUnits.Displacement = String.Empty
        EmptyUnits.RotationalStiffness = String.Empty
        EmptyUnits.Rotation = String.Empty
        ' BaseUnits uses one resource id for Coordinates, SectionDims, Length1 and Displacement.
        ' Stiffness and DistributedLoad share another id, and Angle and Rotation share a third, so
        ' each group has one unit text.
        BaseUnits.Coordinates = ResourceStrings.Lookup(-418946435)
        BaseUnits.Acceleration = ResourceStrings.Lookup(-418951590)
        BaseUnits.ElasticModulus = ResourceStrings.Lookup(-419018105)
        BaseUnits.Density = ResourceStrings.Lookup(-418911238)
        BaseUnits.Area = ResourceStrings.Lookup(-419017864)
        BaseUnits.MomentOfInertia = ResourceStrings.Lookup(-419017871)
        BaseUnits.SectionDims = ResourceStrings.Lookup(-418946435)
        BaseUnits.Stiffness = ResourceStrings.Lookup(-419017884)
        BaseUnits.Force = ResourceStrings.Lookup(-419017890)
        BaseUnits.DistributedLoad = ResourceStrings.Lookup(-419017884)
        BaseUnits.Angle = ResourceStrings.Lookup(-419017898)
        BaseUnits.Length1 = ResourceStrings.Lookup(-418946435)
        BaseUnits.Volume = ResourceStrings.Lookup(-419017912)
        BaseUnits.Mass = ResourceStrings.Lookup(-419017919)
        BaseUnits.Moment = ResourceStrings.Lookup(-419017926)
        BaseUnits.Displacement = ResourceStrings.Lookup(-418946435)
        BaseUnits.RotationalStiffness = ResourceStrings.Lookup(-419017940)
        BaseUnits.Rotation = ResourceStrings.Lookup(-419017898)
        ' ImperialUnits reuses BaseUnits' ids for Coordinates, Acceleration, Density, Length1,
        ' Volume and Mass. SectionDims and Displacement share a separate id, as do Stiffness with
        ' DistributedLoad and Angle with Rotation.
        ImperialUnits.Coordinates = ResourceStrings.Lookup(-418946435)
        ImperialUnits.Acceleration = ResourceStrings.Lookup(-418951590)
        ImperialUnits.ElasticModulus = ResourceStrings.Lookup(-418911471)
        ImperialUnits.Density = ResourceStrings.Lookup(-418911238)
        ImperialUnits.Area = ResourceStrings.Lookup(-418926844)
        ImperialUnits.MomentOfInertia = ResourceStrings.Lookup(-418926611)
        ImperialUnits.SectionDims = ResourceStrings.Lookup(-419017950)
        ImperialUnits.Stiffness = ResourceStrings.Lookup(-418950350)
        ImperialUnits.Force = ResourceStrings.Lookup(-418906244)
        ImperialUnits.DistributedLoad = ResourceStrings.Lookup(-418950350)
        ImperialUnits.Angle = ResourceStrings.Lookup(-419017957)
        ImperialUnits.Length1 = ResourceStrings.Lookup(-418946435)
        ImperialUnits.Volume = ResourceStrings.Lookup(-419017912)
        ImperialUnits.Mass = ResourceStrings.Lookup(-419017919)
        ImperialUnits.Moment = ResourceStrings.Lookup(-419017971)
        ImperialUnits.Displacement = ResourceStrings.Lookup(-419017950)
        ImperialUnits.RotationalStiffness = ResourceStrings.Lookup(-419017984)
        ImperialUnits.Rotation = ResourceStrings.Lookup(-419017957)
        ' MetricUnits shares one id between Coordinates and Length1, one between SectionDims and
        ' Displacement, and one between Stiffness and DistributedLoad. For Angle and Rotation it
        ' uses the same angle id as ImperialUnits.
        MetricUnits.Coordinates = ResourceStrings.Lookup(-419017737)
        MetricUnits.Acceleration = ResourceStrings.Lookup(-419017752)
        MetricUnits.ElasticModulus = ResourceStrings.Lookup(-419017764)
        MetricUnits.Density = ResourceStrings.Lookup(-419017770)
        MetricUnits.Area = ResourceStrings.Lookup(-419017788)
        MetricUnits.MomentOfInertia = ResourceStrings.Lookup(-419017794)
        MetricUnits.SectionDims = ResourceStrings.Lookup(-419017805)
        MetricUnits.Stiffness = ResourceStrings.Lookup(-419017820)
        MetricUnits.Force = ResourceStrings.Lookup(-419017831)
        MetricUnits.DistributedLoad = ResourceStrings.Lookup(-419017820)
        MetricUnits.Angle = ResourceStrings.Lookup(-419017957)
        MetricUnits.Length1 = ResourceStrings.Lookup(-419017737)
        MetricUnits.Volume = ResourceStrings.Lookup(-419017837)
        MetricUnits.Mass = ResourceStrings.Lookup(-419017851)
        MetricUnits.Moment = ResourceStrings.Lookup(-419015553)
        MetricUnits.Displacement = ResourceStrings.Lookup(-419017805)
        MetricUnits.RotationalStiffness = ResourceStrings.Lookup(-419015572)
        MetricUnits.Rotation = ResourceStrings.Lookup(-419017957)
        ' DefaultDecimals and EngineeringDecimals receive identical values in every field.
        ' DecimalsStructure equality therefore cannot tell them apart, and IsEmpty accepts either
        ' one.
        DefaultDecimals.Coordinates = 2
        DefaultDecimals.Acceleration = 2
        DefaultDecimals.ElasticModulus = 2
        DefaultDecimals.Density = 2
        DefaultDecimals.Area = 6
        DefaultDecimals.MomentOfInertia = 8
        DefaultDecimals.SectionDims = 4
        DefaultDecimals.Stiffness = 2
        DefaultDecimals.Force = 2
        DefaultDecimals.DistributedLoad = 2
        DefaultDecimals.Angle = 3
        DefaultDecimals.Length1 = 2
        DefaultDecimals.Volume = 5
        DefaultDecimals.Mass = 2
        DefaultDecimals.Moment = 2
        DefaultDecimals.Displacement = 5
        DefaultDecimals.RotationalStiffness = 2
        DefaultDecimals.Rotation = 5
        EngineeringDecimals.Coordinates = 2
        EngineeringDecimals.Acceleration = 2
        EngineeringDecimals.ElasticModulus = 2
        EngineeringDecimals.Density = 2
        EngineeringDecimals.Area = 6
        EngineeringDecimals.MomentOfInertia = 8
        EngineeringDecimals.SectionDims = 4
        EngineeringDecimals.Stiffness = 2
        EngineeringDecimals.Force = 2
        EngineeringDecimals.DistributedLoad = 2
        EngineeringDecimals.Angle = 3
        EngineeringDecimals.Length1 = 2
        EngineeringDecimals.Volume = 5
        EngineeringDecimals.Mass = 2
        EngineeringDecimals.Moment = 2
        EngineeringDecimals.Displacement = 5
        EngineeringDecimals.RotationalStiffness = 2
        EngineeringDecimals.Rotation = 5
        ' CompactDecimals and StandardDecimals differ only in SectionDims, 1 against 2. Both keep
        ' 5 for Volume while most other fields are 2.
        CompactDecimals.Coordinates = 2
        CompactDecimals.Acceleration = 2
        CompactDecimals.ElasticModulus = 2
        CompactDecimals.Density = 2
        CompactDecimals.Area = 2
        CompactDecimals.MomentOfInertia = 2
        CompactDecimals.SectionDims = 1
        CompactDecimals.Stiffness = 2
        CompactDecimals.Force = 2
        CompactDecimals.DistributedLoad = 2
        CompactDecimals.Angle = 2
        CompactDecimals.Length1 = 2
        CompactDecimals.Volume = 5
        CompactDecimals.Mass = 2
        CompactDecimals.Moment = 2
        CompactDecimals.Displacement = 2
        CompactDecimals.RotationalStiffness = 2
        CompactDecimals.Rotation = 2
        StandardDecimals.Coordinates = 2
        StandardDecimals.Acceleration = 2
        StandardDecimals.ElasticModulus = 2
        StandardDecimals.Density = 2
        StandardDecimals.Area = 2
        StandardDecimals.MomentOfInertia = 2
        StandardDecimals.SectionDims = 2
        StandardDecimals.Stiffness = 2
        StandardDecimals.Force = 2
        StandardDecimals.DistributedLoad = 2
        StandardDecimals.Angle = 2
        StandardDecimals.Length1 = 2
        StandardDecimals.Volume = 5
        StandardDecimals.Mass = 2
        StandardDecimals.Moment = 2
        StandardDecimals.Displacement = 2
        StandardDecimals.RotationalStiffness = 2
        StandardDecimals.Rotation = 2
    End Sub

    ''' <summary>
    ''' Returns the number alone, or, when the node-lettering setting is on, the number followed by
    ''' the letter form from AlphabetLabel.ToLetters placed between two resource texts. With the
    ''' setting off, node 27 formats as "27".
    ''' </summary>
    Public Function FormatNodeLabel(ByVal a As Int64) As String
        If AppSettings.Current2.DrawModel_NodABCNumbering Then
            FormatNodeLabel = CStr(a) + ResourceStrings.Lookup(-418952749) + AlphabetLabel.ToLetters(a) + ResourceStrings.Lookup(-418954372)
        Else
            FormatNodeLabel = CStr(a)
        End If
    End Function
    ''' <summary>
    ''' Unlike FormatNodeLabel, returns only the letter form when the setting is on, with no number
    ''' in front.
    ''' </summary>
    Public Function FormatNodeNumber(ByVal a As Int64) As String
        If AppSettings.Current2.DrawModel_NodABCNumbering Then
            FormatNodeNumber = AlphabetLabel.ToLetters(a)
        Else
            FormatNodeNumber = CStr(a)
        End If
    End Function
    ''' <summary>
    ''' Works like FormatNodeLabel but follows the element-lettering setting, so nodes and elements
    ''' can be labelled in different ways.
    ''' </summary>
    Public Function FormatElementLabel(ByVal a As Int64) As String
        If AppSettings.Current2.DrawModel_EleABCNumbering Then
            FormatElementLabel = CStr(a) + ResourceStrings.Lookup(-418952749) + AlphabetLabel.ToLetters(a) + ResourceStrings.Lookup(-418954372)
        Else
            FormatElementLabel = CStr(a)
        End If
    End Function
    ''' <summary>
    ''' Returns the letter form alone or the plain number, depending on the element-lettering
    ''' setting.
    ''' </summary>
    Public Function FormatElementNumber(ByVal a As Int64) As String
        If AppSettings.Current2.DrawModel_EleABCNumbering Then
            FormatElementNumber = AlphabetLabel.ToLetters(a)
        Else
            FormatElementNumber = CStr(a)
        End If
    End Function
    ''' <summary>
    ''' Copies any object graph through a BinaryFormatter round trip in memory, so arrays and nested
    ''' structures in the copy are independent of the source. CloneModel does not give this. Every
    ''' type in the graph must carry the Serializable attribute or Serialize throws, which is why
    ''' the model's structures are marked with it.
    ''' </summary>
    Function DeepCopy(Of T)(source As T) As T
        Dim T1 As T = Nothing
        Using Stream = New IO.MemoryStream
            Dim Binaryf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            Binaryf.Serialize(Stream, source)
            ' Serialize leaves the stream at its end, so it must be rewound or Deserialize starts
            ' reading past the data.
            Stream.Position = 0
            Dim T2 As T = DirectCast(Binaryf.Deserialize(Stream), T)
            T1 = T2
        End Using
        Return T1
    End Function

#End Region


#Region "Model/Analysis - Model Structure: " ' ---------------------------------------------------------------------------------------------------

    ''' <summary>
    ''' A whole model stored in parallel 0-based arrays. Node n is Node(n-1), with Constraint,
    ''' Spring and NodalLoad at the same index. Element e is Element(e-1), with ElementalLoad at the
    ''' same index. Elements hold 1-based node, material and section numbers. Any method that
    ''' removes or inserts items must keep these arrays the same length and renumber the references,
    ''' as DeleteNode does.
    ''' </summary>
    <Serializable>
    Public NotInheritable Class ModelStructure
        Public DefaultMaterial As Long
        Public DefaultSection As Long
        ''' <summary>
        ''' The unit set that most computations here pass to ValueInUnits. Stored values are raw
        ''' numbers, interpreted through this set.
        ''' </summary>
        Public Units As UnitsStructure
        Public Decimals As DecimalsStructure
        ''' <summary>
        ''' Node total returned by NodeCount. The four per-node arrays are expected to have this
        ''' many entries.
        ''' </summary>
        Private _NumNodes As Long
        Public Node() As NodeStructure
        ''' <summary>
        ''' Three DOFs per node, matching the factor 3 in DofIndex, NodeOfDof and
        ''' AddElementForcesToGlobal.
        ''' </summary>
        Public Const DOFsPerNode As Integer = 3
        ''' <summary>
        ''' Every editing method clears this flag. MaxAbsoluteForce and MaxAbsoluteMoment read
        ''' reactions only while it is True.
        ''' </summary>
        Public Analyzed As Boolean
        ''' <summary>
        ''' Acceleration components. In post-processing each one is multiplied by a material's
        ''' density and a section's area, giving a self-weight load per length that is added to the
        ''' element loads.
        ''' </summary>
        Public AccelerationX As QuantityStructure
        Public AccelerationY As QuantityStructure
        Public NumMATERIALS As Long
        Public NumSECTIONS As Long
        Public NumELEMENTS As Long
        Public Material() As MaterialStructure
        Public Section() As SectionStructure
        Public Element() As ElementStructure
        Public Constraint() As ConstraintStructure
        Public NodalLoad() As NodalLoadStructure
        Public ElementalLoad() As ElementalLoadStructure
        Public Spring() As SpringStructure
        ''' <summary>
        ''' The permutation helpers walk NumDOFs entries. RearrangeDofs sets UnknownDisplacementsNUM
        ''' to NumDOFs minus the number of restrained DOFs.
        ''' </summary>
        Public NumDOFs As Long
        Public UnknownDisplacementsNUM As Long
        Public StiffnessMAT As Matrix1
        Public StiffnessMATRearranged As Matrix1
        Public KffMAT As Matrix1
        Public KsfMAT As Matrix1
        Public EquivalentForcesVEC As Matrix1
        ''' <summary>
        ''' Column vector of 1-based DOF numbers, free DOFs first. RearrangeDofs writes it, and
        ''' PermuteVector and PermuteSquareMatrix use it as their order.
        ''' </summary>
        Public DOFsRearrangedOrderVEC As Matrix1
        ''' <summary>
        ''' Per-node displacements: X and Y translation in columns 0 and 1, rotation in column 2, as
        ''' ElementDisplacementAt reads them.
        ''' </summary>
        Public RESULTSNodesDisplacementsMAT As Matrix1
        Public RESULTSElementLocalForcesMAT As Matrix1
        ''' <summary>
        ''' Per-node reactions: X and Y in columns 0 and 1, moment in column 2.
        ''' </summary>
        Public RESULTSConstraintSpringReactionsMAT As Matrix1
        ''' <summary>
        ''' Element number handed to ElementPassResult, which can receive only a position.
        ''' </summary>
        Public PassElement As Integer

        Public Function NodeCount() As Long
            Return Me._NumNodes
        End Function
        ''' <summary>
        ''' Writes only when the value changes. The effect is the same as a plain assignment.
        ''' </summary>
        Public Sub SetNodeCount(ByVal Value As Long)
            If Value <> NodeCount() Then _NumNodes = Value
        End Sub

        ''' <summary>
        ''' Compares model inputs only: units, decimals, accelerations and counts, then per item the
        ''' GivenValues, element connectivity and hinges, constraints, springs and loads. Names,
        ''' DefaultMaterial, DefaultSection, Analyzed and all result matrices are ignored, so an
        ''' analysed model equals an unanalysed copy of it.
        ''' </summary>
        Public Shared Operator =(ByVal a As ModelStructure, ByVal b As ModelStructure) As Boolean
            If a.Units <> b.Units Then Return False
            If a.Decimals <> b.Decimals Then Return False
            If a.AccelerationX.GivenValue <> b.AccelerationX.GivenValue Then Return False
            If a.AccelerationY.GivenValue <> b.AccelerationY.GivenValue Then Return False
            ' Counts are compared before any loop, so the loops can index b with a's counts. Every
            ' array must already hold at least as many entries as its count.
            If a.NumMATERIALS <> b.NumMATERIALS OrElse a.NumSECTIONS <> b.NumSECTIONS OrElse a.NodeCount() <> b.NodeCount() OrElse a.NumELEMENTS <> b.NumELEMENTS Then Return False
            Dim i As Integer
            For i = 1 To CInt(a.NumMATERIALS)
                If a.Material(i - 1).d.GivenValue <> b.Material(i - 1).d.GivenValue Then Return False
                If a.Material(i - 1).E.GivenValue <> b.Material(i - 1).E.GivenValue Then Return False
            Next
            For i = 1 To CInt(a.NumSECTIONS)
                If a.Section(i - 1).Area.GivenValue <> b.Section(i - 1).Area.GivenValue Then Return False
                If a.Section(i - 1).I.GivenValue <> b.Section(i - 1).I.GivenValue Then Return False
            Next
            For i = 1 To CInt(a.NodeCount())
                If a.Node(i - 1).X.GivenValue <> b.Node(i - 1).X.GivenValue Then Return False
                If a.Node(i - 1).Y.GivenValue <> b.Node(i - 1).Y.GivenValue Then Return False
            Next
            For i = 1 To CInt(a.NumELEMENTS)
                If a.Element(i - 1).Material <> b.Element(i - 1).Material Then Return False
                If a.Element(i - 1).Section <> b.Element(i - 1).Section Then Return False
                If a.Element(i - 1).NodeI <> b.Element(i - 1).NodeI Then Return False
                If a.Element(i - 1).NodeJ <> b.Element(i - 1).NodeJ Then Return False
                If a.Element(i - 1).HingeI <> b.Element(i - 1).HingeI Then Return False
                If a.Element(i - 1).HingeJ <> b.Element(i - 1).HingeJ Then Return False
            Next
            ' These three loops use NodeCount because NodalLoad, Constraint and Spring are
            ' per-node arrays. ElementalLoad follows NumELEMENTS instead.
            For i = 1 To CInt(a.NodeCount())
                If a.NodalLoad(i - 1).FX.GivenValue <> b.NodalLoad(i - 1).FX.GivenValue Then Return False
                If a.NodalLoad(i - 1).FY.GivenValue <> b.NodalLoad(i - 1).FY.GivenValue Then Return False
                If a.NodalLoad(i - 1).MZ.GivenValue <> b.NodalLoad(i - 1).MZ.GivenValue Then Return False
            Next
            For i = 1 To CInt(a.NodeCount())
                If a.Constraint(i - 1).DXCon <> b.Constraint(i - 1).DXCon Then Return False
                If a.Constraint(i - 1).DYCon <> b.Constraint(i - 1).DYCon Then Return False
                If a.Constraint(i - 1).RZCon <> b.Constraint(i - 1).RZCon Then Return False
            Next
            For i = 1 To CInt(a.NodeCount())
                If a.Spring(i - 1).KXStif.GivenValue <> b.Spring(i - 1).KXStif.GivenValue Then Return False
                If a.Spring(i - 1).KYStif.GivenValue <> b.Spring(i - 1).KYStif.GivenValue Then Return False
                If a.Spring(i - 1).KZStif.GivenValue <> b.Spring(i - 1).KZStif.GivenValue Then Return False
            Next
            For i = 1 To CInt(a.NumELEMENTS)
                If a.ElementalLoad(i - 1).fXi.GivenValue <> b.ElementalLoad(i - 1).fXi.GivenValue Then Return False
                If a.ElementalLoad(i - 1).fXj.GivenValue <> b.ElementalLoad(i - 1).fXj.GivenValue Then Return False
                If a.ElementalLoad(i - 1).fYi.GivenValue <> b.ElementalLoad(i - 1).fYi.GivenValue Then Return False
                If a.ElementalLoad(i - 1).fYj.GivenValue <> b.ElementalLoad(i - 1).fYj.GivenValue Then Return False
            Next
            Return True
        End Operator
        Public Shared Operator <>(ByVal a As ModelStructure, ByVal b As ModelStructure) As Boolean
            If a = b Then Return False Else Return True
        End Operator

        ''' <summary>
        ''' The node number is 1-based. Values go straight into GivenValue, in whatever units the
        ''' caller uses, with no conversion.
        ''' </summary>
        Public Sub SetNodalLoad(ByVal NodeNum As Long, ByVal LoadFX As Double, ByVal LoadFY As Double, ByVal LoadMZ As Double)
            NodalLoad(NodeNum - 1).FX.GivenValue = LoadFX
            NodalLoad(NodeNum - 1).FY.GivenValue = LoadFY
            NodalLoad(NodeNum - 1).MZ.GivenValue = LoadMZ
            Analyzed = False
        End Sub
        Public Sub SetElementalLoad(ByVal ElementNum As Integer, ByVal LoadXi As Double, ByVal LoadXj As Double, ByVal LoadYi As Double, ByVal LoadYj As Double)
            ElementalLoad(ElementNum - 1).fXi.GivenValue = LoadXi
            ElementalLoad(ElementNum - 1).fXj.GivenValue = LoadXj
            ElementalLoad(ElementNum - 1).fYi.GivenValue = LoadYi
            ElementalLoad(ElementNum - 1).fYj.GivenValue = LoadYj
            Analyzed = False
        End Sub
        ''' <summary>
        ''' Returns the model to the state that IsEmpty reports as empty: EmptyUnits,
        ''' DefaultDecimals, zero accelerations and counts, and Nothing in every input array. Result
        ''' matrices and DOF data are left as they were.
        ''' </summary>
        Public Sub Reset()
            Units = EmptyUnits
            Decimals = DefaultDecimals
            AccelerationX.GivenValue = 0
            AccelerationY.GivenValue = 0
            NumMATERIALS = 0
            NumSECTIONS = 0
            SetNodeCount(0)
            NumELEMENTS = 0
            Material = Nothing
            Section = Nothing
            Node = Nothing
            Element = Nothing
            Constraint = Nothing
            NodalLoad = Nothing
            ElementalLoad = Nothing
            Spring = Nothing
            Analyzed = False
        End Sub
        ''' <summary>
        ''' Removes a node and every element attached to it, closes the gap in the per-node arrays
        ''' and renumbers element ends above it. With AskUser the user is asked once, at the first
        ''' attached element found, and Cancel leaves the model untouched.
        ''' </summary>
        Public Sub DeleteNode(ByVal NodeNum As Long, ByVal AskUser As Boolean)
            Dim Answer As MsgBoxResult
            Dim i, j As Long
            Dim k As Integer
            Dim Removed As Boolean
            If AskUser Then
                Dim n As Long
                For n = 1 To NumELEMENTS
                    If Element(n - 1).NodeI = NodeNum Or Element(n - 1).NodeJ = NodeNum Then
                        Answer = MsgBox(ResourceStrings.Lookup(-419017074), MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, Assembly.GetExecutingAssembly().GetName().Name)
                        If Answer = MsgBoxResult.Cancel Then Exit Sub
                        If Answer = MsgBoxResult.Ok Then Exit For
                    End If
                Next
            End If
            ' Attached elements are deleted only after OK or when no prompt is wanted. If AskUser
            ' is set and no element touches the node, Answer keeps its default and no deletion is
            ' tried, since there is nothing to delete. The node itself is still removed.
            If Not AskUser Or Answer = MsgBoxResult.Ok Then
                ' The scan restarts after each deletion because DeleteElement shifts later
                ' elements down one slot. Continuing the For loop instead would skip the element
                ' that moved into slot k and would walk past the reduced count.
                Do
                    Removed = False
                    For k = 1 To CInt(NumELEMENTS)
                        If Element(k - 1).NodeI = NodeNum Or Element(k - 1).NodeJ = NodeNum Then
                            DeleteElement(k)
                            Removed = True
                            Exit For
                        End If
                    Next
                Loop While Removed
            End If
            ' Shifts each later node's coordinates, constraint flags, springs and loads one slot
            ' down, overwriting the deleted node.
            For i = NodeNum + 1 To NodeCount()
                Node(i - 2).X.GivenValue = Node(i - 1).X.GivenValue
                Node(i - 2).Y.GivenValue = Node(i - 1).Y.GivenValue
                Constraint(i - 2).DXCon = Constraint(i - 1).DXCon
                Constraint(i - 2).DYCon = Constraint(i - 1).DYCon
                Constraint(i - 2).RZCon = Constraint(i - 1).RZCon
                Spring(i - 2).KXStif.GivenValue = Spring(i - 1).KXStif.GivenValue
                Spring(i - 2).KYStif.GivenValue = Spring(i - 1).KYStif.GivenValue
                Spring(i - 2).KZStif.GivenValue = Spring(i - 1).KZStif.GivenValue
                NodalLoad(i - 2).FX.GivenValue = NodalLoad(i - 1).FX.GivenValue
                NodalLoad(i - 2).FY.GivenValue = NodalLoad(i - 1).FY.GivenValue
                NodalLoad(i - 2).MZ.GivenValue = NodalLoad(i - 1).MZ.GivenValue
            Next
            ' NodeCount still returns the old count here, so NodeCount − 2 is the new last index.
            ' With 5 nodes, the arrays keep indices 0 to 3.
            ReDim Preserve Node(NodeCount() - 2)
            ReDim Preserve Constraint(NodeCount() - 2)
            ReDim Preserve Spring(NodeCount() - 2)
            ReDim Preserve NodalLoad(NodeCount() - 2)
            ' By now no element refers to the deleted node: attached elements were either removed
            ' or the method returned on Cancel. Every reference above the deleted number drops by
            ' one, so deleting node 3 of 5 turns an element 4–5 into 3–4.
            For j = 1 To NumELEMENTS
                If Element(j - 1).NodeI > NodeNum Then Element(j - 1).NodeI -= 1
                If Element(j - 1).NodeJ > NodeNum Then Element(j - 1).NodeJ -= 1
            Next
            SetNodeCount(NodeCount() - 1)
            Analyzed = False
        End Sub
        ''' <summary>
        ''' Deletes a set of nodes given in any order, possibly with repeats. Duplicates are
        ''' dropped, then the numbers are deleted from highest to lowest without prompting. An empty
        ''' array deletes nothing, because Count stays at −1.
        ''' </summary>
        Public Sub DeleteNodes(ByVal NodeNums() As Long)
            Dim Unique() As Long
            Dim i, Count, k As Long
            Dim n As Long = NodeNums.Length
            ReDim Unique(0)
            Count = -1
            For i = 1 To n
                If Not Unique.Contains(NodeNums(i - 1)) Then
                    Count += 1
                    ReDim Preserve Unique(Count)
                    Unique(Count) = NodeNums(i - 1)
                End If
            Next
            ' Highest first, because deleting a node renumbers only the higher nodes, and those
            ' are already gone. For {2, 5}, deleting 5 then 2 is correct. Deleting 2 first would
            ' turn the old node 5 into node 4, and the later call would remove the wrong node.
            Array.Sort(Unique)
            Array.Reverse(Unique)
            For k = 1 To Count + 1
                DeleteNode(Unique(k - 1), False)
            Next
        End Sub
        ''' <summary>
        ''' Removes one element by shifting later elements and their loads down one slot and
        ''' shrinking both arrays. Its nodes stay in the model, possibly with no element attached.
        ''' </summary>
        Public Sub DeleteElement(ByVal ElementNum As Long)
            Dim i As Long
            For i = ElementNum + 1 To NumELEMENTS
                Element(i - 2).NodeI = Element(i - 1).NodeI
                Element(i - 2).NodeJ = Element(i - 1).NodeJ
                Element(i - 2).Material = Element(i - 1).Material
                Element(i - 2).Section = Element(i - 1).Section
                Element(i - 2).HingeI = Element(i - 1).HingeI
                Element(i - 2).HingeJ = Element(i - 1).HingeJ
                ElementalLoad(i - 2).fXi.GivenValue = ElementalLoad(i - 1).fXi.GivenValue
                ElementalLoad(i - 2).fXj.GivenValue = ElementalLoad(i - 1).fXj.GivenValue
                ElementalLoad(i - 2).fYi.GivenValue = ElementalLoad(i - 1).fYi.GivenValue
                ElementalLoad(i - 2).fYj.GivenValue = ElementalLoad(i - 1).fYj.GivenValue
            Next
            ReDim Preserve ElementalLoad(NumELEMENTS - 2)
            ReDim Preserve Element(NumELEMENTS - 2)
            NumELEMENTS -= 1
            Analyzed = False
        End Sub
        ''' <summary>
        ''' Zeroes the three load values of a 1-based node. HasNodalLoad and CountLoadedNodes stop
        ''' counting it afterwards.
        ''' </summary>
        Public Sub ClearNodalLoad(ByVal NodeNum As Long)
            NodalLoad(NodeNum - 1).FX.GivenValue = 0
            NodalLoad(NodeNum - 1).FY.GivenValue = 0
            NodalLoad(NodeNum - 1).MZ.GivenValue = 0
            Analyzed = False
        End Sub
        ''' <summary>
        ''' Zeroes the four end intensities of a 1-based element. Self-weight from the accelerations
        ''' still applies in post-processing.
        ''' </summary>
        Public Sub ClearElementalLoad(ByVal ElementNum As Long)
            ElementalLoad(ElementNum - 1).fXi.GivenValue = 0
            ElementalLoad(ElementNum - 1).fXj.GivenValue = 0
            ElementalLoad(ElementNum - 1).fYi.GivenValue = 0
            ElementalLoad(ElementNum - 1).fYj.GivenValue = 0
            Analyzed = False
        End Sub
        ''' <summary>
        ''' Reverses the element's direction by swapping its end nodes and swapping the hinge flags
        ''' with them, so each hinge stays at the same physical node. The element's distributed load
        ''' values are left as stored.
        ''' </summary>
        Public Sub FlipElement(ByVal ElementNum As Long)
            Dim OldNodeI As Long = Element(ElementNum - 1).NodeI
            Dim OldNodeJ As Long = Element(ElementNum - 1).NodeJ
            Dim OldHingeI As Boolean = Element(ElementNum - 1).HingeI
            Dim OldHingeJ As Boolean = Element(ElementNum - 1).HingeJ
            Element(ElementNum - 1).NodeI = OldNodeJ
            Element(ElementNum - 1).NodeJ = OldNodeI
            Element(ElementNum - 1).HingeI = OldHingeJ
            Element(ElementNum - 1).HingeJ = OldHingeI
            Analyzed = False
        End Sub
        ''' <summary>
        ''' Splits one element into Parts equal pieces. It adds Parts − 1 nodes on the straight line
        ''' between the element's ends and Parts − 1 new elements, with linearly interpolated loads.
        ''' Parts = 1 does nothing. Example with N nodes and Parts = 3 on an element from (0, 0) to
        ''' (6, 0): node N+1 goes at (2, 0) and N+2 at (4, 0). The original element becomes I–(N+1),
        ''' and the new elements are (N+1)–(N+2) and (N+2)–J.
        ''' </summary>
        Public Sub SubdivideElement(ByVal ElementNum As Long, ByVal Parts As Integer)
            If Parts <> 1 Then
                Dim c As Integer
                Dim NewCount As Integer = Parts - 1
                Dim LoadXi, LoadYi As Double
                Dim i, k As Integer
                Dim EndNode As Long
                Dim LoadXj, LoadYj As Double
                Dim StartNode As Long = Element(ElementNum - 1).NodeI
                EndNode = Element(ElementNum - 1).NodeJ
                Dim XI As Double = Node(StartNode - 1).X.GivenValue
                Dim YI As Double = Node(StartNode - 1).Y.GivenValue
                Dim XJ As Double = Node(EndNode - 1).X.GivenValue
                Dim YJ As Double = Node(EndNode - 1).Y.GivenValue
                LoadXi = ElementalLoad(ElementNum - 1).fXi.GivenValue
                LoadYi = ElementalLoad(ElementNum - 1).fYi.GivenValue
                LoadXj = ElementalLoad(ElementNum - 1).fXj.GivenValue
                LoadYj = ElementalLoad(ElementNum - 1).fYj.GivenValue
                Dim EndHinge As Boolean
                ' Arrays grow before the counts change. New slots take default values, so new
                ' nodes start with no load, spring or constraint, and new elements with no hinges.
                ReDim Preserve Node(NodeCount() - 1 + NewCount)
                ReDim Preserve NodalLoad(NodeCount() - 1 + NewCount)
                ReDim Preserve Spring(NodeCount() - 1 + NewCount)
                ReDim Preserve Constraint(NodeCount() - 1 + NewCount)
                ReDim Preserve Element(NumELEMENTS - 1 + NewCount)
                ReDim Preserve ElementalLoad(NumELEMENTS - 1 + NewCount)
                For i = 1 To NewCount
                    Node(NodeCount() - 1 + i).X.GivenValue = XI + (XJ - XI) / Parts * i
                    Node(NodeCount() - 1 + i).Y.GivenValue = YI + (YJ - YI) / Parts * i
                Next
                EndHinge = Element(ElementNum - 1).HingeJ
                Element(ElementNum - 1).NodeJ = NodeCount() + 1
                Element(ElementNum - 1).HingeJ = False
                ' Each piece carries the straight-line load between its own ends. With fY of 0 at
                ' I, 6 at J and Parts = 3, the pieces get 0–2, 2–4 and 4–6.
                ElementalLoad(ElementNum - 1).fXi.GivenValue = LoadXi
                ElementalLoad(ElementNum - 1).fXj.GivenValue = LoadXi + (LoadXj - LoadXi) / Parts
                ElementalLoad(ElementNum - 1).fYi.GivenValue = LoadYi
                ElementalLoad(ElementNum - 1).fYj.GivenValue = LoadYi + (LoadYj - LoadYi) / Parts
                ' New elements copy the material and section. New piece c spans the load fractions
                ' c/Parts to (c+1)/Parts of the original element.
                For c = 1 To NewCount
                    Element(NumELEMENTS - 1 + c).Material = Element(ElementNum - 1).Material
                    Element(NumELEMENTS - 1 + c).Section = Element(ElementNum - 1).Section
                    ElementalLoad(NumELEMENTS - 1 + c).fXi.GivenValue = LoadXi + (LoadXj - LoadXi) / Parts * c
                    ElementalLoad(NumELEMENTS - 1 + c).fXj.GivenValue = LoadXi + (LoadXj - LoadXi) / Parts * (c + 1)
                    ElementalLoad(NumELEMENTS - 1 + c).fYi.GivenValue = LoadYi + (LoadYj - LoadYi) / Parts * c
                    ElementalLoad(NumELEMENTS - 1 + c).fYj.GivenValue = LoadYi + (LoadYj - LoadYi) / Parts * (c + 1)
                Next
                ' Chains the inner pieces node to node. The last piece is set separately because
                ' it must end at the original J node.
                For k = 1 To NewCount - 1
                    Element(NumELEMENTS - 1 + k).NodeI = NodeCount() + k
                    Element(NumELEMENTS - 1 + k).NodeJ = NodeCount() + k + 1
                Next
                Element(NumELEMENTS - 1 + NewCount).NodeI = NodeCount() + NewCount
                Element(NumELEMENTS - 1 + NewCount).NodeJ = EndNode
                Element(NumELEMENTS - 1 + NewCount).HingeJ = EndHinge
                ' The counts are raised last because every index above is computed from the old
                ' counts.
                SetNodeCount(NodeCount() + NewCount)
                NumELEMENTS += NewCount
                Analyzed = False
            End If
        End Sub
        ''' <summary>
        ''' Returns the 1-based number of the first node within Tolerance of Point, or 0 when no
        ''' node is. Distances use raw GivenValues, so Point must be in the same raw coordinates.
        ''' </summary>
        Public Function FindNodeAt(ByVal Point As TwoDPoint, ByVal Tolerance As Double) As Long
            Dim i, j As Long
            Dim Found As Boolean = False
            Dim FoundNode As Long
            ' A zero tolerance asks for exact equality of both coordinates instead of a distance
            ' test.
            If Tolerance = 0 Then
                For i = 1 To NodeCount()
                    If Node(i - 1).X.GivenValue = Point.X AndAlso Node(i - 1).Y.GivenValue = Point.Y Then
                        Found = True
                        FoundNode = i
                        Exit For
                    End If
                Next
            Else
                For j = 1 To NodeCount()
                    ' Straight-line distance: a node at (3, 4) matches Point (0, 0) for any
                    ' Tolerance of 5 or more.
                    If Math.Sqrt((Node(j - 1).X.GivenValue - Point.X) ^ 2 + (Node(j - 1).Y.GivenValue - Point.Y) ^ 2) <= Tolerance Then
                        Found = True
                        FoundNode = j
                        Exit For
                    End If
                Next
            End If
            If Not Found Then Return 0 Else Return FoundNode
        End Function
        ''' <summary>
        ''' Computes the element length from its end coordinates, converted with CurrentModel.Units,
        ''' using Pythagoras. Ends at (0, 0) and (3, 4) give 5.
        ''' </summary>
        Public Function ElementLength(ByVal ElementNum As Long) As Double
            Dim StartNode As Long = Element(ElementNum - 1).NodeI
            Dim EndNode As Long = Element(ElementNum - 1).NodeJ
            Dim XI As Double = Node(StartNode - 1).X.ValueInUnits(QuantityKind.Coordinates, CurrentModel.Units)
            Dim YI As Double = Node(StartNode - 1).Y.ValueInUnits(QuantityKind.Coordinates, CurrentModel.Units)
            Dim XJ As Double = Node(EndNode - 1).X.ValueInUnits(QuantityKind.Coordinates, CurrentModel.Units)
            Dim YJ As Double = Node(EndNode - 1).Y.ValueInUnits(QuantityKind.Coordinates, CurrentModel.Units)
            Return Math.Sqrt((XI - XJ) ^ 2 + (YI - YJ) ^ 2)
        End Function
        ''' <summary>
        ''' Passes ElementLength through UnitConversion.ConvertToBase with the Length1 kind and
        ''' CurrentModel's units.
        ''' </summary>
        Public Function ElementLengthDisplay(ByVal ElementNum As Long) As Double
            Return UnitConversion.ConvertToBase(ElementLength(ElementNum), QuantityKind.Length1, CurrentModel.Units)
        End Function
        ''' <summary>
        ''' The same distance as ElementLength, but on raw GivenValues with no unit conversion.
        ''' </summary>
        Public Function ElementLengthRaw(ByVal ElementNum As Long) As Double
            Dim StartNode As Long = Element(ElementNum - 1).NodeI
            Dim EndNode As Long = Element(ElementNum - 1).NodeJ
            Dim XI As Double = Node(StartNode - 1).X.GivenValue
            Dim YI As Double = Node(StartNode - 1).Y.GivenValue
            Dim XJ As Double = Node(EndNode - 1).X.GivenValue
            Dim YJ As Double = Node(EndNode - 1).Y.GivenValue
            Return Math.Sqrt((XI - XJ) ^ 2 + (YI - YJ) ^ 2)
        End Function
        Public Function ElementChordLength(ByVal ElementNum As Long) As Double
            Dim StartNode As Long = Element(ElementNum - 1).NodeI
            Dim EndNode As Long = Element(ElementNum - 1).NodeJ
            Dim XI As Double = Node(StartNode - 1).X.GivenValue
            Dim YI As Double = Node(StartNode - 1).Y.GivenValue
            Dim XJ As Double = Node(EndNode - 1).X.GivenValue
            Dim YJ As Double = Node(EndNode - 1).Y.GivenValue
            Dim Direction As New Geometry2.Vector2(XJ - XI, YJ - YI)
            Return Direction.Angle()
        End Function
        ''' <summary>
        ''' Passes the angle from ElementChordLength through ConvertToBase with the Angle kind.
        ''' </summary>
        Public Function ElementChordLengthDisplay(ByVal ElementNum As Long) As Double
            Return UnitConversion.ConvertToBase(ElementChordLength(ElementNum), QuantityKind.Angle, CurrentModel.Units)
        End Function
        ''' <summary>
        ''' Returns {lower-left, upper-right} corners of CurrentModel's raw node coordinates. The
        ''' scan starts from the first node, so the model must have at least one node. With exactly
        ''' one node, both corners are that node.
        ''' </summary>
        Public Function BoundingBoxCorners() As TwoDPoint()
            Dim i As Long
            Dim MinX, MaxX, MinY, MaxY As Double
            Dim Corners(1) As TwoDPoint
            MinX = CurrentModel.Node(0).X.GivenValue
            MinY = CurrentModel.Node(0).Y.GivenValue
            MaxX = CurrentModel.Node(0).X.GivenValue
            MaxY = CurrentModel.Node(0).Y.GivenValue
            For i = 2 To CurrentModel.NodeCount()
                If CurrentModel.Node(i - 1).X.GivenValue < MinX Then MinX = CurrentModel.Node(i - 1).X.GivenValue
                If CurrentModel.Node(i - 1).X.GivenValue > MaxX Then MaxX = CurrentModel.Node(i - 1).X.GivenValue
                If CurrentModel.Node(i - 1).Y.GivenValue < MinY Then MinY = CurrentModel.Node(i - 1).Y.GivenValue
                If CurrentModel.Node(i - 1).Y.GivenValue > MaxY Then MaxY = CurrentModel.Node(i - 1).Y.GivenValue
            Next
            Dim MinCorner As TwoDPoint
            MinCorner.X = MinX
            MinCorner.Y = MinY
            Dim MaxCorner As TwoDPoint
            MaxCorner.X = MaxX
            MaxCorner.Y = MaxY
            Corners(0) = MinCorner
            Corners(1) = MaxCorner
            Return Corners
        End Function
        ''' <summary>
        ''' MemberwiseClone copies fields only, so the copy shares every array with the original.
        ''' Editing a node's coordinates in one shows in the other. Use DeepCopy for independent
        ''' data.
        ''' </summary>
        Public Function CloneModel() As ModelStructure
            Return DirectCast(MemberwiseClone(), ModelStructure)
        End Function
        ''' <summary>
        ''' Counts CurrentModel's elements that have either end at NodeNum. An element counts once
        ''' even when both of its ends match. NodeNum is an Object, so the comparison is resolved at
        ''' run time.
        ''' </summary>
        Public Function CountElementsAtNode(ByVal NodeNum As Object) As Long
            Dim Count As Integer = 0
            Dim i As Long
            For i = 1 To CurrentModel.NumELEMENTS
                If CurrentModel.Element(i - 1).NodeI = NodeNum OrElse CurrentModel.Element(i - 1).NodeJ = NodeNum Then
                    Count += 1
                End If
            Next
            Return Count
        End Function
        ''' <summary>
        ''' Counts hinged element ends at NodeNum in CurrentModel. Each end is tested on its own,
        ''' and every matching hinged end adds one.
        ''' </summary>
        Public Function CountHingesAtNode(ByVal NodeNum As Object) As Long
            Dim Count As Integer = 0
            Dim i As Long
            For i = 1 To CurrentModel.NumELEMENTS
                If CurrentModel.Element(i - 1).NodeI = NodeNum AndAlso CurrentModel.Element(i - 1).HingeI Then
                    Count += 1
                End If
                If CurrentModel.Element(i - 1).NodeJ = NodeNum AndAlso CurrentModel.Element(i - 1).HingeJ Then
                    Count += 1
                End If
            Next
            Return Count
        End Function
        ''' <summary>
        ''' True when Units equals EmptyUnits field by field.
        ''' </summary>
        Public Function UsesBaseUnits() As Boolean
            If Units = EmptyUnits Then Return True Else Return False
        End Function
        ''' <summary>
        ''' Counts nodes with any nonzero load component. A load set back to zero stops counting.
        ''' </summary>
        Public Function CountLoadedNodes() As Long
            Dim Count As Long = 0
            Dim i As Long
            For i = 0 To NodeCount() - 1
                If NodalLoad(i).FX.GivenValue <> 0 OrElse NodalLoad(i).FY.GivenValue <> 0 OrElse NodalLoad(i).MZ.GivenValue <> 0 Then
                    Count += 1
                End If
            Next
            Return Count
        End Function
        ''' <summary>
        ''' Counts elements with any nonzero end intensity, ignoring self-weight. The count is
        ''' returned boxed as an Object.
        ''' </summary>
        Public Function CountLoadedElements() As Object
            Dim Count As Long = 0
            Dim i As Long
            For i = 0 To NumELEMENTS - 1
                If ElementalLoad(i).fXi.GivenValue <> 0 OrElse ElementalLoad(i).fXj.GivenValue <> 0 OrElse ElementalLoad(i).fYi.GivenValue <> 0 OrElse ElementalLoad(i).fYj.GivenValue <> 0 Then
                    Count += 1
                End If
            Next
            Return Count
        End Function
        ''' <summary>
        ''' Counts nodes with at least one restrained direction.
        ''' </summary>
        Public Function CountConstrainedNodes() As Object
            Dim Count As Long = 0
            Dim i As Integer
            For i = 0 To CInt(NodeCount() - 1)
                If Constraint(i).DXCon OrElse Constraint(i).DYCon OrElse Constraint(i).RZCon Then
                    Count += 1
                End If
            Next
            Return Count
        End Function
        ''' <summary>
        ''' Counts nodes with any nonzero spring stiffness.
        ''' </summary>
        Public Function CountSprungNodes() As Object
            Dim Count As Long = 0
            Dim i As Integer
            For i = 0 To CInt(NodeCount() - 1)
                If Spring(i).KXStif.GivenValue <> 0 OrElse Spring(i).KYStif.GivenValue <> 0 OrElse Spring(i).KZStif.GivenValue <> 0 Then
                    Count += 1
                End If
            Next
            Return Count
        End Function
        ''' <summary>
        ''' True if any element uses the 1-based material number. Callers can check this before
        ''' removing a material.
        ''' </summary>
        Public Function UsesMaterial(ByVal MaterialNum As Integer) As Boolean
            Dim i As Integer
            For i = 1 To CInt(NumELEMENTS)
                If Element(i - 1).Material = MaterialNum Then Return True
            Next
            Return False
        End Function
        ''' <summary>
        ''' True if any element uses the 1-based section number.
        ''' </summary>
        Public Function UsesSection(ByVal SectionNum As Integer) As Boolean
            Dim i As Integer
            For i = 1 To CInt(NumELEMENTS)
                If Element(i - 1).Section = SectionNum Then Return True
            Next
            Return False
        End Function
        ''' <summary>
        ''' True if the 1-based node restrains X, Y or rotation.
        ''' </summary>
        Public Function IsNodeConstrained(ByVal NodeNum As Long) As Boolean
            If Constraint(NodeNum - 1).DXCon OrElse Constraint(NodeNum - 1).DYCon OrElse Constraint(NodeNum - 1).RZCon Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' True if the node has any nonzero spring stiffness.
        ''' </summary>
        Public Function HasSpring(ByVal NodeNum As Long) As Boolean
            If Spring(NodeNum - 1).KXStif.GivenValue <> 0 OrElse Spring(NodeNum - 1).KYStif.GivenValue <> 0 OrElse Spring(NodeNum - 1).KZStif.GivenValue <> 0 Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' True if any element starts or ends at the node. The loop stops at the first match.
        ''' </summary>
        Public Function IsNodeConnected(ByVal NodeNum As Long) As Boolean
            Dim i As Integer
            For i = 1 To CInt(NumELEMENTS)
                If Element(i - 1).NodeI = NodeNum Or Element(i - 1).NodeJ = NodeNum Then Return True
            Next
            Return False
        End Function
        ''' <summary>
        ''' True if any of FX, FY or MZ is nonzero.
        ''' </summary>
        Public Function HasNodalLoad(ByVal NodeNum As Long) As Boolean
            If NodalLoad(NodeNum - 1).FX.GivenValue <> 0 OrElse NodalLoad(NodeNum - 1).FY.GivenValue <> 0 OrElse NodalLoad(NodeNum - 1).MZ.GivenValue <> 0 Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' True if any of the four end intensities is nonzero.
        ''' </summary>
        Public Function HasElementalLoad(ByVal ElementNum As Long) As Boolean
            If ElementalLoad(ElementNum - 1).fXi.GivenValue <> 0 OrElse ElementalLoad(ElementNum - 1).fXj.GivenValue <> 0 OrElse ElementalLoad(ElementNum - 1).fYi.GivenValue <> 0 OrElse ElementalLoad(ElementNum - 1).fYj.GivenValue <> 0 Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' True only for the state that Reset produces: zero accelerations and counts, EmptyUnits,
        ''' and decimals equal to DefaultDecimals. Array contents are not checked.
        ''' </summary>
        Public Function IsEmpty() As Boolean
            If AccelerationX.GivenValue = 0 AndAlso AccelerationY.GivenValue = 0 AndAlso NumMATERIALS = 0 AndAlso NumSECTIONS = 0 AndAlso NodeCount() = 0 AndAlso NumELEMENTS = 0 AndAlso Units = EmptyUnits AndAlso Decimals = DefaultDecimals Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Finds where the element's combined axial distributed load changes sign, as a distance
        ''' from node I, or NaN when it does not change sign within 0..L. The end loads are rotated
        ''' into the element's direction, and the linear variation between them is solved for zero.
        ''' MaxElementForces evaluates the axial force there, in addition to the two ends.
        ''' </summary>
        Public Function FindElementXCrossing(ByVal ElementNum As Long) As Double
            Dim L, Rho, SecArea, Result, StartValue, x As Double
            Dim StartNode As Long = Element(ElementNum - 1).NodeI
            Dim EndNode As Long = Element(ElementNum - 1).NodeJ
            Dim Angle As Single
            Dim EndValue, qXi, qXj, qYi, qYj As Double
            Dim LocalStart, StartLoad As TwoDPoint
            Dim P1 As New PointF(CSng(Node(StartNode - 1).X.ValueInUnits(QuantityKind.Coordinates, Units)), CSng(Node(StartNode - 1).Y.ValueInUnits(QuantityKind.Coordinates, Units)))
            Dim P2 As New PointF(CSng(Node(EndNode - 1).X.ValueInUnits(QuantityKind.Coordinates, Units)), CSng(Node(EndNode - 1).Y.ValueInUnits(QuantityKind.Coordinates, Units)))
            L = ElementLength(ElementNum)
            Rho = Material(Element(ElementNum - 1).Material - 1).d.ValueInUnits(QuantityKind.Density, Units)
            SecArea = Section(Element(ElementNum - 1).Section - 1).Area.ValueInUnits(QuantityKind.Area, Units)
            ' Each end intensity adds self-weight per length, density × area × acceleration, in
            ' the model's units. The same sum appears in the other post-processing methods.
            qXi = ElementalLoad(ElementNum - 1).fXi.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationX.ValueInUnits(QuantityKind.Acceleration, Units)
            qXj = ElementalLoad(ElementNum - 1).fXj.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationX.ValueInUnits(QuantityKind.Acceleration, Units)
            qYi = ElementalLoad(ElementNum - 1).fYi.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationY.ValueInUnits(QuantityKind.Acceleration, Units)
            qYj = ElementalLoad(ElementNum - 1).fYj.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationY.ValueInUnits(QuantityKind.Acceleration, Units)
            Dim Direction As New Geometry2.Vector2(P2.X - P1.X, P2.Y - P1.Y)
            ' The angle is narrowed to Single here, as in the other methods that call Rotate.
            Angle = CSng(Direction.Angle())
            StartLoad = New TwoDPoint(qXi, qYi)
            Dim EndLoad As New TwoDPoint(qXj, qYj)
            ' Rotate with the negated element angle. The X component of the result is taken as the
            ' load along the element.
            LocalStart = Rotate(StartLoad, -Angle)
            Dim LocalEnd As TwoDPoint = Rotate(EndLoad, -Angle)
            StartValue = LocalStart.X
            EndValue = LocalEnd.X
            ' Equal end values, including both zero, mean a constant load with no single crossing.
            If EndValue = StartValue Then
                Result = Double.NaN
            Else
                ' Linear interpolation to zero: start −2, end 6 and L 8 give x = 2 / 8 × 8 = 2.
                ' Start 2, end 6 gives x = −2, which is outside the element, so the result is NaN.
                x = -StartValue / (EndValue - StartValue) * L
                If x < 0 OrElse x > L Then
                    Result = Double.NaN
                Else
                    Result = x
                End If
            End If
            Return Result
        End Function
        ''' <summary>
        ''' Same approach as FindElementXCrossing, applied to the transverse (Y) component after
        ''' rotation.
        ''' </summary>
        Public Function FindElementYCrossing(ByVal ElementNum As Long) As Double
            Dim L, Rho, SecArea, Result, StartValue, x As Double
            Dim StartNode As Long = Element(ElementNum - 1).NodeI
            Dim EndNode As Long = Element(ElementNum - 1).NodeJ
            Dim qXi, qXj, qYi, qYj As Double
            Dim Angle As Single
            Dim EndValue As Double
            Dim LocalStart, StartLoad As TwoDPoint
            Dim P1 As New PointF(CSng(Node(StartNode - 1).X.ValueInUnits(QuantityKind.Coordinates, Units)), CSng(Node(StartNode - 1).Y.ValueInUnits(QuantityKind.Coordinates, Units)))
            Dim P2 As New PointF(CSng(Node(EndNode - 1).X.ValueInUnits(QuantityKind.Coordinates, Units)), CSng(Node(EndNode - 1).Y.ValueInUnits(QuantityKind.Coordinates, Units)))
            L = ElementLength(ElementNum)
            Rho = Material(Element(ElementNum - 1).Material - 1).d.ValueInUnits(QuantityKind.Density, Units)
            SecArea = Section(Element(ElementNum - 1).Section - 1).Area.ValueInUnits(QuantityKind.Area, Units)
            qXi = ElementalLoad(ElementNum - 1).fXi.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationX.ValueInUnits(QuantityKind.Acceleration, Units)
            qXj = ElementalLoad(ElementNum - 1).fXj.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationX.ValueInUnits(QuantityKind.Acceleration, Units)
            qYi = ElementalLoad(ElementNum - 1).fYi.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationY.ValueInUnits(QuantityKind.Acceleration, Units)
            qYj = ElementalLoad(ElementNum - 1).fYj.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationY.ValueInUnits(QuantityKind.Acceleration, Units)
            Dim Direction As New Geometry2.Vector2(P2.X - P1.X, P2.Y - P1.Y)
            Angle = CSng(Direction.Angle())
            ' Returns NaN at once when all four combined end loads are zero.
            If qXi = 0 Then
                If qXj = 0 AndAlso qYi = 0 AndAlso qYj = 0 Then Return Double.NaN
            End If
            StartLoad = New TwoDPoint(qXi, qYi)
            Dim EndLoad As New TwoDPoint(qXj, qYj)
            LocalStart = Rotate(StartLoad, -Angle)
            Dim LocalEnd As TwoDPoint = Rotate(EndLoad, -Angle)
            StartValue = LocalStart.Y
            EndValue = LocalEnd.Y
            If StartValue = EndValue Then
                Result = Double.NaN
            Else
                x = -StartValue / (EndValue - StartValue) * L
                If x < 0 OrElse x > L Then
                    Result = Double.NaN
                Else
                    Result = x
                End If
            End If
            Return Result
        End Function
        ''' <summary>
        ''' Returns up to two positions in 0..L where ShearI + qi·x + (qj − qi)·x²/(2L) is zero,
        ''' with qi and qj the rotated Y load components at the ends. MaxElementForces evaluates the
        ''' moment there, and unused slots hold NaN. The method needs RESULTSElementLocalForcesMAT
        ''' to be filled.
        ''' </summary>
        Public Function ElementMomentZeroes(ByVal ElementNum As Long) As Double()
            Dim i As Integer
            Dim Result(1) As Double
            Dim Roots() As Double
            Dim L, Rho, SecArea As Double
            Dim LocalStart As TwoDPoint
            Dim ShearI As Double
            Dim LocalEnd As TwoDPoint
            Dim ShearJ As Double
            Dim StartNode As Long = Element(ElementNum - 1).NodeI
            Dim EndNode As Long = Element(ElementNum - 1).NodeJ
            Dim Angle As Single
            Dim qXi, qXj, qYi, qYj As Double
            Dim StartLoad As TwoDPoint
            Dim P1 As New PointF(CSng(Node(StartNode - 1).X.ValueInUnits(QuantityKind.Coordinates, Units)), CSng(Node(StartNode - 1).Y.ValueInUnits(QuantityKind.Coordinates, Units)))
            Dim P2 As New PointF(CSng(Node(EndNode - 1).X.ValueInUnits(QuantityKind.Coordinates, Units)), CSng(Node(EndNode - 1).Y.ValueInUnits(QuantityKind.Coordinates, Units)))
            L = ElementLength(ElementNum)
            Rho = Material(Element(ElementNum - 1).Material - 1).d.ValueInUnits(QuantityKind.Density, Units)
            SecArea = Section(Element(ElementNum - 1).Section - 1).Area.ValueInUnits(QuantityKind.Area, Units)
            qXi = ElementalLoad(ElementNum - 1).fXi.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationX.ValueInUnits(QuantityKind.Acceleration, Units)
            qXj = ElementalLoad(ElementNum - 1).fXj.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationX.ValueInUnits(QuantityKind.Acceleration, Units)
            qYi = ElementalLoad(ElementNum - 1).fYi.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationY.ValueInUnits(QuantityKind.Acceleration, Units)
            qYj = ElementalLoad(ElementNum - 1).fYj.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationY.ValueInUnits(QuantityKind.Acceleration, Units)
            Dim Direction As New Geometry2.Vector2(P2.X - P1.X, P2.Y - P1.Y)
            Angle = CSng(Direction.Angle())
            StartLoad = New TwoDPoint(qXi, qYi)
            Dim EndLoad As New TwoDPoint(qXj, qYj)
            LocalStart = Rotate(StartLoad, -Angle)
            LocalEnd = Rotate(EndLoad, -Angle)
            ShearI = RESULTSElementLocalForcesMAT.Item(ElementNum - 1, 1)
            ShearJ = RESULTSElementLocalForcesMAT.Item(ElementNum - 1, 4)
            ' Values below 1e-10 are treated as zero, so round-off does not flip the sign test
            ' below.
            If Math.Abs(ShearI) < 0.0000000001 Then ShearI = 0
            If Math.Abs(ShearJ) < 0.0000000001 Then ShearJ = 0
            ' With no transverse load the expression reduces to the constant ShearI, so both
            ' results are NaN.
            If LocalStart.Y = 0 AndAlso LocalEnd.Y = 0 Then
                Result(0) = Double.NaN
                Result(1) = Double.NaN
            ElseIf LocalStart.Y = LocalEnd.Y AndAlso ShearI * ShearJ < 0 Then
                Result(0) = Double.NaN
                Result(1) = Double.NaN
            Else
                ' The three arguments are twice the coefficients of x², x and 1 in the expression
                ' above: (qj − qi)/L, 2qi and 2·ShearI.
                Roots = NumericMath.SolveQuadratic((LocalEnd.Y - LocalStart.Y) / L, 2 * LocalStart.Y, 2 * ShearI)
                For i = 0 To 1
                    ' A root that is NaN or outside 0..L becomes NaN, so callers only see
                    ' positions on the element.
                    If Double.IsNaN(Roots(i)) OrElse Roots(i) < 0 OrElse Roots(i) > L Then
                        Result(i) = Double.NaN
                    Else
                        Result(i) = Roots(i)
                    End If
                Next
            End If
            Return Result
        End Function
        ''' <summary>
        ''' Same approach for the axial direction. Returns positions in 0..L where AxialI + pi·x +
        ''' (pj − pi)·x²/(2L) is zero, with pi and pj the load components along the element, and NaN
        ''' in unused slots.
        ''' </summary>
        Public Function ElementMomentZeroesWithLoad(ByVal ElementNum As Long) As Double()
            Dim i As Integer
            Dim Result(1) As Double
            Dim CosX, L, qXi, qYi As Double
            Dim Roots() As Double
            Dim Rho, SecArea, qXj, qYj, NegSin, SinX As Double
            Dim StartNode As Long = Element(ElementNum - 1).NodeI
            Dim EndNode As Long = Element(ElementNum - 1).NodeJ
            Dim AxialI As Double
            Dim LocalStart, LocalEnd As TwoDPoint
            Dim AxialJ As Double
            Dim P1 As New PointF(CSng(Node(StartNode - 1).X.ValueInUnits(QuantityKind.Coordinates, Units)), CSng(Node(StartNode - 1).Y.ValueInUnits(QuantityKind.Coordinates, Units)))
            Dim P2 As New PointF(CSng(Node(EndNode - 1).X.ValueInUnits(QuantityKind.Coordinates, Units)), CSng(Node(EndNode - 1).Y.ValueInUnits(QuantityKind.Coordinates, Units)))
            L = ElementLength(ElementNum)
            ' Direction cosines from the converted end points. The rotation is written out here
            ' instead of calling Rotate.
            CosX = (P2.X - P1.X) / L
            SinX = (P2.Y - P1.Y) / L
            Rho = Material(Element(ElementNum - 1).Material - 1).d.ValueInUnits(QuantityKind.Density, Units)
            SecArea = Section(Element(ElementNum - 1).Section - 1).Area.ValueInUnits(QuantityKind.Area, Units)
            qXi = ElementalLoad(ElementNum - 1).fXi.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationX.ValueInUnits(QuantityKind.Acceleration, Units)
            qXj = ElementalLoad(ElementNum - 1).fXj.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationX.ValueInUnits(QuantityKind.Acceleration, Units)
            qYi = ElementalLoad(ElementNum - 1).fYi.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationY.ValueInUnits(QuantityKind.Acceleration, Units)
            qYj = ElementalLoad(ElementNum - 1).fYj.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationY.ValueInUnits(QuantityKind.Acceleration, Units)
            NegSin = -SinX
            ' X is the component along the element, CosX·qx + SinX·qy, and Y is the component
            ' across it.
            LocalStart = New TwoDPoint(CosX * qXi - NegSin * qYi, NegSin * qXi + CosX * qYi)
            LocalEnd = New TwoDPoint(CosX * qXj - NegSin * qYj, NegSin * qXj + CosX * qYj)
            AxialI = RESULTSElementLocalForcesMAT.Item(ElementNum - 1, 0)
            AxialJ = RESULTSElementLocalForcesMAT.Item(ElementNum - 1, 3)
            ' With no axial load there is no root, so both results are NaN. A uniform axial load
            ' with end forces of opposite sign also gives NaN.
            If LocalStart.X = 0 AndAlso LocalEnd.X = 0 Then
                Result(0) = Double.NaN
                Result(1) = Double.NaN
            ElseIf LocalStart.X = LocalEnd.X AndAlso AxialI * AxialJ < 0 Then
                Result(0) = Double.NaN
                Result(1) = Double.NaN
            Else
                ' The first argument simplifies to (pj − pi)/(2L), the second to pi, and the third
                ' is AxialI. For pi = 0, pj = 4, L = 2 and AxialI = −1, the expression is x² − 1:
                ' it is zero at x = 1 on the element, and x = −1 off the element becomes NaN.
                Roots = NumericMath.SolveQuadratic(-(CosX * (qXi - qXj)) / (2 * L) - SinX * (qYi - qYj) / (2 * L), CosX * qXi + SinX * qYi, AxialI)
                For i = 0 To 1
                    If Double.IsNaN(Roots(i)) OrElse Roots(i) < 0 OrElse Roots(i) > L Then
                        Result(i) = Double.NaN
                    Else
                        Result(i) = Roots(i)
                    End If
                Next
            End If
            Return Result
        End Function
        ''' <summary>
        ''' Evaluates ElementMomentAt on CurrentModel at x for the element held in PassElement. The
        ''' signature matches NumericMath.RealFunction.
        ''' </summary>
        Public Function ElementPassResult(ByVal x As Double) As Double
            Return CurrentModel.ElementMomentAt(Me.PassElement, x)
        End Function
        ''' <summary>
        ''' Finds the positions on 0..L where ElementMomentAt is zero. The element number
        ''' travels through PassElement because RealFunction takes only x, so two searches on one
        ''' instance must not overlap.
        ''' </summary>
        Public Function ElementPassPositions(ByVal ElementNum As Long) As Double()
            Dim L As Double
            Dim PassFunction As New NumericMath.RealFunction(AddressOf ElementPassResult)
            Me.PassElement = CInt(ElementNum)
            L = ElementLength(ElementNum)
            Return NumericMath.FindRootsInInterval(PassFunction, 0, L, 10, 1000)
        End Function
        ''' <summary>
        ''' Evaluates BeamFormulas.SegmentMomentPositive with the axial force at I, the combined end
        ''' loads, the global offsets of Position from node I, L and Position.
        ''' </summary>
        Public Function ElementAxialForceAt(ByVal ElementNum As Long, ByVal Position As Double) As Double
            Dim x As Double
            Dim Rho, SecArea, L As Double
            Dim StartNode As Long = Element(ElementNum - 1).NodeI
            Dim EndNode As Long = Element(ElementNum - 1).NodeJ
            Dim dX, y, qXi, qXj, qYi, qYj As Double
            Dim P1 As New PointF(CSng(Node(StartNode - 1).X.ValueInUnits(QuantityKind.Coordinates, Units)), CSng(Node(StartNode - 1).Y.ValueInUnits(QuantityKind.Coordinates, Units)))
            Dim P2 As New PointF(CSng(Node(EndNode - 1).X.ValueInUnits(QuantityKind.Coordinates, Units)), CSng(Node(EndNode - 1).Y.ValueInUnits(QuantityKind.Coordinates, Units)))
            L = ElementLength(ElementNum)
            dX = P2.X - P1.X
            Dim dY As Double = P2.Y - P1.Y
            ' Global offsets of the point at Position from node I. For dX 3, dY 4, L 5 and
            ' Position 2.5, they are 1.5 and 2.
            x = dX * Position / L
            y = dY * Position / L
            Rho = Material(Element(ElementNum - 1).Material - 1).d.ValueInUnits(QuantityKind.Density, Units)
            SecArea = Section(Element(ElementNum - 1).Section - 1).Area.ValueInUnits(QuantityKind.Area, Units)
            qXi = ElementalLoad(ElementNum - 1).fXi.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationX.ValueInUnits(QuantityKind.Acceleration, Units)
            qXj = ElementalLoad(ElementNum - 1).fXj.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationX.ValueInUnits(QuantityKind.Acceleration, Units)
            qYi = ElementalLoad(ElementNum - 1).fYi.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationY.ValueInUnits(QuantityKind.Acceleration, Units)
            qYj = ElementalLoad(ElementNum - 1).fYj.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationY.ValueInUnits(QuantityKind.Acceleration, Units)
            Return BeamFormulas.SegmentMomentPositive(RESULTSElementLocalForcesMAT.Item(ElementNum - 1, 0), qXi, qXj, qYi, qYj, x, y, L, Position)
        End Function
        ''' <summary>
        ''' Takes the same inputs as ElementAxialForceAt but uses the shear at I (column 1) and
        ''' BeamFormulas.SegmentMomentNegative.
        ''' </summary>
        Public Function ElementShearAt(ByVal ElementNum As Long, ByVal Position As Double) As Double
            Dim x As Double
            Dim Rho, SecArea, L As Double
            Dim StartNode As Long = Element(ElementNum - 1).NodeI
            Dim EndNode As Long = Element(ElementNum - 1).NodeJ
            Dim dX, y, qXi, qXj, qYi, qYj As Double
            Dim P1 As New PointF(CSng(Node(StartNode - 1).X.ValueInUnits(QuantityKind.Coordinates, Units)), CSng(Node(StartNode - 1).Y.ValueInUnits(QuantityKind.Coordinates, Units)))
            Dim P2 As New PointF(CSng(Node(EndNode - 1).X.ValueInUnits(QuantityKind.Coordinates, Units)), CSng(Node(EndNode - 1).Y.ValueInUnits(QuantityKind.Coordinates, Units)))
            L = ElementLength(ElementNum)
            dX = P2.X - P1.X
            Dim dY As Double = P2.Y - P1.Y
            x = dX * Position / L
            y = dY * Position / L
            Rho = Material(Element(ElementNum - 1).Material - 1).d.ValueInUnits(QuantityKind.Density, Units)
            SecArea = Section(Element(ElementNum - 1).Section - 1).Area.ValueInUnits(QuantityKind.Area, Units)
            qXi = ElementalLoad(ElementNum - 1).fXi.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationX.ValueInUnits(QuantityKind.Acceleration, Units)
            qXj = ElementalLoad(ElementNum - 1).fXj.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationX.ValueInUnits(QuantityKind.Acceleration, Units)
            qYi = ElementalLoad(ElementNum - 1).fYi.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationY.ValueInUnits(QuantityKind.Acceleration, Units)
            qYj = ElementalLoad(ElementNum - 1).fYj.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationY.ValueInUnits(QuantityKind.Acceleration, Units)
            Return BeamFormulas.SegmentMomentNegative(RESULTSElementLocalForcesMAT.Item(ElementNum - 1, 1), qXi, qXj, qYi, qYj, x, y, L, Position)
        End Function
        ''' <summary>
        ''' Returns the moment at Position from node I. At the ends it returns the stored end
        ''' moments; elsewhere it uses BeamFormulas.EndDeflection with MomentI, ShearI, the combined
        ''' end loads and the point's offsets.
        ''' </summary>
        Public Function ElementMomentAt(ByVal ElementNum As Long, ByVal Position As Double) As Double
            Dim x As Double
            Dim L, Rho, SecArea, MomentI, Result, MomentJ As Double
            Dim StartNode As Long = Element(ElementNum - 1).NodeI
            Dim EndNode As Long = Element(ElementNum - 1).NodeJ
            Dim dX, y, qXi, qXj, qYi, qYj, ShearI As Double
            Dim P1 As New PointF(CSng(Node(StartNode - 1).X.ValueInUnits(QuantityKind.Coordinates, Units)), CSng(Node(StartNode - 1).Y.ValueInUnits(QuantityKind.Coordinates, Units)))
            Dim P2 As New PointF(CSng(Node(EndNode - 1).X.ValueInUnits(QuantityKind.Coordinates, Units)), CSng(Node(EndNode - 1).Y.ValueInUnits(QuantityKind.Coordinates, Units)))
            L = ElementLength(ElementNum)
            dX = P2.X - P1.X
            Dim dY As Double = P2.Y - P1.Y
            x = dX * Position / L
            y = dY * Position / L
            Rho = Material(Element(ElementNum - 1).Material - 1).d.ValueInUnits(QuantityKind.Density, Units)
            SecArea = Section(Element(ElementNum - 1).Section - 1).Area.ValueInUnits(QuantityKind.Area, Units)
            qXi = ElementalLoad(ElementNum - 1).fXi.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationX.ValueInUnits(QuantityKind.Acceleration, Units)
            qXj = ElementalLoad(ElementNum - 1).fXj.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationX.ValueInUnits(QuantityKind.Acceleration, Units)
            qYi = ElementalLoad(ElementNum - 1).fYi.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationY.ValueInUnits(QuantityKind.Acceleration, Units)
            qYj = ElementalLoad(ElementNum - 1).fYj.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationY.ValueInUnits(QuantityKind.Acceleration, Units)
            ShearI = RESULTSElementLocalForcesMAT.Item(ElementNum - 1, 1)
            MomentI = RESULTSElementLocalForcesMAT.Item(ElementNum - 1, 2)
            MomentJ = RESULTSElementLocalForcesMAT.Item(ElementNum - 1, 5)
            ' Tiny end moments become exactly zero, so a released end reads 0 instead of
            ' round-off.
            If Math.Abs(MomentI) < 0.0000000001 Then MomentI = 0
            If Math.Abs(MomentJ) < 0.0000000001 Then MomentJ = 0
            ' Exact-end shortcuts: Position 0 returns MomentI, and Position L returns MomentJ
            ' negated. Positions are compared exactly, so a value just short of L goes through the
            ' formula.
            If Position = 0 Then
                Result = MomentI
            ElseIf Position = L Then
                Result = -MomentJ
            Else
                Result = BeamFormulas.EndDeflection(MomentI, ShearI, qXi, qXj, qYi, qYj, x, y, L, Position)
            End If
            Return Result
        End Function
        ''' <summary>
        ''' Returns the displacement of the point at Position from BeamFormulas.PointDisplacement,
        ''' given EA, EI, the end translations, the end rotations and the loads. End rotations come
        ''' from the solved nodes, except at a hinged end, where the element's own rotation is
        ''' recomputed from the transverse end offsets and the transverse load.
        ''' </summary>
        Public Function ElementDisplacementAt(ByVal ElementNum As Long, ByVal Position As Double) As TwoDPoint
            Dim EI, EA, RotI, RotJ As Double
            Dim L As Double
            Dim StartNode As Long = Element(ElementNum - 1).NodeI
            Dim EndNode As Long = Element(ElementNum - 1).NodeJ
            Dim Angle As Single
            Dim LocalLoadI, LocalLoadJ As TwoDPoint
            Dim vI, vJ As Double
            Dim HingeAtI, HingeAtJ As Boolean
            Dim q0, dq As TwoDPoint
            Dim dX, dY As Double
            Dim qXj, qYi, qYj As Double
            Dim LoadI, LoadJ As TwoDPoint
            Dim uI, wI, uJ, wJ As Double
            Dim DispI, DispJ, LocalDispI As TwoDPoint
            Dim P1 As New PointF(CSng(Node(StartNode - 1).X.ValueInUnits(QuantityKind.Coordinates, Units)), CSng(Node(StartNode - 1).Y.ValueInUnits(QuantityKind.Coordinates, Units)))
            Dim P2 As New PointF(CSng(Node(EndNode - 1).X.ValueInUnits(QuantityKind.Coordinates, Units)), CSng(Node(EndNode - 1).Y.ValueInUnits(QuantityKind.Coordinates, Units)))
            L = ElementLength(ElementNum)
            dX = P2.X - P1.X
            dY = P2.Y - P1.Y
            Dim Emod As Double = Material(Element(ElementNum - 1).Material - 1).E.ValueInUnits(QuantityKind.ElasticModulus, Units)
            Dim Rho As Double = Material(Element(ElementNum - 1).Material - 1).d.ValueInUnits(QuantityKind.Density, Units)
            Dim SecArea As Double = Section(Element(ElementNum - 1).Section - 1).Area.ValueInUnits(QuantityKind.Area, Units)
            Dim Inertia As Double = Section(Element(ElementNum - 1).Section - 1).I.ValueInUnits(QuantityKind.MomentOfInertia, Units)
            EI = Emod * Inertia
            EA = Emod * SecArea
            Dim qXi As Double = ElementalLoad(ElementNum - 1).fXi.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationX.ValueInUnits(QuantityKind.Acceleration, Units)
            qXj = ElementalLoad(ElementNum - 1).fXj.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationX.ValueInUnits(QuantityKind.Acceleration, Units)
            qYi = ElementalLoad(ElementNum - 1).fYi.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationY.ValueInUnits(QuantityKind.Acceleration, Units)
            qYj = ElementalLoad(ElementNum - 1).fYj.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationY.ValueInUnits(QuantityKind.Acceleration, Units)
            LoadI = New TwoDPoint(qXi, qYi)
            LoadJ = New TwoDPoint(qXj, qYj)
            ' Columns 0 and 1 of the node rows hold the X and Y translations.
            uI = RESULTSNodesDisplacementsMAT.Item(StartNode - 1, 0)
            wI = RESULTSNodesDisplacementsMAT.Item(StartNode - 1, 1)
            uJ = RESULTSNodesDisplacementsMAT.Item(EndNode - 1, 0)
            wJ = RESULTSNodesDisplacementsMAT.Item(EndNode - 1, 1)
            DispI = New TwoDPoint(uI, wI)
            DispJ = New TwoDPoint(uJ, wJ)
            Dim Direction As New Geometry2.Vector2(P2.X - P1.X, P2.Y - P1.Y)
            Angle = CSng(Direction.Angle())
            LocalLoadI = Rotate(LoadI, -Angle)
            LocalLoadJ = Rotate(LoadJ, -Angle)
            LocalDispI = Rotate(DispI, -Angle)
            Dim LocalDispJ As TwoDPoint = Rotate(DispJ, -Angle)
            ' vI and vJ are the end translations across the element, taken after rotating by the
            ' negated angle.
            vI = LocalDispI.Y
            vJ = LocalDispJ.Y
            q0.X = LocalLoadI.X
            dq.X = LocalLoadJ.X - LocalLoadI.X
            q0.Y = LocalLoadI.Y
            dq.Y = LocalLoadJ.Y - LocalLoadI.Y
            HingeAtI = Element(ElementNum - 1).HingeI
            HingeAtJ = Element(ElementNum - 1).HingeJ
            ' Four hinge cases. Without hinges, both rotations are the node rotations from column
            ' 2.
            If Not HingeAtI AndAlso Not HingeAtJ Then
                RotI = RESULTSNodesDisplacementsMAT.Item(StartNode - 1, 2)
                RotJ = RESULTSNodesDisplacementsMAT.Item(EndNode - 1, 2)
            ElseIf HingeAtI AndAlso Not HingeAtJ Then
                RotJ = RESULTSNodesDisplacementsMAT.Item(EndNode - 1, 2)
                RotI = 3 / (2 * L) * (vJ - vI) - RotJ / 2 + q0.Y * L ^ 3 / (48 * EI) + dq.Y * L ^ 3 / (120 * EI)
            ElseIf Not HingeAtI AndAlso HingeAtJ Then
                RotI = RESULTSNodesDisplacementsMAT.Item(StartNode - 1, 2)
                ' Hinge at J only: the mirror of the previous case, with the load terms
                ' subtracted.
                RotJ = 3 / (2 * L) * (vJ - vI) - RotI / 2 - q0.Y * L ^ 3 / (48 * EI) - dq.Y * L ^ 3 / (80 * EI)
            ElseIf HingeAtI AndAlso HingeAtJ Then
                RotI = (vJ - vI) / L + q0.Y * L ^ 3 / (24 * EI) + dq.Y * L ^ 3 * 7 / (360 * EI)
                RotJ = (vJ - vI) / L - q0.Y * L ^ 3 / (24 * EI) - dq.Y * L ^ 3 / (45 * EI)
            End If
            Return BeamFormulas.PointDisplacement(EA, EI, Position, dX, dY, L, DispI, DispJ, RotI, RotJ, LoadI, LoadJ)
        End Function
        ''' <summary>
        ''' Returns {largest |axial|, largest |shear|, largest |moment|} over all elements. For each
        ''' element the candidates are the two end values plus interior points: the axial-load and
        ''' transverse-load crossings, and the positions from ElementMomentZeroes.
        ''' </summary>
        Public Function MaxElementForces() As Double()
            Dim NPos(2) As Double
            Dim NVal(2) As Double
            Dim VPos(2) As Double
            Dim VVal(2) As Double
            Dim MPos(3) As Double
            Dim MVal(3) As Double
            Dim Result(2) As Double
            Dim i As Integer
            Dim L, dX, dY, Rho, SecArea, qXi, qXj, qYi, qYj, ShearI, x, y As Double
            Dim MaxN As Double = 0
            Dim MaxV As Double = 0
            Dim MaxM As Double = 0
            For i = 1 To CInt(NumELEMENTS)
                Dim MomentI As Double
                Dim Zeroes() As Double
                Dim AxialI As Double
                L = ElementLength(i)
                ' Global projections of the element, in model units, used to turn each interior
                ' position into the offsets the formulas expect.
                dX = Node(Element(i - 1).NodeJ - 1).X.ValueInUnits(QuantityKind.Coordinates, Units) - Node(Element(i - 1).NodeI - 1).X.ValueInUnits(QuantityKind.Coordinates, Units)
                dY = Node(Element(i - 1).NodeJ - 1).Y.ValueInUnits(QuantityKind.Coordinates, Units) - Node(Element(i - 1).NodeI - 1).Y.ValueInUnits(QuantityKind.Coordinates, Units)
                Rho = Material(Element(i - 1).Material - 1).d.ValueInUnits(QuantityKind.Density, Units)
                SecArea = Section(Element(i - 1).Section - 1).Area.ValueInUnits(QuantityKind.Area, Units)
                qXi = ElementalLoad(i - 1).fXi.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationX.ValueInUnits(QuantityKind.Acceleration, Units)
                qXj = ElementalLoad(i - 1).fXj.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationX.ValueInUnits(QuantityKind.Acceleration, Units)
                qYi = ElementalLoad(i - 1).fYi.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationY.ValueInUnits(QuantityKind.Acceleration, Units)
                qYj = ElementalLoad(i - 1).fYj.ValueInUnits(QuantityKind.DistributedLoad, Units) + Rho * SecArea * AccelerationY.ValueInUnits(QuantityKind.Acceleration, Units)
                AxialI = RESULTSElementLocalForcesMAT.Item(i - 1, 0)
                ShearI = RESULTSElementLocalForcesMAT.Item(i - 1, 1)
                MomentI = RESULTSElementLocalForcesMAT.Item(i - 1, 2)
                Dim AxialJ As Double = RESULTSElementLocalForcesMAT.Item(i - 1, 3)
                Dim ShearJ As Double = RESULTSElementLocalForcesMAT.Item(i - 1, 4)
                Dim MomentJ As Double = RESULTSElementLocalForcesMAT.Item(i - 1, 5)
                ' Slot 2 holds the interior candidate, or NaN when FindElementXCrossing finds
                ' none.
                NPos(0) = 0
                NVal(0) = Math.Abs(AxialI)
                NPos(1) = L
                NVal(1) = Math.Abs(AxialJ)
                NPos(2) = FindElementXCrossing(i)
                If Double.IsNaN(NPos(2)) Then
                    NVal(2) = Double.NaN
                Else
                    x = NPos(2) / L * dX
                    y = NPos(2) / L * dY
                    ' A crossing at half of L on an element with dX 4 and dY 0 gives offsets 2 and
                    ' 0.
                    NVal(2) = Math.Abs(BeamFormulas.SegmentMomentPositive(AxialI, qXi, qXj, qYi, qYj, x, y, L, NPos(2)))
                End If
                VPos(0) = 0
                VVal(0) = Math.Abs(ShearI)
                VPos(1) = L
                VVal(1) = Math.Abs(ShearJ)
                VPos(2) = FindElementYCrossing(i)
                If Double.IsNaN(VPos(2)) Then
                    VVal(2) = Double.NaN
                Else
                    x = VPos(2) / L * dX
                    y = VPos(2) / L * dY
                    ' The formula result is negated before the absolute value is taken, which
                    ' leaves the magnitude unchanged.
                    VVal(2) = Math.Abs(-BeamFormulas.SegmentMomentNegative(ShearI, qXi, qXj, qYi, qYj, x, y, L, VPos(2)))
                End If
                MPos(0) = 0
                MVal(0) = Math.Abs(MomentI)
                MPos(1) = L
                MVal(1) = Math.Abs(MomentJ)
                ' Up to two interior moment candidates, each NaN when absent.
                Zeroes = ElementMomentZeroes(i)
                MPos(2) = Zeroes(0)
                If Double.IsNaN(MPos(2)) Then
                    MVal(2) = Double.NaN
                Else
                    x = MPos(2) / L * dX
                    y = MPos(2) / L * dY
                    MVal(2) = Math.Abs(BeamFormulas.EndDeflection(MomentI, ShearI, qXi, qXj, qYi, qYj, x, y, L, MPos(2)))
                End If
                MPos(3) = Zeroes(1)
                If Double.IsNaN(MPos(3)) Then
                    MVal(3) = Double.NaN
                Else
                    x = MPos(3) / L * dX
                    y = MPos(3) / L * dY
                    MVal(3) = Math.Abs(BeamFormulas.EndDeflection(MomentI, ShearI, qXi, qXj, qYi, qYj, x, y, L, MPos(3)))
                End If
                ' Enumerable.Max on doubles skips NaN entries whenever a number is present, and
                ' each array's end entries are numbers, so missing interior points do not poison
                ' the maxima. The running maxima start at 0, so a model with no elements returns
                ' zeros.
                MaxN = Math.Max(Math.Abs(NVal.Max()), MaxN)
                MaxV = Math.Max(Math.Abs(VVal.Max()), MaxV)
                MaxM = Math.Max(Math.Abs(MVal.Max()), MaxM)
            Next
            Result(0) = MaxN
            Result(1) = MaxV
            Result(2) = MaxM
            Return Result
        End Function
        ''' <summary>
        ''' Converts each maximum with ConvertToBase, using the Force kind for the first two and the
        ''' Moment kind for the third.
        ''' </summary>
        Public Function MaxForcesInUnits() As Double()
            Dim Forces() As Double = MaxElementForces()
            Dim MaxN As Double = UnitConversion.ConvertToBase(Forces(0), QuantityKind.Force, Units)
            Dim MaxV As Double = UnitConversion.ConvertToBase(Forces(1), QuantityKind.Force, Units)
            Dim MaxM As Double = UnitConversion.ConvertToBase(Forces(2), QuantityKind.Moment, Units)
            Return New Double() {MaxN, MaxV, MaxM}
        End Function
        ''' <summary>
        ''' Samples 51 evenly spaced points on each element (0, L/50, …, L) and returns the largest
        ''' |X| or |Y| displacement found. A peak between samples can fall outside the reported
        ''' value.
        ''' </summary>
        Public Function MaxElementDisplacement() As Double
            Dim i, j As Long
            Dim MaxX, MaxY As Double
            Dim Steps As Integer = 50
            MaxX = 0
            MaxY = 0
            For i = 1 To NumELEMENTS
                Dim L As Double = ElementLength(i)
                For j = 0 To Steps
                    Dim x As Double = j / Steps * L
                    Dim Disp As TwoDPoint = ElementDisplacementAt(i, x)
                    MaxX = Math.Max(Math.Abs(Disp.X), MaxX)
                    MaxY = Math.Max(Math.Abs(Disp.Y), MaxY)
                Next
            Next
            Return Math.Max(MaxX, MaxY)
        End Function
        ''' <summary>
        ''' Passes the sampled maximum through ConvertToBase with the Coordinates kind and this
        ''' model's units.
        ''' </summary>
        Public Function MaxDisplacementInUnits() As Double
            Return UnitConversion.ConvertToBase(MaxElementDisplacement(), QuantityKind.Coordinates, Me.Units)
        End Function
        ''' <summary>
        ''' Largest absolute nodal force component, taken from raw GivenValues. With
        ''' IncludeReactions on an analysed model, the X and Y reactions are also compared after
        ''' ConvertToBase. Moments are handled by MaxAbsoluteMoment.
        ''' </summary>
        Public Function MaxAbsoluteForce(ByVal IncludeReactions As Boolean) As Double
            Dim MaxF As Double = 0
            Dim i, j As Integer
            Dim RX, RY As Double
            For i = 1 To CInt(NodeCount())
                If Math.Abs(NodalLoad(i - 1).FX.GivenValue) > MaxF Then MaxF = Math.Abs(NodalLoad(i - 1).FX.GivenValue)
                If Math.Abs(NodalLoad(i - 1).FY.GivenValue) > MaxF Then MaxF = Math.Abs(NodalLoad(i - 1).FY.GivenValue)
            Next
            ' Reactions are read only when asked for and Analyzed is True, since an edited model
            ' clears the flag.
            If IncludeReactions AndAlso Analyzed Then
                For j = 1 To CInt(NodeCount())
                    Dim ReactionX As Double = RESULTSConstraintSpringReactionsMAT.Item(j - 1, 0)
                    Dim ReactionY As Double = RESULTSConstraintSpringReactionsMAT.Item(j - 1, 1)
                    RX = UnitConversion.ConvertToBase(ReactionX, QuantityKind.Force, Units)
                    RY = UnitConversion.ConvertToBase(ReactionY, QuantityKind.Force, Units)
                    If Math.Abs(RX) > MaxF Then MaxF = Math.Abs(RX)
                    If Math.Abs(RY) > MaxF Then MaxF = Math.Abs(RY)
                Next
            End If
            Return MaxF
        End Function
        ''' <summary>
        ''' The same scan for nodal moments and, optionally, moment reactions.
        ''' </summary>
        Public Function MaxAbsoluteMoment(ByVal IncludeReactions As Boolean) As Double
            Dim MaxM As Double = 0
            Dim i, j As Integer
            Dim RM As Double
            For i = 1 To CInt(NodeCount())
                If Math.Abs(NodalLoad(i - 1).MZ.GivenValue) > MaxM Then MaxM = Math.Abs(NodalLoad(i - 1).MZ.GivenValue)
            Next
            If IncludeReactions AndAlso Analyzed Then
                For j = 1 To CInt(NodeCount())
                    RM = UnitConversion.ConvertToBase(RESULTSConstraintSpringReactionsMAT.Item(j - 1, 2), QuantityKind.Moment, Units)
                    If Math.Abs(RM) > MaxM Then MaxM = Math.Abs(RM)
                Next
            End If
            Return MaxM
        End Function
        ''' <summary>
        ''' Makes every node carry exactly (number of elements there − 1) hinged ends. It then
        ''' clears every rotational constraint and rotational spring and marks the model unanalysed.
        ''' </summary>
        Public Function ApplyHingeReleases() As Object
            Dim Hinges As Long
            Dim i As Integer
            Dim j, k, m As Long
            For i = 1 To CInt(NodeCount())
                Dim Released, Missing As Long
                Dim Connected As Long = CountElementsAtNode(i)
                Hinges = CountHingesAtNode(i)
                ' Missing is how many more hinges the node needs. Three elements with no hinges
                ' give 2; one element whose end is hinged gives −1; two elements with one hinge
                ' give 0.
                Missing = Connected - 1 - Hinges
                If Missing <> 0 Then
                    ' One hinge too many: the first hinged end found at the node is freed. An
                    ' unconnected node also gives −1, and the loop finds nothing to free.
                    If Missing = -1 Then
                        For j = 1 To NumELEMENTS
                            If Element(j - 1).NodeI = i AndAlso Element(j - 1).HingeI Then
                                Element(j - 1).HingeI = False
                                Exit For
                            End If
                            If Element(j - 1).NodeJ = i AndAlso Element(j - 1).HingeJ Then
                                Element(j - 1).HingeJ = False
                                Exit For
                            End If
                        Next
                    ElseIf Missing >= 1 Then
                        ' Hinges unhinged ends at the node in element order until Missing hinges
                        ' have been added. The ElseIf lets each element gain at most one hinge per
                        ' pass.
                        Released = 0
                        For k = 1 To NumELEMENTS
                            If Element(k - 1).NodeI = i AndAlso Not Element(k - 1).HingeI Then
                                Element(k - 1).HingeI = True
                                Released += 1
                            ElseIf Element(k - 1).NodeJ = i AndAlso Not Element(k - 1).HingeJ Then
                                Element(k - 1).HingeJ = True
                                Released += 1
                            End If
                            If Released = Missing Then Exit For
                        Next
                    End If
                End If
            Next
            ' Every rotational support and rotational spring is cleared.
            For m = 1 To NodeCount()
                If Constraint(m - 1).RZCon Then Constraint(m - 1).RZCon = False
                If Spring(m - 1).KZStif.GivenValue <> 0 Then Spring(m - 1).KZStif.GivenValue = 0
            Next
            Analyzed = False
            Return Nothing
        End Function
        ''' <summary>
        ''' Returns {ΣFx, ΣFy, moment sum about I, moment sum about J} for one element. The sums
        ''' combine its local end forces turned into global components, its distributed load
        ''' resultants and its self-weight, with their moments. Self-weight is kept apart here as gX
        ''' and gY and placed at mid-length, while the load resultants come from TrapezoidAreaObject
        ''' and WeightedMeanObject.
        ''' </summary>
        Public Function ElementEndForcesGlobal(ByVal ElementNum As Long) As Double()
            Dim Result(3) As Double
            Dim StartNode As Long = Element(ElementNum - 1).NodeI
            Dim EndNode As Long = Element(ElementNum - 1).NodeJ
            Dim XI As Double = Node(StartNode - 1).X.ValueInUnits(QuantityKind.Coordinates, Units)
            Dim YI As Double = Node(StartNode - 1).Y.ValueInUnits(QuantityKind.Coordinates, Units)
            Dim XJ As Double = Node(EndNode - 1).X.ValueInUnits(QuantityKind.Coordinates, Units)
            Dim YJ As Double = Node(EndNode - 1).Y.ValueInUnits(QuantityKind.Coordinates, Units)
            Dim L As Double = ElementLength(ElementNum)
            Dim Rho As Double = Material(Element(ElementNum - 1).Material - 1).d.ValueInUnits(QuantityKind.Density, Units)
            Dim SecArea As Double = Section(Element(ElementNum - 1).Section - 1).Area.ValueInUnits(QuantityKind.Area, Units)
            Dim qXi As Double = ElementalLoad(ElementNum - 1).fXi.ValueInUnits(QuantityKind.DistributedLoad, Units)
            Dim qXj As Double = ElementalLoad(ElementNum - 1).fXj.ValueInUnits(QuantityKind.DistributedLoad, Units)
            Dim Angle As Double
            Dim qYi As Double = ElementalLoad(ElementNum - 1).fYi.ValueInUnits(QuantityKind.DistributedLoad, Units)
            Dim LoadX, LoadY, dY, dX As Double
            Dim qYj As Double = ElementalLoad(ElementNum - 1).fYj.ValueInUnits(QuantityKind.DistributedLoad, Units)
            Dim WeightX, WeightY, AxialI, ShearI, MomentI, ShearJ, MomentJ, FxI, FxJ, FyI, FyJ, LoadMomentXI, LoadMomentXJ, LoadMomentYI, LoadMomentYJ As Double
            Dim gX As Double = Rho * SecArea * AccelerationX.ValueInUnits(QuantityKind.Acceleration, Units)
            Dim gY As Double = Rho * SecArea * AccelerationY.ValueInUnits(QuantityKind.Acceleration, Units)
            Dim SumX, SumY, MomentAtI, MomentAtJ, WeightMomentXI, WeightMomentXJ, WeightMomentYI, WeightMomentYJ As Double
            Dim Direction As New Geometry2.Vector2(XJ - XI, YJ - YI)
            Angle = Direction.Angle()
            LoadX = TrapezoidAreaObject(qXi, qXj, L)
            LoadY = TrapezoidAreaObject(qYi, qYj, L)
            WeightX = gX * L
            WeightY = gY * L
            dY = YJ - YI
            dX = XJ - XI
            AxialI = RESULTSElementLocalForcesMAT.Item(ElementNum - 1, 0)
            ShearI = RESULTSElementLocalForcesMAT.Item(ElementNum - 1, 1)
            MomentI = RESULTSElementLocalForcesMAT.Item(ElementNum - 1, 2)
            Dim AxialJ As Double = RESULTSElementLocalForcesMAT.Item(ElementNum - 1, 3)
            ShearJ = RESULTSElementLocalForcesMAT.Item(ElementNum - 1, 4)
            MomentJ = RESULTSElementLocalForcesMAT.Item(ElementNum - 1, 5)
            ' Local to global: Fx = N·cos − V·sin and Fy = N·sin + V·cos. A vertical element (90°)
            ' with N = 10 and V = 0 gives Fx ≈ 0 and Fy = 10.
            FxI = AxialI * Math.Cos(Angle) - ShearI * Math.Sin(Angle)
            FxJ = AxialJ * Math.Cos(Angle) - ShearJ * Math.Sin(Angle)
            SumX = LoadX + WeightX + FxI + FxJ
            FyI = AxialI * Math.Sin(Angle) + ShearI * Math.Cos(Angle)
            FyJ = AxialJ * Math.Sin(Angle) + ShearJ * Math.Cos(Angle)
            SumY = LoadY + WeightY + FyI + FyJ
            ' A zero resultant can still carry a moment, as when qXj = −qXi. That case uses
            ' qXi·L·dY/6 at both ends instead of resultant × lever arm.
            If LoadX <> 0 Then
                LoadMomentXI = -LoadX * WeightedMeanObject(qXi, qXj, L) * Math.Sin(Angle)
                LoadMomentXJ = LoadX * WeightedMeanObject(qXj, qXi, L) * Math.Sin(Angle)
            Else
                LoadMomentXI = qXi * L * dY / 6
                LoadMomentXJ = qXi * L * dY / 6
            End If
            ' Weight acts at mid-length, so its lever arm is L/2 times the sine (for X) or cosine
            ' (for Y) of the angle. A horizontal element gets no moment from X weight.
            WeightMomentXI = -WeightX * L / 2 * Math.Sin(Angle)
            WeightMomentXJ = WeightX * L / 2 * Math.Sin(Angle)
            If LoadY <> 0 Then
                LoadMomentYI = LoadY * WeightedMeanObject(qYi, qYj, L) * Math.Cos(Angle)
                LoadMomentYJ = -LoadY * WeightedMeanObject(qYj, qYi, L) * Math.Cos(Angle)
            Else
                LoadMomentYI = -qYi * L * dX / 6
                LoadMomentYJ = -qYi * L * dX / 6
            End If
            WeightMomentYI = WeightY * L / 2 * Math.Cos(Angle)
            WeightMomentYJ = -WeightY * L / 2 * Math.Cos(Angle)
            ' The far-end forces take dX and dY as their arms: FxJ·dY and FyJ·dX about I, and FxI
            ' and FyI about J.
            MomentAtI = LoadMomentXI + LoadMomentYI + WeightMomentXI + WeightMomentYI + MomentI + MomentJ - FxJ * dY + FyJ * dX
            MomentAtJ = LoadMomentXJ + LoadMomentYJ + WeightMomentXJ + WeightMomentYJ + MomentI + MomentJ + FxI * dY - FyI * dX
            Result(0) = SumX
            Result(1) = SumY
            Result(2) = MomentAtI
            Result(3) = MomentAtJ
            Return Result
        End Function
        ''' <summary>
        ''' Totals for global balance: nodal loads, reactions, distributed element loads and
        ''' self-weight, summed in X and Y and as moments about the origin, returned as {X, Y, M}.
        ''' The reaction matrix is read without checking Analyzed, so results must exist.
        ''' </summary>
        Public Function TotalNodalLoads() As Double()
            Dim i, j As Integer
            Dim L As Double
            Dim Result(2) As Double
            Dim XI, YI, Angle, qXi, qYi, LoadX, LoadY As Double
            Dim SumFX, SumFY, SumM, SumLoadX, SumLoadY, SumLoadM, SumWeightX, SumWeightY, SumWeightM, SumRX, SumRY, SumRM As Double
            Dim qXj, qYj, SecArea As Double
            Dim StartNode, EndNode As Long
            Dim XJ, YJ, WeightX, WeightY, LoadMomentX, LoadMomentY, TotalX, TotalY, TotalM, gX As Double
            For i = 1 To CInt(NodeCount())
                SumFX += NodalLoad(i - 1).FX.ValueInUnits(QuantityKind.Force, Units)
                SumFY += NodalLoad(i - 1).FY.ValueInUnits(QuantityKind.Force, Units)
                ' Moment about the origin of a load at (x, y) is −FX·y + FY·x + MZ. An FX of 2 at
                ' y = 3 adds −6.
                SumM += -NodalLoad(i - 1).FX.ValueInUnits(QuantityKind.Force, Units) * Node(i - 1).Y.ValueInUnits(QuantityKind.Coordinates, Units) + NodalLoad(i - 1).FY.ValueInUnits(QuantityKind.Force, Units) * Node(i - 1).X.ValueInUnits(QuantityKind.Coordinates, Units) + NodalLoad(i - 1).MZ.ValueInUnits(QuantityKind.Moment, Units)
                ' Reactions are summed the same way, with their own moments about the origin.
                SumRX += RESULTSConstraintSpringReactionsMAT.Item(i - 1, 0)
                SumRY += RESULTSConstraintSpringReactionsMAT.Item(i - 1, 1)
                SumRM += -RESULTSConstraintSpringReactionsMAT.Item(i - 1, 0) * Node(i - 1).Y.ValueInUnits(QuantityKind.Coordinates, Units) + RESULTSConstraintSpringReactionsMAT.Item(i - 1, 1) * Node(i - 1).X.ValueInUnits(QuantityKind.Coordinates, Units) + RESULTSConstraintSpringReactionsMAT.Item(i - 1, 2)
            Next
            For j = 1 To CInt(NumELEMENTS)
                StartNode = Element(j - 1).NodeI
                EndNode = Element(j - 1).NodeJ
                XI = Node(StartNode - 1).X.ValueInUnits(QuantityKind.Coordinates, Units)
                YI = Node(StartNode - 1).Y.ValueInUnits(QuantityKind.Coordinates, Units)
                XJ = Node(EndNode - 1).X.ValueInUnits(QuantityKind.Coordinates, Units)
                YJ = Node(EndNode - 1).Y.ValueInUnits(QuantityKind.Coordinates, Units)
                L = ElementLength(j)
                Dim Rho As Double = Material(Element(j - 1).Material - 1).d.ValueInUnits(QuantityKind.Density, Units)
                SecArea = Section(Element(j - 1).Section - 1).Area.ValueInUnits(QuantityKind.Area, Units)
                qXi = ElementalLoad(j - 1).fXi.ValueInUnits(QuantityKind.DistributedLoad, Units)
                qXj = ElementalLoad(j - 1).fXj.ValueInUnits(QuantityKind.DistributedLoad, Units)
                qYi = ElementalLoad(j - 1).fYi.ValueInUnits(QuantityKind.DistributedLoad, Units)
                qYj = ElementalLoad(j - 1).fYj.ValueInUnits(QuantityKind.DistributedLoad, Units)
                gX = Rho * SecArea * AccelerationX.ValueInUnits(QuantityKind.Acceleration, Units)
                Dim gY As Double = Rho * SecArea * AccelerationY.ValueInUnits(QuantityKind.Acceleration, Units)
                Dim dY, dX, WeightMomentX, WeightMomentY As Double
                Dim Direction As New Geometry2.Vector2(XJ - XI, YJ - YI)
                Angle = Direction.Angle()
                LoadX = TrapezoidAreaObject(qXi, qXj, L)
                LoadY = TrapezoidAreaObject(qYi, qYj, L)
                WeightX = gX * L
                WeightY = gY * L
                dY = YJ - YI
                dX = XJ - XI
                SumLoadX += LoadX
                SumLoadY += LoadY
                SumWeightX += WeightX
                SumWeightY += WeightY
                If LoadX <> 0 Then
                    ' The X load resultant acts at height YI plus its position along the element
                    ' times sin(angle). The zero-resultant branch repeats the couple used in
                    ' ElementEndForcesGlobal.
                    LoadMomentX = -LoadX * (YI + WeightedMeanObject(qXi, qXj, L) * Math.Sin(Angle))
                Else
                    LoadMomentX = qXi * L * dY / 6
                End If
                WeightMomentX = -WeightX * (YI + L / 2 * Math.Sin(Angle))
                If LoadY <> 0 Then
                    LoadMomentY = LoadY * (XI + WeightedMeanObject(qYi, qYj, L) * Math.Cos(Angle))
                Else
                    LoadMomentY = -qYi * L * dX / 6
                End If
                WeightMomentY = WeightY * (XI + L / 2 * Math.Cos(Angle))
                SumLoadM += LoadMomentX + LoadMomentY
                SumWeightM += WeightMomentX + WeightMomentY
            Next
            ' Each total adds applied loads, reactions, element loads and weights, so every
            ' component is the sum of all forces acting on the structure.
            TotalX = SumFX + SumRX + SumLoadX + SumWeightX
            TotalY = SumFY + SumRY + SumLoadY + SumWeightY
            TotalM = SumM + SumRM + SumLoadM + SumWeightM
            Result(0) = TotalX
            Result(1) = TotalY
            Result(2) = TotalM
            Return Result
        End Function
        ''' <summary>
        ''' Same arithmetic as TotalNodalLoads, but every value is read from CurrentModel instead of
        ''' this instance, and the result array is built inline.
        ''' </summary>
        Public Function TotalLoadsIncludingElements() As Double()
            Dim L, Angle As Double
            Dim i, j As Integer
            Dim qXi, qYi, LoadX, LoadY, qXj, qYj, XI, YI, WeightX, WeightY, dY, dX As Double
            Dim SumFX, SumFY, SumM, SumLoadX, SumLoadY, SumLoadM, SumWeightX, SumWeightY, SumWeightM, SumRX, SumRY, SumRM, SecArea As Double
            Dim StartNode, EndNode As Long
            Dim XJ, YJ, LoadMomentX, LoadMomentY, TotalX, TotalY, TotalM, gX As Double
            For i = 1 To CInt(CurrentModel.NodeCount())
                SumFX += CurrentModel.NodalLoad(i - 1).FX.ValueInUnits(QuantityKind.Force, CurrentModel.Units)
                SumFY += CurrentModel.NodalLoad(i - 1).FY.ValueInUnits(QuantityKind.Force, CurrentModel.Units)
                SumM += -CurrentModel.NodalLoad(i - 1).FX.ValueInUnits(QuantityKind.Force, CurrentModel.Units) * CurrentModel.Node(i - 1).Y.ValueInUnits(QuantityKind.Coordinates, CurrentModel.Units) + CurrentModel.NodalLoad(i - 1).FY.ValueInUnits(QuantityKind.Force, CurrentModel.Units) * CurrentModel.Node(i - 1).X.ValueInUnits(QuantityKind.Coordinates, CurrentModel.Units) + CurrentModel.NodalLoad(i - 1).MZ.ValueInUnits(QuantityKind.Moment, CurrentModel.Units)
                SumRX += CurrentModel.RESULTSConstraintSpringReactionsMAT.Item(i - 1, 0)
                SumRY += CurrentModel.RESULTSConstraintSpringReactionsMAT.Item(i - 1, 1)
                SumRM += -CurrentModel.RESULTSConstraintSpringReactionsMAT.Item(i - 1, 0) * CurrentModel.Node(i - 1).Y.ValueInUnits(QuantityKind.Coordinates, CurrentModel.Units) + CurrentModel.RESULTSConstraintSpringReactionsMAT.Item(i - 1, 1) * CurrentModel.Node(i - 1).X.ValueInUnits(QuantityKind.Coordinates, CurrentModel.Units) + CurrentModel.RESULTSConstraintSpringReactionsMAT.Item(i - 1, 2)
            Next
            For j = 1 To CInt(CurrentModel.NumELEMENTS)
                StartNode = CurrentModel.Element(j - 1).NodeI
                EndNode = CurrentModel.Element(j - 1).NodeJ
                XI = CurrentModel.Node(StartNode - 1).X.ValueInUnits(QuantityKind.Coordinates, CurrentModel.Units)
                YI = CurrentModel.Node(StartNode - 1).Y.ValueInUnits(QuantityKind.Coordinates, CurrentModel.Units)
                XJ = CurrentModel.Node(EndNode - 1).X.ValueInUnits(QuantityKind.Coordinates, CurrentModel.Units)
                YJ = CurrentModel.Node(EndNode - 1).Y.ValueInUnits(QuantityKind.Coordinates, CurrentModel.Units)
                L = CurrentModel.ElementLength(j)
                Dim Rho As Double = CurrentModel.Material(CurrentModel.Element(j - 1).Material - 1).d.ValueInUnits(QuantityKind.Density, CurrentModel.Units)
                SecArea = CurrentModel.Section(CurrentModel.Element(j - 1).Section - 1).Area.ValueInUnits(QuantityKind.Area, CurrentModel.Units)
                qXi = CurrentModel.ElementalLoad(j - 1).fXi.ValueInUnits(QuantityKind.DistributedLoad, CurrentModel.Units)
                qXj = CurrentModel.ElementalLoad(j - 1).fXj.ValueInUnits(QuantityKind.DistributedLoad, CurrentModel.Units)
                qYi = CurrentModel.ElementalLoad(j - 1).fYi.ValueInUnits(QuantityKind.DistributedLoad, CurrentModel.Units)
                qYj = CurrentModel.ElementalLoad(j - 1).fYj.ValueInUnits(QuantityKind.DistributedLoad, CurrentModel.Units)
                gX = Rho * SecArea * CurrentModel.AccelerationX.ValueInUnits(QuantityKind.Acceleration, CurrentModel.Units)
                Dim gY As Double = Rho * SecArea * CurrentModel.AccelerationY.ValueInUnits(QuantityKind.Acceleration, CurrentModel.Units)
                Dim WeightMomentX, WeightMomentY As Double
                Dim Direction As New Geometry2.Vector2(XJ - XI, YJ - YI)
                Angle = Direction.Angle()
                LoadX = TrapezoidAreaObject(qXi, qXj, L)
                LoadY = TrapezoidAreaObject(qYi, qYj, L)
                WeightX = gX * L
                WeightY = gY * L
                dY = YJ - YI
                dX = XJ - XI
                SumLoadX += LoadX
                SumLoadY += LoadY
                SumWeightX += WeightX
                SumWeightY += WeightY
                If LoadX <> 0 Then
                    LoadMomentX = -LoadX * (YI + WeightedMeanObject(qXi, qXj, L) * Math.Sin(Angle))
                Else
                    LoadMomentX = qXi * L * dY / 6
                End If
                WeightMomentX = -WeightX * (YI + L / 2 * Math.Sin(Angle))
                If LoadY <> 0 Then
                    LoadMomentY = LoadY * (XI + WeightedMeanObject(qYi, qYj, L) * Math.Cos(Angle))
                Else
                    LoadMomentY = -qYi * L * dX / 6
                End If
                WeightMomentY = WeightY * (XI + L / 2 * Math.Cos(Angle))
                SumLoadM += LoadMomentX + LoadMomentY
                SumWeightM += WeightMomentX + WeightMomentY
            Next
            TotalX = SumFX + SumRX + SumLoadX + SumWeightX
            TotalY = SumFY + SumRY + SumLoadY + SumWeightY
            TotalM = SumM + SumRM + SumLoadM + SumWeightM
            Return New Double() {TotalX, TotalY, TotalM}
        End Function

        ''' <summary>
        ''' Restraint flags per node for X, Y and rotation. ToString writes them as
        ''' NumericMath.BoolToByte values joined by a resource separator.
        ''' </summary>
        <Serializable>
        Public Structure ConstraintStructure
            Public DXCon As Boolean
            Public DYCon As Boolean
            Public RZCon As Boolean
            Public Overrides Function ToString() As String
                Return NumericMath.BoolToByte(DXCon).ToString() + ResourceStrings.Lookup(-418954756) + NumericMath.BoolToByte(DYCon).ToString() + ResourceStrings.Lookup(-418954756) + NumericMath.BoolToByte(RZCon).ToString()
            End Function
        End Structure
        <Serializable>
        Public Structure ElementStructure
            Public NodeI As Long
            Public NodeJ As Long
            Public Material As Long
            Public Section As Long
            Public HingeI As Boolean
            Public HingeJ As Boolean
            Public Overrides Function ToString() As String
                Return Material.ToString() + ResourceStrings.Lookup(-418954756) + Section.ToString() + ResourceStrings.Lookup(-418954756) + NodeI.ToString() + ResourceStrings.Lookup(-418954756) + NodeJ.ToString() + ResourceStrings.Lookup(-418954756) + NumericMath.BoolToByte(HingeI).ToString() + ResourceStrings.Lookup(-418954756) + NumericMath.BoolToByte(HingeJ).ToString()
            End Function
        End Structure
        <Serializable>
        Public Structure ElementalLoadStructure
            Public fXi As QuantityStructure
            Public fXj As QuantityStructure
            Public fYi As QuantityStructure
            Public fYj As QuantityStructure
            Public Overrides Function ToString() As String
                Return fXi.GivenValue.ToString() + ResourceStrings.Lookup(-418954756) + fXj.GivenValue.ToString() + ResourceStrings.Lookup(-418954756) + fYi.GivenValue.ToString() + ResourceStrings.Lookup(-418954756) + fYj.GivenValue.ToString()
            End Function
        End Structure
        ''' <summary>
        ''' Name is a fixed-length string of 20 for Visual Basic file I/O. ToString includes only E
        ''' and d, which are converted with the ElasticModulus and Density kinds.
        ''' </summary>
        <Serializable>
        Public Structure MaterialStructure
            <VBFixedString(20)> Public Name As String
            Public E As QuantityStructure
            Public d As QuantityStructure
            Public Overrides Function ToString() As String
                Return E.GivenValue.ToString() + ResourceStrings.Lookup(-418954756) + d.GivenValue.ToString()
            End Function
        End Structure
        ''' <summary>
        ''' PartitionDisplacements converts FX and FY with the Force kind and MZ with the Moment
        ''' kind.
        ''' </summary>
        <Serializable>
        Public Structure NodalLoadStructure
            Public FX As QuantityStructure
            Public FY As QuantityStructure
            Public MZ As QuantityStructure
            Public Overrides Function ToString() As String
                Return FX.GivenValue.ToString() + ResourceStrings.Lookup(-418954756) + FY.GivenValue.ToString() + ResourceStrings.Lookup(-418954756) + MZ.GivenValue.ToString()
            End Function
        End Structure
        ''' <summary>
        ''' Raw coordinates, converted with the Coordinates kind wherever lengths are needed.
        ''' </summary>
        <Serializable>
        Public Structure NodeStructure
            Public X As QuantityStructure
            Public Y As QuantityStructure
            Public Overrides Function ToString() As String
                Return X.GivenValue.ToString() + ResourceStrings.Lookup(-418954756) + Y.GivenValue.ToString()
            End Function
        End Structure
        <Serializable>
        Public Structure SectionStructure
            <VBFixedString(20)> Public Name As String
            Public Area As QuantityStructure
            Public I As QuantityStructure
            Public Overrides Function ToString() As String
                Return Area.GivenValue.ToString() + ResourceStrings.Lookup(-418954756) + I.GivenValue.ToString()
            End Function
        End Structure
        ''' <summary>
        ''' Spring stiffnesses per node. ApplyHingeReleases zeroes KZStif.
        ''' </summary>
        <Serializable>
        Public Structure SpringStructure
            Public KXStif As QuantityStructure
            Public KYStif As QuantityStructure
            Public KZStif As QuantityStructure
            Public Overrides Function ToString() As String
                Return KXStif.GivenValue.ToString() + ResourceStrings.Lookup(-418954756) + KYStif.GivenValue.ToString() + ResourceStrings.Lookup(-418954756) + KZStif.GivenValue.ToString()
            End Function
        End Structure
    End Class

#End Region


#Region "Model/Analysis - Analysis Tools: " ' ----------------------------------------------------------------------------------------------------

#Region "Model/Analysis - Analysis Routines: " ' -------------------------------------------------------------------------------------------------

    ''' <summary>
    ''' Global 1-based DOF number for a 1-based node and a direction of 1 (X), 2 (Y) or 3
    ''' (rotation). Node 2, direction 3 gives 3 × 1 + 3 = 6.
    ''' </summary>
    Function DofIndex(ByVal Node As Int64, ByVal Direction As Single) As Int64
        DofIndex = CLng(3 * (Node - 1) + Direction)
    End Function
    ''' <summary>
    ''' Recovers the node from a DOF, the inverse of DofIndex. DOF 6 gives Int(5 / 3) + 1 = 2, and
    ''' DOF 7 gives 3.
    ''' </summary>
    Function NodeOfDof(ByVal DOF As Int64) As Int64
        NodeOfDof = CLng(Int((DOF - 1) / 3) + 1)
    End Function
    ''' <summary>
    ''' Direction of a DOF: DOF 7 gives 7 − 6 = 1. Multiples of 3 give 0, which maps to 3, so DOF 6
    ''' is direction 3.
    ''' </summary>
    Function DofDirection(ByVal DOF As Int64) As Int64
        Dim Dir As Int64
        Dir = CLng(DOF - 3 * Int(DOF / 3))
        If Dir = 0 Then DofDirection = 3 Else DofDirection = Dir
    End Function

    ''' <summary>
    ''' Counts restrained DOFs, sets UnknownDisplacementsNUM, and fills DOFsRearrangedOrderVEC with
    ''' free DOF numbers first in ascending order, then the restrained ones. Example with 2 nodes
    ''' and node 1 fully fixed: NumDOFs is 6, 3 are restrained, and the order is 4, 5, 6, 1, 2, 3.
    ''' NumDOFs and DOFsRearrangedOrderVEC must be set up before the call.
    ''' </summary>
    Sub RearrangeDofs()
        Dim i As Int64
        Dim NumRestrainedDOFs As Int64 = 0
        Dim UnRestrainedorders As Int64 = 0
        Dim Restrainedorder As Int64 = 0
        Dim CurrentDOFNode As Int64
        Dim CurrentDOFDirection As Int64
        Dim DOFConstraint As Boolean
        For i = 0 To CurrentModel.NodeCount() - 1 'Count all restraint
            If CurrentModel.Constraint(i).DXCon = True Then NumRestrainedDOFs = NumRestrainedDOFs + 1
            If CurrentModel.Constraint(i).DYCon = True Then NumRestrainedDOFs = NumRestrainedDOFs + 1
            If CurrentModel.Constraint(i).RZCon = True Then NumRestrainedDOFs = NumRestrainedDOFs + 1
        Next i
        CurrentModel.UnknownDisplacementsNUM = CurrentModel.NumDOFs - NumRestrainedDOFs
        For i = 1 To CurrentModel.NumDOFs
            CurrentDOFNode = NodeOfDof(i)
            CurrentDOFDirection = DofDirection(i)
            ' Exactly one of these three lines runs, because DofDirection returns 1, 2 or 3.
            ' DOFConstraint therefore never carries over from the previous DOF.
            If (CurrentDOFDirection = 1) Then DOFConstraint = CurrentModel.Constraint(CurrentDOFNode - 1).DXCon
            If (CurrentDOFDirection = 2) Then DOFConstraint = CurrentModel.Constraint(CurrentDOFNode - 1).DYCon
            If (CurrentDOFDirection = 3) Then DOFConstraint = CurrentModel.Constraint(CurrentDOFNode - 1).RZCon
            If (DOFConstraint = False) Then
                UnRestrainedorders += 1
                CurrentModel.DOFsRearrangedOrderVEC.Item(UnRestrainedorders - 1, 0) = i
            Else
                Restrainedorder += 1
                ' Restrained DOFs fill the slots after the free ones, starting at index
                ' UnknownDisplacementsNUM.
                CurrentModel.DOFsRearrangedOrderVEC.Item(CurrentModel.UnknownDisplacementsNUM + Restrainedorder - 1, 0) = i
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Adds a 6-entry element vector into EquivalentForcesVEC: entries 0–2 go to the three DOFs of
    ''' ElementNode1, and 3–5 to those of ElementNode2. For ElementNode1 = 2 the first row is 3 × 1
    ''' + 1 = 4, so its entries land in 0-based rows 3 to 5. Contributions add to whatever the
    ''' vector already holds.
    ''' </summary>
    Sub AddElementForcesToGlobal(ByVal LoadVEC As Matrix1, ByVal ElementNode1 As Long, ByVal ElementNode2 As Long)
        Dim UnknownDisplacementMATRowsCount1 As Long = 3 * (ElementNode1 - 1) + 1
        Dim UnknownDisplacementMATRowsCount2 As Long = 3 * (ElementNode2 - 1) + 1
        Dim IndexVEC As Integer
        For IndexVEC = UnknownDisplacementMATRowsCount1 To UnknownDisplacementMATRowsCount1 + 2
            CurrentModel.EquivalentForcesVEC.Item(IndexVEC - 1, 0) += LoadVEC.Item(IndexVEC - UnknownDisplacementMATRowsCount1, 0)
        Next IndexVEC
        For IndexVEC = UnknownDisplacementMATRowsCount2 To UnknownDisplacementMATRowsCount2 + 2
            CurrentModel.EquivalentForcesVEC.Item(IndexVEC - 1, 0) += LoadVEC.Item(IndexVEC - UnknownDisplacementMATRowsCount2 + 3, 0)
        Next IndexVEC
    End Sub

#End Region


#Region "Model/Analysis - Analysis Routines: " ' -------------------------------------------------------------------------------------------------

    ''' <summary>
    ''' Builds the nodal load vector in model units, subtracts EquivalentForcesVEC, reorders the
    ''' result with DOFsRearrangedOrderVEC, and splits it into UnknownDisplacementsVEC and
    ''' SupportDisplacementsVEC. RearrangeDofs and the equivalent-force assembly must run first.
    ''' </summary>
    Sub PartitionDisplacements()
        Dim i As Int64
        Dim Fload As Matrix1 = New Matrix1(CurrentModel.NumDOFs, 1)
        Dim Freact As Matrix1 = New Matrix1(CurrentModel.NumDOFs, 1)
        Dim NewFreact As Matrix1 = New Matrix1(CurrentModel.NumDOFs, 1)
        Dim NumNodalLoads As Int64 = CurrentModel.NodeCount()
        For i = 1 To NumNodalLoads
            ' Node i fills 0-based rows 3(i−1), 3(i−1)+1 and 3(i−1)+2 with FX, FY and MZ, the same
            ' layout that DofIndex uses.
            Fload.Item(3 * (i - 1) + 1 - 1, 0) = CurrentModel.NodalLoad(i - 1).FX.ValueInUnits(QuantityKind.Force, CurrentModel.Units)
            Fload.Item(3 * (i - 1) + 2 - 1, 0) = CurrentModel.NodalLoad(i - 1).FY.ValueInUnits(QuantityKind.Force, CurrentModel.Units)
            Fload.Item(3 * (i - 1) + 3 - 1, 0) = CurrentModel.NodalLoad(i - 1).MZ.ValueInUnits(QuantityKind.Moment, CurrentModel.Units)
        Next i 'Nodal 
        NewFreact = PermuteVector(Fload - CurrentModel.EquivalentForcesVEC, CurrentModel.DOFsRearrangedOrderVEC) 'ReArrange
        ' Both parts hold entries of the permuted net load vector: rows 1 to
        ' UnknownDisplacementsNUM, then the remaining rows up to NumDOFs, by the bounds passed to
        ' Submatrix.
        UnknownDisplacementsVEC = NewFreact.Submatrix(1, 1, CurrentModel.UnknownDisplacementsNUM, 1) 'Make Global MAT
        SupportDisplacementsVEC = NewFreact.Submatrix(CurrentModel.UnknownDisplacementsNUM + 1, 1, CurrentModel.NumDOFs, 1) 'Make Global MAT
    End Sub

#End Region


#Region "Model/Analysis - AntiStructureShape Equivalent Load Routines: " ' -----------------------------------------------------------------------

    ''' <summary>
    ''' Local 6×6 stiffness for DOFs in the order u, v, θ at I, then u, v, θ at J. The axial terms
    ''' are ±EA/L, and the bending terms are built from 12EI/L³, 6EI/L², 4EI/L and 2EI/L. With E
    ''' 200, A 0.01, I 0.0001 and L 2: EA/L = 1, 12EI/L³ = 0.03, 6EI/L² = 0.03, 4EI/L = 0.04 and
    ''' 2EI/L = 0.02.
    ''' </summary>
    Function BeamElementStiffness(ByVal E As Double, ByVal A As Double, ByVal I As Double, ByVal L As Double) As Matrix1 'G(local)
        Dim U2 As Double
        Dim M1 As Matrix1 = New Matrix1(6)
        U2 = E * A / L
        M1.Item(0, 0) = U2
        M1.Item(0, 3) = -U2
        M1.Item(3, 0) = -U2
        M1.Item(3, 3) = U2
        Dim U1 As Double
        Dim U3 As Double
        Dim U4 As Double
        U1 = 12 * E * I / L ^ 3
        U3 = 6 * E * I / L ^ 2
        U4 = 4 * E * I / L
        Dim U5 As Double = 2 * E * I / L
        M1.Item(1, 1) = U1
        M1.Item(1, 2) = U3
        M1.Item(1, 4) = -U1
        M1.Item(1, 5) = U3
        M1.Item(2, 1) = U3
        M1.Item(2, 2) = U4
        M1.Item(2, 4) = -U3
        M1.Item(2, 5) = U5
        M1.Item(4, 1) = -U1
        M1.Item(4, 2) = -U3
        M1.Item(4, 4) = U1
        M1.Item(4, 5) = -U3
        M1.Item(5, 1) = U3
        M1.Item(5, 2) = U5
        M1.Item(5, 4) = -U3
        M1.Item(5, 5) = U4
        Return M1
    End Function
    ''' <summary>
    ''' Fills only the four axial terms ±EA/L. All bending rows and columns stay zero.
    ''' </summary>
    Function BarElementStiffness(ByVal E As Double, ByVal A As Double, ByVal I As Double, ByVal L As Double) As Matrix1 'N
        Dim U2 As Double
        Dim M1 As Matrix1 = New Matrix1(6)
        U2 = E * A / L
        M1.Item(0, 0) = U2
        M1.Item(0, 3) = -U2
        M1.Item(3, 0) = -U2
        M1.Item(3, 3) = U2
        Return M1
    End Function
    ''' <summary>
    ''' Rotation released at I: row and column 2 stay zero, and the bending terms drop to 3EI/L³,
    ''' 3EI/L² and 3EI/L. With EI 0.02 and L 2, these are 0.0075, 0.015 and 0.03.
    ''' </summary>
    Function PinnedStartStiffness(ByVal E As Double, ByVal A As Double, ByVal I As Double, ByVal L As Double) As Matrix1
        Dim U2 As Double
        Dim U1 As Double
        Dim U3 As Double
        Dim M1 As Matrix1 = New Matrix1(6)
        U2 = E * A / L
        M1.Item(0, 0) = U2
        M1.Item(0, 3) = -U2
        M1.Item(3, 0) = -U2
        M1.Item(3, 3) = U2
        U1 = 3 * E * I / L ^ 3
        U3 = 3 * E * I / L ^ 2
        Dim U6 As Double = 3 * E * I / L
        M1.Item(1, 1) = U1
        M1.Item(1, 4) = -U1
        M1.Item(1, 5) = U3
        M1.Item(4, 1) = -U1
        M1.Item(4, 4) = U1
        M1.Item(4, 5) = -U3
        M1.Item(5, 1) = U3
        M1.Item(5, 4) = -U3
        M1.Item(5, 5) = U6
        Return M1
    End Function
    ''' <summary>
    ''' Mirror of PinnedStartStiffness with the rotation released at J: row and column 5 stay zero,
    ''' and the rotational term sits at position (2, 2).
    ''' </summary>
    Function PinnedEndStiffness(ByVal E As Double, ByVal A As Double, ByVal I As Double, ByVal L As Double) As Matrix1
        Dim U2 As Double
        Dim U1 As Double
        Dim U3 As Double
        Dim M1 As Matrix1 = New Matrix1(6)
        U2 = E * A / L
        M1.Item(0, 0) = U2
        M1.Item(0, 3) = -U2
        M1.Item(3, 0) = -U2
        M1.Item(3, 3) = U2
        U1 = 3 * E * I / L ^ 3
        U3 = 3 * E * I / L ^ 2
        Dim U4 As Double = 3 * E * I / L
        M1.Item(1, 1) = U1
        M1.Item(1, 2) = U3
        M1.Item(1, 4) = -U1
        M1.Item(2, 1) = U3
        M1.Item(2, 2) = U4
        M1.Item(2, 4) = -U3
        M1.Item(4, 1) = -U1
        M1.Item(4, 2) = -U3
        M1.Item(4, 4) = U1
        Return M1
    End Function
    Function TransformationMatrix(ByVal NodeI As TwoDPoint, ByVal NodeJ As TwoDPoint) As Matrix1 'T
        Dim M1 As Matrix1 = New Matrix1(6)
        Dim L As Double = Distance2D(NodeI, NodeJ)
        Dim COS_X As Double = (NodeJ.X - NodeI.X) / L
        Dim COS_Y As Double = (NodeJ.Y - NodeI.Y) / L
        M1.Item(0, 0) = COS_X
        M1.Item(0, 1) = COS_Y
        M1.Item(1, 0) = -COS_Y
        M1.Item(1, 1) = COS_X
        M1.Item(2, 2) = 1
        M1.Item(3, 3) = COS_X
        M1.Item(3, 4) = COS_Y
        M1.Item(4, 3) = -COS_Y
        M1.Item(4, 4) = COS_X
        M1.Item(5, 5) = 1
        Return M1
    End Function
    ''' <summary>
    ''' Builds KM(i, j) = KL(T(i) − 1, T(j) − 1), with T holding 1-based DOF numbers such as
    ''' DOFsRearrangedOrderVEC, so free DOFs come first. It walks CurrentModel.NumDOFs rows and
    ''' columns, so KL must be at least that size.
    ''' </summary>
    Function PermuteSquareMatrix(ByVal KL As Matrix1, ByVal T As Matrix1) As Matrix1
        Dim i, j As Integer
        Dim KM As Matrix1 = New Matrix1(KL.Rows)
        For i = 0 To CurrentModel.NumDOFs - 1 Step 1
            For j = 0 To CurrentModel.NumDOFs - 1 Step 1
                KM.Item(i, j) = KL.Item(T.Item(i, 0) - 1, T.Item(j, 0) - 1)
            Next
        Next
        Return KM
    End Function
    ''' <summary>
    ''' Vector version: FM(i) = FL(T(i) − 1). With the order 4, 5, 6, 1, 2, 3, FM starts with FL
    ''' rows 3, 4 and 5.
    ''' </summary>
    Function PermuteVector(ByVal FL As Matrix1, ByVal T As Matrix1) As Matrix1
        Dim i As Integer
        Dim FM As Matrix1 = New Matrix1(FL.Rows, 1)
        For i = 0 To CurrentModel.NumDOFs - 1 Step 1
            FM.Item(i, 0) = FL.Item(T.Item(i, 0) - 1, 0)
        Next
        Return FM
    End Function
    ''' <summary>
    ''' Fixed-end force vector, in local DOF order, for a linearly varying load. The q1 values act
    ''' along the element and the q2 values across it, and the releases Rel1 and Rel2 choose one of
    ''' four transverse patterns. The axial parts go to entries 0 and 3.
    ''' </summary>
    Function FixedEndForcesDistributed(ByVal L As Double, ByVal Rel1 As Boolean, ByVal Rel2 As Boolean, ByVal q1gi As Double, ByVal q1gj As Double, ByVal q2gi As Double, ByVal q2gj As Double) As Matrix1
        Dim F11 As Double
        Dim F21 As Double
        Dim M1 As Matrix1 = New Matrix1(6, 1)
        Dim M2 As Matrix1 = New Matrix1(6, 1)
        ' Axial share: a uniform q1 of 6 over L = 2 gives −6 at each end, −qL in total.
        F11 = -(q1gi / 3 + q1gj / 6) * L
        F21 = -(q1gi / 6 + q1gj / 3) * L
        M1.Item(0, 0) = F11
        M1.Item(3, 0) = F21
        If Rel1 = False And Rel2 = False Then
            M2.Item(1, 0) = -L / 20 * (7 * q2gi + 3 * q2gj)
            M2.Item(2, 0) = -L ^ 2 / 60 * (3 * q2gi + 2 * q2gj)
            M2.Item(4, 0) = -L / 20 * (3 * q2gi + 7 * q2gj)
            M2.Item(5, 0) = L ^ 2 / 60 * (2 * q2gi + 3 * q2gj)
        ElseIf Rel1 = True And Rel2 = False Then
            M2.Item(1, 0) = -L / 40 * (11 * q2gi + 4 * q2gj)
            M2.Item(4, 0) = -L / 40 * (9 * q2gi + 16 * q2gj)
            M2.Item(5, 0) = L ^ 2 / 120 * (7 * q2gi + 8 * q2gj)
        ElseIf Rel1 = False And Rel2 = True Then
            M2.Item(1, 0) = -L / 40 * (16 * q2gi + 9 * q2gj)
            M2.Item(2, 0) = -L ^ 2 / 120 * (8 * q2gi + 7 * q2gj)
            M2.Item(4, 0) = -L / 40 * (4 * q2gi + 11 * q2gj)
        ElseIf Rel1 = True And Rel2 = True Then
            M2.Item(1, 0) = -L / 6 * (2 * q2gi + q2gj)
            M2.Item(4, 0) = -L / 6 * (q2gi + 2 * q2gj)
        End If
        ' The axial and transverse parts fill different entries, so their sum is the combined
        ' vector.
        Return M1 + M2
    End Function

#End Region

#End Region

End Module
