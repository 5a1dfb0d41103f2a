Partial Module ModelAndAnalysis

    ''' <summary>
    ''' The kinds of quantity that carry a unit, in UnitConversion's order. The names after Rotation
    ''' are other names callers use for the same kinds, so each has the value of the kind it stands for.
    ''' </summary>
    Public Enum QuantityKind
        Coordinates
        Acceleration
        ElasticModulus
        Density
        Dummy1
        Area
        MomentOfInertia
        SectionDims
        Stiffness
        Force
        DistributedLoad
        Angle
        Length1
        Volume
        Mass
        Moment
        Displacement
        Dummy2
        Dummy3
        Dummy4
        RotationalStiffness
        Rotation
        SpecificWeight
        Display
        Factor
        Length = Coordinates
        Modulus = ElasticModulus
        Tensile_Stiffness_ElasticModulus = ElasticModulus
        CModElast = ElasticModulus
        MassDensity = Density
        CSlectSpecWeig = Density
        SectionArea = Area
        CSectArea = Area
        Inertia = MomentOfInertia
        MomentOfInertiaZZ = MomentOfInertia
        CSectI_J = MomentOfInertia
        Tensile_LoadFXi = DistributedLoad
        Reactive_Forces_FR = Force
        Reactive_Moments_MR = Moment
        Angles = Angle
        dDistance_Locations_x = Length1
        CMass = Mass
    End Enum

End Module
