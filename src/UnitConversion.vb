' Converts numbers between measurement units for each quantity kind, using per-dimension tables of
' unit names and multipliers held in the module-level Tables. InitializeTables fills every table
' and must run before GetFactor, HasUnit, ConvertToBase or ConvertBetween, because until then the
' arrays are Nothing and reading their Length throws. Each table lists how many of each unit make
' one reference unit, with an empty-named row of factor 1 at index 0. GetFactor maps a
' QuantityKind to a table, with several kinds sharing one table, and both converters turn a pair
' of looked-up factors into a ratio. ToSafeString and ToSafeText stand apart from the tables and
' append a looked-up resource string to non-empty values.
Imports PelsaNex.ModelAndAnalysis

''' <summary>
''' Every member is module-level and shared program-wide, and Tables is the one piece of mutable
''' state that all the lookups below read.
''' </summary>
Module UnitConversion

    ''' <summary>
    ''' One row of a unit table. GetFactor and HasUnit match Name by plain string equality, and
    ''' Factor is the number of this unit that make one of the table's reference unit.
    ''' </summary>
    Structure UnitEntry
        Dim Name As String
        Dim Factor As Double
        Dim Offset As Double
    End Structure

    ''' <summary>
    ''' Holds one array per dimension, but the kinds do not map one-to-one. The Coordinates,
    ''' SectionDims, Length1 and Displacement kinds all read Length. Stiffness and DistributedLoad
    ''' both read DistributedLoad. Angle and Rotation both read Rotation.
    ''' </summary>
    Structure UnitTables
        Dim Acceleration() As UnitEntry
        Dim ElasticModulus() As UnitEntry  'Elastic Modulus
        Dim Density() As UnitEntry  'Density
        Dim Area() As UnitEntry  'Area
        Dim MomentOfInertia() As UnitEntry  'Moment of Inertia
        ''' <summary>
        ''' Four kinds are routed here, so any unit name added to this table becomes valid, with the
        ''' same factor, for all four of them.
        ''' </summary>
        Dim Length() As UnitEntry  'Section Dimensions
        Dim Volume() As UnitEntry  'Volume
        Dim Mass() As UnitEntry  'Mass
        Dim Moment() As UnitEntry  'Moment
        Dim Force() As UnitEntry  'Force
        ''' <summary>
        ''' Serves both QuantityKind.Angle and QuantityKind.Rotation.
        ''' </summary>
        Dim Rotation() As UnitEntry  'Angle
        ''' <summary>
        ''' Filled by the force-per-length block of InitializeTables and read for both the Stiffness
        ''' and DistributedLoad kinds.
        ''' </summary>
        Dim DistributedLoad() As UnitEntry  'Stiffness
        Dim RotationalStiffness() As UnitEntry  'Rotational stiffness
    End Structure

    ''' <summary>
    ''' Stays Nothing until InitializeTables runs. After that each array is trimmed so its Length
    ''' equals the number of rows written, which keeps the lookup loops inside real rows.
    ''' </summary>
    Public Tables As UnitTables


    ''' <summary>
    ''' Returns the Factor of the first row in kind's table whose Name equals unitName. If no row
    ''' matches, or kind is a Dummy value, nothing is assigned and the Double default 0 comes back.
    ''' An empty or Nothing unitName matches row 0, giving 1, because VB string equality treats
    ''' Nothing as equal to the empty string.
    ''' </summary>
    Function GetFactor(kind As QuantityKind, unitName As String) As Double

        ' VB Case blocks never fall through, so an empty Case such as Dummy1 runs nothing instead
        ' of continuing into the Area block below it.
        Select Case kind
            Case QuantityKind.Coordinates
                ' Exit For stops at the first match, so if two rows of a table ever shared a name,
                ' the earlier row's factor would be used.
                For i = 0 To Tables.Length.Length - 1
                    If Tables.Length(i).Name = unitName Then
                        ' Assigning to the function name sets the return value without leaving the
                        ' function; control continues past End Select to the end.
                        GetFactor = Tables.Length(i).Factor
                        Exit For
                    End If
                Next
            Case QuantityKind.Acceleration
                For i = 0 To Tables.Acceleration.Length - 1
                    If Tables.Acceleration(i).Name = unitName Then
                        GetFactor = Tables.Acceleration(i).Factor
                        Exit For
                    End If
                Next
            Case QuantityKind.ElasticModulus
                For i = 0 To Tables.ElasticModulus.Length - 1
                    If Tables.ElasticModulus(i).Name = unitName Then
                        GetFactor = Tables.ElasticModulus(i).Factor
                        Exit For
                    End If
                Next
            Case QuantityKind.Density
                For i = 0 To Tables.Density.Length - 1
                    If Tables.Density(i).Name = unitName Then
                        GetFactor = Tables.Density(i).Factor
                        Exit For
                    End If
                Next
            ' Leaves the result at 0. A caller that divides by it gets Infinity or NaN rather than
            ' an exception.
            Case QuantityKind.Dummy1
            Case QuantityKind.Area
                For i = 0 To Tables.Area.Length - 1
                    If Tables.Area(i).Name = unitName Then
                        GetFactor = Tables.Area(i).Factor
                        Exit For
                    End If
                Next
            Case QuantityKind.MomentOfInertia
                For i = 0 To Tables.MomentOfInertia.Length - 1
                    If Tables.MomentOfInertia(i).Name = unitName Then
                        GetFactor = Tables.MomentOfInertia(i).Factor
                        Exit For
                    End If
                Next
            ' Reads the same Length rows as Coordinates, so the two kinds accept identical names
            ' with identical factors.
            Case QuantityKind.SectionDims
                For i = 0 To Tables.Length.Length - 1
                    If Tables.Length(i).Name = unitName Then
                        GetFactor = Tables.Length(i).Factor
                        Exit For
                    End If
                Next
            ' Looked up in the DistributedLoad array, the same rows used by the
            ' QuantityKind.DistributedLoad case further down.
            Case QuantityKind.Stiffness
                For i = 0 To Tables.DistributedLoad.Length - 1
                    If Tables.DistributedLoad(i).Name = unitName Then
                        GetFactor = Tables.DistributedLoad(i).Factor
                        Exit For
                    End If
                Next
            Case QuantityKind.Force
                For i = 0 To Tables.Force.Length - 1
                    If Tables.Force(i).Name = unitName Then
                        GetFactor = Tables.Force(i).Factor
                        Exit For
                    End If
                Next
            Case QuantityKind.DistributedLoad
                For i = 0 To Tables.DistributedLoad.Length - 1
                    If Tables.DistributedLoad(i).Name = unitName Then
                        GetFactor = Tables.DistributedLoad(i).Factor
                        Exit For
                    End If
                Next
            ' Reads the Rotation array; the Rotation case at the bottom runs the same loop.
            Case QuantityKind.Angle
                For i = 0 To Tables.Rotation.Length - 1
                    If Tables.Rotation(i).Name = unitName Then
                        GetFactor = Tables.Rotation(i).Factor
                        Exit For
                    End If
                Next
            ' Length1 also reads the Length table.
            Case QuantityKind.Length1
                For i = 0 To Tables.Length.Length - 1
                    If Tables.Length(i).Name = unitName Then
                        GetFactor = Tables.Length(i).Factor
                        Exit For
                    End If
                Next
            Case QuantityKind.Volume
                For i = 0 To Tables.Volume.Length - 1
                    If Tables.Volume(i).Name = unitName Then
                        GetFactor = Tables.Volume(i).Factor
                        Exit For
                    End If
                Next
            Case QuantityKind.Mass
                For i = 0 To Tables.Mass.Length - 1
                    If Tables.Mass(i).Name = unitName Then
                        GetFactor = Tables.Mass(i).Factor
                        Exit For
                    End If
                Next
            Case QuantityKind.Moment
                For i = 0 To Tables.Moment.Length - 1
                    If Tables.Moment(i).Name = unitName Then
                        GetFactor = Tables.Moment(i).Factor
                        Exit For
                    End If
                Next
            ' Displacement reads the Length table too, so it shares names and factors with
            ' Coordinates.
            Case QuantityKind.Displacement
                For i = 0 To Tables.Length.Length - 1
                    If Tables.Length(i).Name = unitName Then
                        GetFactor = Tables.Length(i).Factor
                        Exit For
                    End If
                Next
            ' These three kinds, like Dummy1, map to no table and return 0.
            Case QuantityKind.Dummy2
            Case QuantityKind.Dummy3
            Case QuantityKind.Dummy4
            Case QuantityKind.RotationalStiffness
                For i = 0 To Tables.RotationalStiffness.Length - 1
                    If Tables.RotationalStiffness(i).Name = unitName Then
                        GetFactor = Tables.RotationalStiffness(i).Factor
                        Exit For
                    End If
                Next
            ' Identical to the Angle case, so the two kinds are interchangeable for factor lookup.
            Case QuantityKind.Rotation
                For i = 0 To Tables.Rotation.Length - 1
                    If Tables.Rotation(i).Name = unitName Then
                        GetFactor = Tables.Rotation(i).Factor
                        Exit For
                    End If
                Next
        End Select

    End Function



    ''' <summary>
    ''' Returns an empty string for an empty value. Otherwise it returns value + the string that
    ''' ResourceStrings.Lookup gives for this fixed key, which is concatenation when value is a
    ''' String.
    ''' </summary>
    Function ToSafeString(value As Object) As String
        ' value is typed Object, so this comparison and the + below are late-bound and depend on
        ' value's runtime type.
        If value = String.Empty Then
            ToSafeString = String.Empty
            Exit Function
        End If
        ToSafeString = value + ResourceStrings.Lookup(-419016349)
    End Function

    ''' <summary>
    ''' Same shape as ToSafeString except for the resource key, so the two differ only in what gets
    ''' appended.
    ''' </summary>
    Function ToSafeText(value As Object) As String
        If value = String.Empty Then
            ToSafeText = String.Empty
            Exit Function
        End If
        ToSafeText = value + ResourceStrings.Lookup(-419016357)
    End Function

    ''' <summary>
    ''' Builds every unit table from scratch. Each block follows one pattern: ReDim to 101 empty
    ''' slots, write rows by pre-incrementing unitsCounter from -1, then ReDim Preserve down to
    ''' unitsCounter so Length equals the rows written. The first ReDim has no Preserve, so calling
    ''' this again discards earlier rows rather than appending to them.
    ''' </summary>
    Sub InitializeTables()
        ' Starting at -1 makes the first += 1 write index 0. After a block it holds the last index
        ' used, which is why the trim uses it directly as the upper bound.
        Dim unitsCounter As Long = -1

        'Coordinates (length)
        ReDim Tables.Length(100)
        ' Every table starts with an empty-named row of factor 1. An empty or Nothing unit name
        ' therefore resolves to the reference unit instead of falling through to 0.
        unitsCounter += 1
        Tables.Length(unitsCounter).Name = String.Empty
        Tables.Length(unitsCounter).Factor = 1  'meters
        unitsCounter += 1
        ' Row 1 is a named unit that also has factor 1, so its name and the empty name convert
        ' identically.
        Tables.Length(unitsCounter).Name = ResourceStrings.Lookup(-418946435)
        Tables.Length(unitsCounter).Factor = 1.0#
        unitsCounter += 1
        ' A factor counts units per reference unit. 100 here means one reference length equals 100
        ' of this unit, so ConvertBetween from the factor-1 row to this row turns 2 into 2 × 100 /
        ' 1 = 200.
        Tables.Length(unitsCounter).Name = ResourceStrings.Lookup(-419016372)
        Tables.Length(unitsCounter).Factor = 100
        unitsCounter += 1
        Tables.Length(unitsCounter).Name = ResourceStrings.Lookup(-419017950)
        Tables.Length(unitsCounter).Factor = 1000
        unitsCounter += 1
        Tables.Length(unitsCounter).Name = ResourceStrings.Lookup(-419016379)
        Tables.Length(unitsCounter).Factor = 10 'decimeters
        unitsCounter += 1
        Tables.Length(unitsCounter).Name = ResourceStrings.Lookup(-419017805)
        ' The Area, Volume and MomentOfInertia factors below are powers of these length factors.
        ' For example, 39.37007874015748 squared is about 1550.0031 and cubed is about 61023.744.
        Tables.Length(unitsCounter).Factor = 39.37007874015748
        unitsCounter += 1
        Tables.Length(unitsCounter).Name = ResourceStrings.Lookup(-419017737)
        Tables.Length(unitsCounter).Factor = 3.2808398950131235
        unitsCounter += 1
        Tables.Length(unitsCounter).Name = ResourceStrings.Lookup(-419016386)
        Tables.Length(unitsCounter).Factor = 1.0936132983377078
        ' Trims the array to 8 rows, indexes 0 to 7. A block writing more than 101 rows would
        ' overrun the initial ReDim and throw before reaching this line.
        ReDim Preserve Tables.Length(unitsCounter)

        'Acceleration (length/time^2)
        unitsCounter = -1
        ' The counter is reset to -1 before each block so every table starts at index 0.
        ReDim Tables.Acceleration(100)
        unitsCounter += 1
        Tables.Acceleration(unitsCounter).Name = String.Empty
        Tables.Acceleration(unitsCounter).Factor = 1  'meters/sec^2
        unitsCounter += 1
        Tables.Acceleration(unitsCounter).Name = ResourceStrings.Lookup(-418951590)
        Tables.Acceleration(unitsCounter).Factor = 1.0#
        unitsCounter += 1
        Tables.Acceleration(unitsCounter).Name = ResourceStrings.Lookup(-419016393)
        Tables.Acceleration(unitsCounter).Factor = 100
        unitsCounter += 1
        Tables.Acceleration(unitsCounter).Name = ResourceStrings.Lookup(-419016405)
        Tables.Acceleration(unitsCounter).Factor = 1000
        unitsCounter += 1
        Tables.Acceleration(unitsCounter).Name = ResourceStrings.Lookup(-419016417)
        Tables.Acceleration(unitsCounter).Factor = 39.37007874015748
        unitsCounter += 1
        Tables.Acceleration(unitsCounter).Name = ResourceStrings.Lookup(-419017752)
        Tables.Acceleration(unitsCounter).Factor = 3.2808398950131235
        unitsCounter += 1
        Tables.Acceleration(unitsCounter).Name = ResourceStrings.Lookup(-419016344)
        ' Same value as one of the Force factors, 0.10197162129779283, so this unit and that force
        ' unit scale alike.
        Tables.Acceleration(unitsCounter).Factor = 0.10197162129779283
        ReDim Preserve Tables.Acceleration(unitsCounter)

        'Elastic modulus (force/length^2)
        unitsCounter = -1
        ' Force-per-area factors are a Force factor divided by an Area factor, with the 100 length
        ' row giving 10000 for area.
        ReDim Tables.ElasticModulus(100)
        unitsCounter += 1
        Tables.ElasticModulus(unitsCounter).Name = String.Empty
        Tables.ElasticModulus(unitsCounter).Factor = 1  'N/m^2
        unitsCounter += 1
        Tables.ElasticModulus(unitsCounter).Name = ResourceStrings.Lookup(-419018105)
        Tables.ElasticModulus(unitsCounter).Factor = 1.0#
        unitsCounter += 1
        Tables.ElasticModulus(unitsCounter).Name = ResourceStrings.Lookup(-419016429)
        ' Equals 1 divided by the Area factor 10000, the force factor 1 over a squared length
        ' factor 100.
        Tables.ElasticModulus(unitsCounter).Factor = 0.0001
        unitsCounter += 1
        Tables.ElasticModulus(unitsCounter).Name = ResourceStrings.Lookup(-419016441)
        Tables.ElasticModulus(unitsCounter).Factor = 0.000001
        unitsCounter += 1
        Tables.ElasticModulus(unitsCounter).Name = ResourceStrings.Lookup(-419016197)
        Tables.ElasticModulus(unitsCounter).Factor = 0.001
        unitsCounter += 1
        Tables.ElasticModulus(unitsCounter).Name = ResourceStrings.Lookup(-419016211)
        Tables.ElasticModulus(unitsCounter).Factor = 0.0000001
        unitsCounter += 1
        Tables.ElasticModulus(unitsCounter).Name = ResourceStrings.Lookup(-419016222)
        Tables.ElasticModulus(unitsCounter).Factor = 0.000000001
        unitsCounter += 1
        Tables.ElasticModulus(unitsCounter).Name = ResourceStrings.Lookup(-419016233)
        Tables.ElasticModulus(unitsCounter).Factor = 0.000001
        unitsCounter += 1
        Tables.ElasticModulus(unitsCounter).Name = ResourceStrings.Lookup(-418911471)
        Tables.ElasticModulus(unitsCounter).Factor = 0.000000001
        unitsCounter += 1
        Tables.ElasticModulus(unitsCounter).Name = ResourceStrings.Lookup(-419016247)
        Tables.ElasticModulus(unitsCounter).Factor = 0.00001
        unitsCounter += 1
        Tables.ElasticModulus(unitsCounter).Name = ResourceStrings.Lookup(-419016253)
        ' Equals the Force factor 0.22480894309971047 divided by the Area factor
        ' 1550.0031000062002, about 0.000145038.
        Tables.ElasticModulus(unitsCounter).Factor = 0.0001450377377302092
        unitsCounter += 1
        Tables.ElasticModulus(unitsCounter).Name = ResourceStrings.Lookup(-419016267)
        Tables.ElasticModulus(unitsCounter).Factor = 0.0000000001450377377302092
        unitsCounter += 1
        ' Likewise 0.22480894309971047 divided by the Area factor 10.763910416709724, about
        ' 0.0208854.
        Tables.ElasticModulus(unitsCounter).Name = ResourceStrings.Lookup(-419016280)
        Tables.ElasticModulus(unitsCounter).Factor = 0.020885434233150126
        unitsCounter += 1
        Tables.ElasticModulus(unitsCounter).Name = ResourceStrings.Lookup(-419016286)
        Tables.ElasticModulus(unitsCounter).Factor = 0.000000020885434233150124
        unitsCounter += 1
        Tables.ElasticModulus(unitsCounter).Name = ResourceStrings.Lookup(-419017764)
        Tables.ElasticModulus(unitsCounter).Factor = 0.00000014503773773020921
        unitsCounter += 1
        Tables.ElasticModulus(unitsCounter).Name = ResourceStrings.Lookup(-419016299)
        Tables.ElasticModulus(unitsCounter).Factor = 0.000020885434233150126
        ' Trims to 16 rows, indexes 0 to 15.
        ReDim Preserve Tables.ElasticModulus(unitsCounter)

        'Density (mass/length^3)
        unitsCounter = -1
        ' Density factors divide a Mass factor by a Volume factor.
        ReDim Tables.Density(100)
        unitsCounter += 1
        Tables.Density(unitsCounter).Name = String.Empty
        Tables.Density(unitsCounter).Factor = 1  'kg/m^3
        unitsCounter += 1
        Tables.Density(unitsCounter).Name = ResourceStrings.Lookup(-418911238)
        Tables.Density(unitsCounter).Factor = 1.0#
        unitsCounter += 1
        Tables.Density(unitsCounter).Name = ResourceStrings.Lookup(-419016305)
        Tables.Density(unitsCounter).Factor = 0.000001
        unitsCounter += 1
        Tables.Density(unitsCounter).Name = ResourceStrings.Lookup(-419016068)
        Tables.Density(unitsCounter).Factor = 0.000000001
        unitsCounter += 1
        Tables.Density(unitsCounter).Name = ResourceStrings.Lookup(-419016079)
        Tables.Density(unitsCounter).Factor = 0.001
        unitsCounter += 1
        Tables.Density(unitsCounter).Name = ResourceStrings.Lookup(-419016092)
        ' Rows 4 and 5 share factor 0.001, so the two names convert identically.
        Tables.Density(unitsCounter).Factor = 0.001
        unitsCounter += 1
        Tables.Density(unitsCounter).Name = ResourceStrings.Lookup(-419016104)
        Tables.Density(unitsCounter).Factor = 0.0000010000000000000002
        unitsCounter += 1
        Tables.Density(unitsCounter).Name = ResourceStrings.Lookup(-419016116)
        Tables.Density(unitsCounter).Factor = 0.0000011228705624882612
        unitsCounter += 1
        Tables.Density(unitsCounter).Name = ResourceStrings.Lookup(-419016125)
        Tables.Density(unitsCounter).Factor = 0.0019403203319797147
        unitsCounter += 1
        Tables.Density(unitsCounter).Name = ResourceStrings.Lookup(-419016142)
        Tables.Density(unitsCounter).Factor = 0.00000009357254687402177
        unitsCounter += 1
        Tables.Density(unitsCounter).Name = ResourceStrings.Lookup(-419016159)
        Tables.Density(unitsCounter).Factor = 0.00016169336099830956
        unitsCounter += 1
        Tables.Density(unitsCounter).Name = ResourceStrings.Lookup(-419016176)
        ' The Mass factor 2.2046226218487757 over the Volume factor 61023.74409473229 is about
        ' 0.0000361273.
        Tables.Density(unitsCounter).Factor = 0.00003612729200008368
        unitsCounter += 1
        Tables.Density(unitsCounter).Name = ResourceStrings.Lookup(-419017770)
        ' The Mass factor 2.2046226218487757 over the Volume factor 35.31466672148859 is about
        ' 0.0624280.
        Tables.Density(unitsCounter).Factor = 0.06242796057614459
        ReDim Preserve Tables.Density(unitsCounter)

        'Area (length^2)
        unitsCounter = -1
        ReDim Tables.Area(100)
        unitsCounter += 1
        Tables.Area(unitsCounter).Name = String.Empty
        Tables.Area(unitsCounter).Factor = 1  'm2
        unitsCounter += 1
        Tables.Area(unitsCounter).Name = ResourceStrings.Lookup(-419017864)
        Tables.Area(unitsCounter).Factor = 1.0#
        unitsCounter += 1
        Tables.Area(unitsCounter).Name = ResourceStrings.Lookup(-418926844)
        ' 10000 is the square of the Length factor 100.
        Tables.Area(unitsCounter).Factor = 10000
        unitsCounter += 1
        Tables.Area(unitsCounter).Name = ResourceStrings.Lookup(-419016186)
        Tables.Area(unitsCounter).Factor = 1000000
        unitsCounter += 1
        Tables.Area(unitsCounter).Name = ResourceStrings.Lookup(-419015944)
        Tables.Area(unitsCounter).Factor = 100
        unitsCounter += 1
        Tables.Area(unitsCounter).Name = ResourceStrings.Lookup(-419017788)
        Tables.Area(unitsCounter).Factor = 1550.0031000062002  'in2
        unitsCounter += 1
        Tables.Area(unitsCounter).Name = ResourceStrings.Lookup(-419015950)
        ' 3.2808398950131235 squared is about 10.76391.
        Tables.Area(unitsCounter).Factor = 10.763910416709724
        unitsCounter += 1
        Tables.Area(unitsCounter).Name = ResourceStrings.Lookup(-419015964)
        ' 1.0936132983377078 squared is about 1.19599.
        Tables.Area(unitsCounter).Factor = 1.1959900463010804
        ReDim Preserve Tables.Area(unitsCounter)

        'Moment of Inertia (length^4)
        unitsCounter = -1
        ReDim Tables.MomentOfInertia(100)
        unitsCounter += 1
        Tables.MomentOfInertia(unitsCounter).Name = String.Empty
        Tables.MomentOfInertia(unitsCounter).Factor = 1  'm4
        unitsCounter += 1
        Tables.MomentOfInertia(unitsCounter).Name = ResourceStrings.Lookup(-419017871)
        Tables.MomentOfInertia(unitsCounter).Factor = 1.0#
        unitsCounter += 1
        Tables.MomentOfInertia(unitsCounter).Name = ResourceStrings.Lookup(-418926611)
        ' 10^8 is the fourth power of the Length factor 100, since the quantity is length to the
        ' fourth.
        Tables.MomentOfInertia(unitsCounter).Factor = 100000000
        unitsCounter += 1
        Tables.MomentOfInertia(unitsCounter).Name = ResourceStrings.Lookup(-419015970)
        Tables.MomentOfInertia(unitsCounter).Factor = 1000000000000
        unitsCounter += 1
        Tables.MomentOfInertia(unitsCounter).Name = ResourceStrings.Lookup(-419015981)
        Tables.MomentOfInertia(unitsCounter).Factor = 10000
        unitsCounter += 1
        Tables.MomentOfInertia(unitsCounter).Name = ResourceStrings.Lookup(-419017794)
        Tables.MomentOfInertia(unitsCounter).Factor = 2402509.6100288304  'in4
        unitsCounter += 1
        Tables.MomentOfInertia(unitsCounter).Name = ResourceStrings.Lookup(-419016000)
        ' 10.763910416709724 squared is about 115.8618, the fourth power of the Length factor
        ' 3.2808398950131235.
        Tables.MomentOfInertia(unitsCounter).Factor = 115.86176745895209
        unitsCounter += 1
        Tables.MomentOfInertia(unitsCounter).Name = ResourceStrings.Lookup(-419016011)
        Tables.MomentOfInertia(unitsCounter).Factor = 1.4303921908512602
        ReDim Preserve Tables.MomentOfInertia(unitsCounter)

        'Stiffness (force/length)
        unitsCounter = -1
        ' Fills the array that both the Stiffness and DistributedLoad kinds read. Its factors are
        ' a Force factor divided by a Length factor.
        ReDim Tables.DistributedLoad(100)
        unitsCounter += 1
        Tables.DistributedLoad(unitsCounter).Name = String.Empty
        Tables.DistributedLoad(unitsCounter).Factor = 1  'N/m
        unitsCounter += 1
        Tables.DistributedLoad(unitsCounter).Name = ResourceStrings.Lookup(-419017884)
        Tables.DistributedLoad(unitsCounter).Factor = 1.0#
        unitsCounter += 1
        Tables.DistributedLoad(unitsCounter).Name = ResourceStrings.Lookup(-419016022)
        ' 0.01 is 1 over the Length factor 100.
        Tables.DistributedLoad(unitsCounter).Factor = 0.01
        unitsCounter += 1
        Tables.DistributedLoad(unitsCounter).Name = ResourceStrings.Lookup(-419016035)
        Tables.DistributedLoad(unitsCounter).Factor = 0.001
        unitsCounter += 1
        Tables.DistributedLoad(unitsCounter).Name = ResourceStrings.Lookup(-418950350)
        Tables.DistributedLoad(unitsCounter).Factor = 0.001
        unitsCounter += 1
        Tables.DistributedLoad(unitsCounter).Name = ResourceStrings.Lookup(-419016048)
        Tables.DistributedLoad(unitsCounter).Factor = 0.00001
        unitsCounter += 1
        Tables.DistributedLoad(unitsCounter).Name = ResourceStrings.Lookup(-419016060)
        Tables.DistributedLoad(unitsCounter).Factor = 0.000001
        unitsCounter += 1
        Tables.DistributedLoad(unitsCounter).Name = ResourceStrings.Lookup(-419015816)
        Tables.DistributedLoad(unitsCounter).Factor = 0.000001
        unitsCounter += 1
        Tables.DistributedLoad(unitsCounter).Name = ResourceStrings.Lookup(-419015821)
        Tables.DistributedLoad(unitsCounter).Factor = 0.10197162129779283 '(kg/m)
        unitsCounter += 1
        Tables.DistributedLoad(unitsCounter).Name = ResourceStrings.Lookup(-419015833)
        ' 0.10197162129779283 divided by the Length factor 100.
        Tables.DistributedLoad(unitsCounter).Factor = 0.0010197162129779282
        unitsCounter += 1
        Tables.DistributedLoad(unitsCounter).Name = ResourceStrings.Lookup(-419015852)
        Tables.DistributedLoad(unitsCounter).Factor = 0.00010197162129779283
        unitsCounter += 1
        Tables.DistributedLoad(unitsCounter).Name = ResourceStrings.Lookup(-419015863)
        ' The Force factor 0.22480894309971047 over the Length factor 39.37007874015748 is about
        ' 0.00571015.
        Tables.DistributedLoad(unitsCounter).Factor = 0.005710147154732646
        unitsCounter += 1
        Tables.DistributedLoad(unitsCounter).Name = ResourceStrings.Lookup(-419015874)
        ' 0.22480894309971047 over 3.2808398950131235 is about 0.0685218. The same number
        ' reappears in the Mass table.
        Tables.DistributedLoad(unitsCounter).Factor = 0.06852176585679175
        unitsCounter += 1
        Tables.DistributedLoad(unitsCounter).Name = ResourceStrings.Lookup(-419015885)
        Tables.DistributedLoad(unitsCounter).Factor = 0.000005710147154732646
        unitsCounter += 1
        Tables.DistributedLoad(unitsCounter).Name = ResourceStrings.Lookup(-419017820)
        Tables.DistributedLoad(unitsCounter).Factor = 0.00006852176585679175
        ' Trims to 15 rows, indexes 0 to 14.
        ReDim Preserve Tables.DistributedLoad(unitsCounter)

        'Rotational Stiffness (force*length/radians)
        unitsCounter = -1
        ' Rotational-stiffness factors are Moment factors, some of them further multiplied by
        ' 0.017453292519943295.
        ReDim Tables.RotationalStiffness(100)
        unitsCounter += 1
        Tables.RotationalStiffness(unitsCounter).Name = String.Empty
        Tables.RotationalStiffness(unitsCounter).Factor = 1  'Nm/rad
        unitsCounter += 1
        Tables.RotationalStiffness(unitsCounter).Name = ResourceStrings.Lookup(-419017940)
        Tables.RotationalStiffness(unitsCounter).Factor = 1.0#
        unitsCounter += 1
        Tables.RotationalStiffness(unitsCounter).Name = ResourceStrings.Lookup(-419015904)
        ' 0.017453292519943295 is the reciprocal of the Rotation factor 57.29577951308232, so
        ' dividing a moment by that angle unit scales by it.
        Tables.RotationalStiffness(unitsCounter).Factor = 0.017453292519943295
        unitsCounter += 1
        Tables.RotationalStiffness(unitsCounter).Name = ResourceStrings.Lookup(-419017984)
        Tables.RotationalStiffness(unitsCounter).Factor = 0.001
        unitsCounter += 1
        Tables.RotationalStiffness(unitsCounter).Name = ResourceStrings.Lookup(-419015914)
        Tables.RotationalStiffness(unitsCounter).Factor = 0.000017453292519943296
        unitsCounter += 1
        Tables.RotationalStiffness(unitsCounter).Name = ResourceStrings.Lookup(-419015931)
        Tables.RotationalStiffness(unitsCounter).Factor = 0.10197162129779283  '(kpm/rad)
        unitsCounter += 1
        Tables.RotationalStiffness(unitsCounter).Name = ResourceStrings.Lookup(-419015691)
        ' The Moment factor 0.10197162129779283 × 0.017453292519943295 is about 0.00177974.
        Tables.RotationalStiffness(unitsCounter).Factor = 0.001779740535243258
        unitsCounter += 1
        Tables.RotationalStiffness(unitsCounter).Name = ResourceStrings.Lookup(-419015707)
        Tables.RotationalStiffness(unitsCounter).Factor = 8.850745791327185 '(in lb/rad)
        unitsCounter += 1
        Tables.RotationalStiffness(unitsCounter).Name = ResourceStrings.Lookup(-419015722)
        ' 8.850745791327185 × 0.017453292519943295 is about 0.1544747.
        Tables.RotationalStiffness(unitsCounter).Factor = 0.15447465531569035
        unitsCounter += 1
        Tables.RotationalStiffness(unitsCounter).Name = ResourceStrings.Lookup(-419015737)
        Tables.RotationalStiffness(unitsCounter).Factor = 0.7375621492772654
        unitsCounter += 1
        Tables.RotationalStiffness(unitsCounter).Name = ResourceStrings.Lookup(-419015760)
        ' 0.7375621492772654 × 0.017453292519943295 is about 0.0128729.
        Tables.RotationalStiffness(unitsCounter).Factor = 0.012872887942974197
        unitsCounter += 1
        Tables.RotationalStiffness(unitsCounter).Name = ResourceStrings.Lookup(-419015775)
        Tables.RotationalStiffness(unitsCounter).Factor = 0.008850745791327184
        unitsCounter += 1
        Tables.RotationalStiffness(unitsCounter).Name = ResourceStrings.Lookup(-419015790)
        Tables.RotationalStiffness(unitsCounter).Factor = 0.00015447465531569034
        unitsCounter += 1
        Tables.RotationalStiffness(unitsCounter).Name = ResourceStrings.Lookup(-419015572)
        Tables.RotationalStiffness(unitsCounter).Factor = 0.0007375621492772653
        unitsCounter += 1
        Tables.RotationalStiffness(unitsCounter).Name = ResourceStrings.Lookup(-419015805)
        Tables.RotationalStiffness(unitsCounter).Factor = 0.000012872887942974195
        ' Trims to 15 rows, indexes 0 to 14.
        ReDim Preserve Tables.RotationalStiffness(unitsCounter)

        'Force (mass*length/sec^2)
        unitsCounter = -1
        ' The Force factors recur as building blocks in the Moment, DistributedLoad,
        ' ElasticModulus and RotationalStiffness tables.
        ReDim Tables.Force(100)
        unitsCounter += 1
        Tables.Force(unitsCounter).Name = String.Empty
        Tables.Force(unitsCounter).Factor = 1  'N
        unitsCounter += 1
        Tables.Force(unitsCounter).Name = ResourceStrings.Lookup(-419017890)
        Tables.Force(unitsCounter).Factor = 1.0#
        unitsCounter += 1
        Tables.Force(unitsCounter).Name = ResourceStrings.Lookup(-418906244)
        Tables.Force(unitsCounter).Factor = 0.001
        unitsCounter += 1
        Tables.Force(unitsCounter).Name = ResourceStrings.Lookup(-419013524)
        Tables.Force(unitsCounter).Factor = 0.000001
        unitsCounter += 1
        Tables.Force(unitsCounter).Name = ResourceStrings.Lookup(-419017831)
        ' One thousandth of the next row's 0.22480894309971047.
        Tables.Force(unitsCounter).Factor = 0.00022480894309971047
        unitsCounter += 1
        Tables.Force(unitsCounter).Name = ResourceStrings.Lookup(-419013531)
        Tables.Force(unitsCounter).Factor = 0.22480894309971047
        unitsCounter += 1
        Tables.Force(unitsCounter).Name = ResourceStrings.Lookup(-419013537)
        Tables.Force(unitsCounter).Factor = 0.10197162129779283 'kg
        unitsCounter += 1
        Tables.Force(unitsCounter).Name = ResourceStrings.Lookup(-419013551)
        ' One thousandth of the previous row's 0.10197162129779283.
        Tables.Force(unitsCounter).Factor = 0.00010197162129779284 'tonf
        ReDim Preserve Tables.Force(unitsCounter)

        'Moment (force*length)
        unitsCounter = -1
        ' Moment factors multiply a Force factor by a Length factor.
        ReDim Tables.Moment(100)
        unitsCounter += 1
        Tables.Moment(unitsCounter).Name = String.Empty
        Tables.Moment(unitsCounter).Factor = 1  'Nm
        unitsCounter += 1
        Tables.Moment(unitsCounter).Name = ResourceStrings.Lookup(-419017926)
        Tables.Moment(unitsCounter).Factor = 1.0#
        unitsCounter += 1
        Tables.Moment(unitsCounter).Name = ResourceStrings.Lookup(-419013558)
        Tables.Moment(unitsCounter).Factor = 100
        unitsCounter += 1
        Tables.Moment(unitsCounter).Name = ResourceStrings.Lookup(-419013571)
        Tables.Moment(unitsCounter).Factor = 1000
        unitsCounter += 1
        Tables.Moment(unitsCounter).Name = ResourceStrings.Lookup(-419017971)
        Tables.Moment(unitsCounter).Factor = 0.001
        unitsCounter += 1
        Tables.Moment(unitsCounter).Name = ResourceStrings.Lookup(-419013584)
        Tables.Moment(unitsCounter).Factor = 0.1
        unitsCounter += 1
        Tables.Moment(unitsCounter).Name = ResourceStrings.Lookup(-419013596)
        ' Factor 1 equals that of rows 0 and 1, so this name converts like the reference unit.
        Tables.Moment(unitsCounter).Factor = 1
        unitsCounter += 1
        Tables.Moment(unitsCounter).Name = ResourceStrings.Lookup(-419013608)
        Tables.Moment(unitsCounter).Factor = 0.10197162129779283
        unitsCounter += 1
        Tables.Moment(unitsCounter).Name = ResourceStrings.Lookup(-419013620)
        ' 0.10197162129779283 × the Length factor 100.
        Tables.Moment(unitsCounter).Factor = 10.197162129779283
        unitsCounter += 1
        Tables.Moment(unitsCounter).Name = ResourceStrings.Lookup(-419013631)
        ' 0.10197162129779283 × the Length factor 1000.
        Tables.Moment(unitsCounter).Factor = 101.97162129779284
        unitsCounter += 1
        Tables.Moment(unitsCounter).Name = ResourceStrings.Lookup(-419013386)
        ' The Force factor 0.22480894309971047 × the Length factor 39.37007874015748 is about
        ' 8.850746.
        Tables.Moment(unitsCounter).Factor = 8.850745791327185
        unitsCounter += 1
        Tables.Moment(unitsCounter).Name = ResourceStrings.Lookup(-419013397)
        ' 0.22480894309971047 × 3.2808398950131235 is about 0.737562.
        Tables.Moment(unitsCounter).Factor = 0.7375621492772654
        unitsCounter += 1
        Tables.Moment(unitsCounter).Name = ResourceStrings.Lookup(-419013416)
        Tables.Moment(unitsCounter).Factor = 0.008850745791327184
        unitsCounter += 1
        Tables.Moment(unitsCounter).Name = ResourceStrings.Lookup(-419015553)
        Tables.Moment(unitsCounter).Factor = 0.0007375621492772653
        ' Trims to 14 rows, indexes 0 to 13.
        ReDim Preserve Tables.Moment(unitsCounter)

        'Angle (radians)
        unitsCounter = -1
        ' The one table read for both the Angle and Rotation kinds.
        ReDim Tables.Rotation(100)
        unitsCounter += 1
        Tables.Rotation(unitsCounter).Name = String.Empty
        Tables.Rotation(unitsCounter).Factor = 1  'rads
        unitsCounter += 1
        Tables.Rotation(unitsCounter).Name = ResourceStrings.Lookup(-419017898)
        Tables.Rotation(unitsCounter).Factor = 1.0#
        unitsCounter += 1
        Tables.Rotation(unitsCounter).Name = ResourceStrings.Lookup(-419017957)
        Tables.Rotation(unitsCounter).Factor = 57.29577951308232  'degrees
        unitsCounter += 1
        Tables.Rotation(unitsCounter).Name = ResourceStrings.Lookup(-419013427)
        Tables.Rotation(unitsCounter).Factor = 63.66197723675813
        ' Trims to 4 rows, indexes 0 to 3.
        ReDim Preserve Tables.Rotation(unitsCounter)

        'Volume (length^3)
        unitsCounter = -1
        ' Volume factors are cubes of Length factors.
        ReDim Tables.Volume(100)
        unitsCounter += 1
        Tables.Volume(unitsCounter).Name = String.Empty
        Tables.Volume(unitsCounter).Factor = 1  'm3
        unitsCounter += 1
        Tables.Volume(unitsCounter).Name = ResourceStrings.Lookup(-419017912)
        Tables.Volume(unitsCounter).Factor = 1.0#
        unitsCounter += 1
        Tables.Volume(unitsCounter).Name = ResourceStrings.Lookup(-419013440)
        Tables.Volume(unitsCounter).Factor = 1000000
        unitsCounter += 1
        Tables.Volume(unitsCounter).Name = ResourceStrings.Lookup(-419013446)
        Tables.Volume(unitsCounter).Factor = 1000000000
        unitsCounter += 1
        Tables.Volume(unitsCounter).Name = ResourceStrings.Lookup(-419013460)
        Tables.Volume(unitsCounter).Factor = 1000
        unitsCounter += 1
        Tables.Volume(unitsCounter).Name = ResourceStrings.Lookup(-419013466)
        ' 39.37007874015748 cubed is about 61023.744.
        Tables.Volume(unitsCounter).Factor = 61023.74409473229
        unitsCounter += 1
        Tables.Volume(unitsCounter).Name = ResourceStrings.Lookup(-419017837)
        ' 3.2808398950131235 cubed is about 35.31467.
        Tables.Volume(unitsCounter).Factor = 35.31466672148859
        unitsCounter += 1
        Tables.Volume(unitsCounter).Name = ResourceStrings.Lookup(-419013480)
        ' 1.0936132983377078 cubed is about 1.30795.
        Tables.Volume(unitsCounter).Factor = 1.3079506193143924
        ReDim Preserve Tables.Volume(unitsCounter)

        'Mass (mass)
        unitsCounter = -1
        ReDim Tables.Mass(100)
        unitsCounter += 1
        Tables.Mass(unitsCounter).Name = String.Empty
        Tables.Mass(unitsCounter).Factor = 1  'kg
        unitsCounter += 1
        Tables.Mass(unitsCounter).Name = ResourceStrings.Lookup(-419017919)
        Tables.Mass(unitsCounter).Factor = 1.0#
        unitsCounter += 1
        Tables.Mass(unitsCounter).Name = ResourceStrings.Lookup(-419013486)
        Tables.Mass(unitsCounter).Factor = 1000
        unitsCounter += 1
        Tables.Mass(unitsCounter).Name = ResourceStrings.Lookup(-419013494)
        Tables.Mass(unitsCounter).Factor = 0.001
        unitsCounter += 1
        Tables.Mass(unitsCounter).Name = ResourceStrings.Lookup(-419017851)
        Tables.Mass(unitsCounter).Factor = 2.2046226218487757 'lb
        unitsCounter += 1
        Tables.Mass(unitsCounter).Name = ResourceStrings.Lookup(-419013252)
        ' The same value as the DistributedLoad factor 0.06852176585679175. The next row's
        ' 0.005710147154732646 matches another DistributedLoad row.
        Tables.Mass(unitsCounter).Factor = 0.06852176585679175
        unitsCounter += 1
        Tables.Mass(unitsCounter).Name = ResourceStrings.Lookup(-419013257)
        Tables.Mass(unitsCounter).Factor = 0.005710147154732646
        ' This is the last block. After this trim every array is sized to its rows, and the lookup
        ' functions can run.
        ReDim Preserve Tables.Mass(unitsCounter)

    End Sub

    ''' <summary>
    ''' Reports whether unitName is a row name in kind's table. Its argument order is the reverse of
    ''' GetFactor's. Unlike GetFactor, it never leaves the loop early, and the Dummy kinds leave it
    ''' False. After initialization an empty or Nothing name is found for every mapped kind, because
    ''' row 0 has the empty name.
    ''' </summary>
    Function HasUnit(unitName As String, kind As QuantityKind) As Boolean
        ' Covers the Dummy kinds and any table with no matching row.
        HasUnit = False
        Select Case kind
            Case QuantityKind.Coordinates
                ' Runs i from 1 to Length and indexes i - 1, which visits the same indexes, 0 to
                ' Length - 1, as GetFactor's loops.
                For i = 1 To Tables.Length.Length
                    ' Later matches just set True again, so the result only tells whether any row
                    ' matched, not which one.
                    If Tables.Length(i - 1).Name = unitName Then HasUnit = True
                Next
            Case QuantityKind.Acceleration
                For i = 1 To Tables.Acceleration.Length
                    If Tables.Acceleration(i - 1).Name = unitName Then HasUnit = True
                Next
            Case QuantityKind.ElasticModulus
                For i = 1 To Tables.ElasticModulus.Length
                    If Tables.ElasticModulus(i - 1).Name = unitName Then HasUnit = True
                Next
            Case QuantityKind.Density
                For i = 1 To Tables.Density.Length
                    If Tables.Density(i - 1).Name = unitName Then HasUnit = True
                Next
            ' Empty Case: Dummy1 returns False rather than reaching the Area loop.
            Case QuantityKind.Dummy1
            Case QuantityKind.Area
                For i = 1 To Tables.Area.Length
                    If Tables.Area(i - 1).Name = unitName Then HasUnit = True
                Next
            Case QuantityKind.MomentOfInertia
                For i = 1 To Tables.MomentOfInertia.Length
                    If Tables.MomentOfInertia(i - 1).Name = unitName Then HasUnit = True
                Next
            Case QuantityKind.SectionDims
                For i = 1 To Tables.Length.Length
                    If Tables.Length(i - 1).Name = unitName Then HasUnit = True
                Next
            Case QuantityKind.Stiffness
                For i = 1 To Tables.DistributedLoad.Length
                    If Tables.DistributedLoad(i - 1).Name = unitName Then HasUnit = True
                Next
            Case QuantityKind.Force
                For i = 1 To Tables.Force.Length
                    If Tables.Force(i - 1).Name = unitName Then HasUnit = True
                Next
            Case QuantityKind.DistributedLoad
                For i = 1 To Tables.DistributedLoad.Length
                    If Tables.DistributedLoad(i - 1).Name = unitName Then HasUnit = True
                Next
            Case QuantityKind.Angle
                For i = 1 To Tables.Rotation.Length
                    If Tables.Rotation(i - 1).Name = unitName Then HasUnit = True
                Next
            Case QuantityKind.Length1
                For i = 1 To Tables.Length.Length
                    If Tables.Length(i - 1).Name = unitName Then HasUnit = True
                Next
            Case QuantityKind.Volume
                For i = 1 To Tables.Volume.Length
                    If Tables.Volume(i - 1).Name = unitName Then HasUnit = True
                Next
            Case QuantityKind.Mass
                For i = 1 To Tables.Mass.Length
                    If Tables.Mass(i - 1).Name = unitName Then HasUnit = True
                Next
            Case QuantityKind.Moment
                For i = 1 To Tables.Moment.Length
                    If Tables.Moment(i - 1).Name = unitName Then HasUnit = True
                Next
            Case QuantityKind.Displacement
                For i = 1 To Tables.Length.Length
                    If Tables.Length(i - 1).Name = unitName Then HasUnit = True
                Next
            Case QuantityKind.Dummy2
            Case QuantityKind.Dummy3
            Case QuantityKind.Dummy4
            Case QuantityKind.RotationalStiffness
                For i = 1 To Tables.RotationalStiffness.Length
                    If Tables.RotationalStiffness(i - 1).Name = unitName Then HasUnit = True
                Next
            Case QuantityKind.Rotation
                For i = 1 To Tables.Rotation.Length
                    If Tables.Rotation(i - 1).Name = unitName Then HasUnit = True
                Next
        End Select
    End Function


    ''' <summary>
    ''' Treats value as expressed in the BaseUnits setting and returns it in the unit named for kind
    ''' in units. It multiplies by the target factor and divides by the base factor, so the result
    ''' equals ConvertBetween(value, kind, BaseUnits, units). For example, a base name with factor 1
    ''' and a target with factor 100 turn 2 into 2 × 100 / 1 = 200.
    ''' </summary>
    Function ConvertToBase(value As Double, kind As QuantityKind, units As UnitsStructure) As Double
        ' Both factors start at 0, and kinds that assign nothing leave them there.
        Dim unitFactor As Double
        Dim baseFactor As Double
        Select Case kind
            Case QuantityKind.Coordinates
                ' BaseUnits and units each hold one unit-name field per kind. GetFactor resolves
                ' that name against Tables.
                baseFactor = GetFactor(QuantityKind.Coordinates, BaseUnits.Coordinates)
                unitFactor = GetFactor(QuantityKind.Coordinates, units.Coordinates)
            Case QuantityKind.Acceleration
                baseFactor = GetFactor(QuantityKind.Acceleration, BaseUnits.Acceleration)
                unitFactor = GetFactor(QuantityKind.Acceleration, units.Acceleration)
            Case QuantityKind.ElasticModulus
                baseFactor = GetFactor(QuantityKind.ElasticModulus, BaseUnits.ElasticModulus)
                unitFactor = GetFactor(QuantityKind.ElasticModulus, units.ElasticModulus)
            Case QuantityKind.Density
                baseFactor = GetFactor(QuantityKind.Density, BaseUnits.Density)
                unitFactor = GetFactor(QuantityKind.Density, units.Density)
            ' The Dummy kinds assign neither factor, so the last line computes value × 0 / 0,
            ' which is NaN for a finite value.
            Case QuantityKind.Dummy1
            Case QuantityKind.Area
                baseFactor = GetFactor(QuantityKind.Area, BaseUnits.Area)
                unitFactor = GetFactor(QuantityKind.Area, units.Area)
            Case QuantityKind.MomentOfInertia
                baseFactor = GetFactor(QuantityKind.MomentOfInertia, BaseUnits.MomentOfInertia)
                unitFactor = GetFactor(QuantityKind.MomentOfInertia, units.MomentOfInertia)
            Case QuantityKind.SectionDims
                baseFactor = GetFactor(QuantityKind.SectionDims, BaseUnits.SectionDims)
                unitFactor = GetFactor(QuantityKind.SectionDims, units.SectionDims)
            Case QuantityKind.Stiffness
                baseFactor = GetFactor(QuantityKind.Stiffness, BaseUnits.Stiffness)
                unitFactor = GetFactor(QuantityKind.Stiffness, units.Stiffness)
            Case QuantityKind.Force
                baseFactor = GetFactor(QuantityKind.Force, BaseUnits.Force)
                unitFactor = GetFactor(QuantityKind.Force, units.Force)
            Case QuantityKind.DistributedLoad
                baseFactor = GetFactor(QuantityKind.DistributedLoad, BaseUnits.DistributedLoad)
                unitFactor = GetFactor(QuantityKind.DistributedLoad, units.DistributedLoad)
            Case QuantityKind.Angle
                baseFactor = GetFactor(QuantityKind.Angle, BaseUnits.Angle)
                unitFactor = GetFactor(QuantityKind.Angle, units.Angle)
            Case QuantityKind.Length1
                baseFactor = GetFactor(QuantityKind.Length1, BaseUnits.Length1)
                unitFactor = GetFactor(QuantityKind.Length1, units.Length1)
            Case QuantityKind.Volume
                baseFactor = GetFactor(QuantityKind.Volume, BaseUnits.Volume)
                unitFactor = GetFactor(QuantityKind.Volume, units.Volume)
            Case QuantityKind.Mass
                baseFactor = GetFactor(QuantityKind.Mass, BaseUnits.Mass)
                unitFactor = GetFactor(QuantityKind.Mass, units.Mass)
            Case QuantityKind.Moment
                baseFactor = GetFactor(QuantityKind.Moment, BaseUnits.Moment)
                unitFactor = GetFactor(QuantityKind.Moment, units.Moment)
            Case QuantityKind.Displacement
                baseFactor = GetFactor(QuantityKind.Displacement, BaseUnits.Displacement)
                unitFactor = GetFactor(QuantityKind.Displacement, units.Displacement)
            Case QuantityKind.Dummy2
            Case QuantityKind.Dummy3
            Case QuantityKind.Dummy4
            Case QuantityKind.RotationalStiffness
                baseFactor = GetFactor(QuantityKind.RotationalStiffness, BaseUnits.RotationalStiffness)
                unitFactor = GetFactor(QuantityKind.RotationalStiffness, units.RotationalStiffness)
            Case QuantityKind.Rotation
                baseFactor = GetFactor(QuantityKind.Rotation, BaseUnits.Rotation)
                unitFactor = GetFactor(QuantityKind.Rotation, units.Rotation)
        End Select
        ' An unknown target name gives factor 0 and a result of 0. An unknown base name gives
        ' division by 0, which in Double arithmetic yields Infinity or NaN rather than throwing.
        ConvertToBase = value * unitFactor / baseFactor
    End Function
    ''' <summary>
    ''' Converts value from the unit named in fromUnits to the one in toUnits, as value × target
    ''' factor / source factor. For example, Length factors 100 for the source and 1000 for the
    ''' target turn 250 into 250 × 1000 / 100 = 2500. The same unit on both sides returns value
    ''' unchanged.
    ''' </summary>
    Function ConvertBetween(value As Double, kind As QuantityKind, fromUnits As UnitsStructure, toUnits As UnitsStructure) As Double
        ' Holds the target unit's factor, the numerator of the ratio.
        Dim dblConvMultiplier As Double
        ' Holds the source unit's factor. A 0 here from an unmatched name makes the result
        ' Infinity or NaN.
        Dim dblUnitFrom As Double
        Select Case kind
            Case QuantityKind.Coordinates
                dblUnitFrom = GetFactor(QuantityKind.Coordinates, fromUnits.Coordinates)
                dblConvMultiplier = GetFactor(QuantityKind.Coordinates, toUnits.Coordinates)
            Case QuantityKind.Acceleration
                dblUnitFrom = GetFactor(QuantityKind.Acceleration, fromUnits.Acceleration)
                dblConvMultiplier = GetFactor(QuantityKind.Acceleration, toUnits.Acceleration)
            Case QuantityKind.ElasticModulus
                dblUnitFrom = GetFactor(QuantityKind.ElasticModulus, fromUnits.ElasticModulus)
                dblConvMultiplier = GetFactor(QuantityKind.ElasticModulus, toUnits.ElasticModulus)
            Case QuantityKind.Density
                dblUnitFrom = GetFactor(QuantityKind.Density, fromUnits.Density)
                dblConvMultiplier = GetFactor(QuantityKind.Density, toUnits.Density)
            ' Dummy1 leaves both factors at 0, so the result is NaN for a finite value.
            Case QuantityKind.Dummy1
            Case QuantityKind.Area
                dblUnitFrom = GetFactor(QuantityKind.Area, fromUnits.Area)
                dblConvMultiplier = GetFactor(QuantityKind.Area, toUnits.Area)
            Case QuantityKind.MomentOfInertia
                dblUnitFrom = GetFactor(QuantityKind.MomentOfInertia, fromUnits.MomentOfInertia)
                dblConvMultiplier = GetFactor(QuantityKind.MomentOfInertia, toUnits.MomentOfInertia)
            Case QuantityKind.SectionDims
                dblUnitFrom = GetFactor(QuantityKind.SectionDims, fromUnits.SectionDims)
                dblConvMultiplier = GetFactor(QuantityKind.SectionDims, toUnits.SectionDims)
            Case QuantityKind.Stiffness
                dblUnitFrom = GetFactor(QuantityKind.Stiffness, fromUnits.Stiffness)
                dblConvMultiplier = GetFactor(QuantityKind.Stiffness, toUnits.Stiffness)
            Case QuantityKind.Force
                dblUnitFrom = GetFactor(QuantityKind.Force, fromUnits.Force)
                dblConvMultiplier = GetFactor(QuantityKind.Force, toUnits.Force)
            Case QuantityKind.DistributedLoad
                dblUnitFrom = GetFactor(QuantityKind.DistributedLoad, fromUnits.DistributedLoad)
                dblConvMultiplier = GetFactor(QuantityKind.DistributedLoad, toUnits.DistributedLoad)
            Case QuantityKind.Angle
                dblUnitFrom = GetFactor(QuantityKind.Angle, fromUnits.Angle)
                dblConvMultiplier = GetFactor(QuantityKind.Angle, toUnits.Angle)
            Case QuantityKind.Length1
                dblUnitFrom = GetFactor(QuantityKind.Length1, fromUnits.Length1)
                dblConvMultiplier = GetFactor(QuantityKind.Length1, toUnits.Length1)
            Case QuantityKind.Volume
                dblUnitFrom = GetFactor(QuantityKind.Volume, fromUnits.Volume)
                dblConvMultiplier = GetFactor(QuantityKind.Volume, toUnits.Volume)
            Case QuantityKind.Mass
                dblUnitFrom = GetFactor(QuantityKind.Mass, fromUnits.Mass)
                dblConvMultiplier = GetFactor(QuantityKind.Mass, toUnits.Mass)
            Case QuantityKind.Moment
                dblUnitFrom = GetFactor(QuantityKind.Moment, fromUnits.Moment)
                dblConvMultiplier = GetFactor(QuantityKind.Moment, toUnits.Moment)
            Case QuantityKind.Displacement
                dblUnitFrom = GetFactor(QuantityKind.Displacement, fromUnits.Displacement)
                dblConvMultiplier = GetFactor(QuantityKind.Displacement, toUnits.Displacement)
            ' Like Dummy1, these kinds assign no factors.
            Case QuantityKind.Dummy2
            Case QuantityKind.Dummy3
            Case QuantityKind.Dummy4
            Case QuantityKind.RotationalStiffness
                dblUnitFrom = GetFactor(QuantityKind.RotationalStiffness, fromUnits.RotationalStiffness)
                dblConvMultiplier = GetFactor(QuantityKind.RotationalStiffness, toUnits.RotationalStiffness)
            Case QuantityKind.Rotation
                dblUnitFrom = GetFactor(QuantityKind.Rotation, fromUnits.Rotation)
                dblConvMultiplier = GetFactor(QuantityKind.Rotation, toUnits.Rotation)
        End Select
        ' A source factor of 100 and a target factor of 1 turn 100 into 100 × 1 / 100 = 1.
        ConvertBetween = value * dblConvMultiplier / dblUnitFrom
    End Function


End Module
