Partial Public Class FrmUnits
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts only while MetricoImperial is checked, so unchecking it leaves the boxes as they are.
    ''' Every unit choice is set to the base units and then the inputs are locked.
    ''' </summary>
    Private Sub OnUnitsCheckedChanged(sender As Object, e As EventArgs)
        If MetricoImperial_RadioButton.Checked = True Then
            LengthChoice_ComboBox.Text = BaseUnits.Coordinates
            AccelerationChoice_ComboBox.Text = BaseUnits.Acceleration
            ElasticModulusChoice_ComboBox.Text = BaseUnits.ElasticModulus
            DensityChoice_ComboBox.Text = BaseUnits.Density
            AreaChoice_ComboBox.Text = BaseUnits.Area
            MomentOfInertiaChoice_ComboBox.Text = BaseUnits.MomentOfInertia
            SectionDimsChoice_ComboBox.Text = BaseUnits.SectionDims
            StiffnessChoice_ComboBox.Text = BaseUnits.Stiffness
            RotationalStiffnessChoice_ComboBox.Text = BaseUnits.RotationalStiffness
            ForceChoice_ComboBox.Text = BaseUnits.Force
            MomentChoice_ComboBox.Text = BaseUnits.Moment
            DistributedLoadChoice_ComboBox.Text = BaseUnits.DistributedLoad
            AngleChoice_ComboBox.Text = BaseUnits.Angle
            LengthSpecialChoice_ComboBox.Text = BaseUnits.Length1
            VolumeChoice_ComboBox.Text = BaseUnits.Volume
            MassChoice_ComboBox.Text = BaseUnits.Mass
            DisplacementChoice_ComboBox.Text = BaseUnits.Displacement
            RotationChoice_ComboBox.Text = BaseUnits.Rotation
            DisableInputControls()
            If DefaultDecimals_RadioButton.Checked = True Then
                ' Right after the form loads, the decimals boxes are left as they stand, so the
                ' values already shown are not replaced by the defaults.
                If JustLoadedForm = True Then

                Else
                    LengthDecimals_ComboBox.Text = CStr(EngineeringDecimals.Coordinates)
                    AccelerationDecimals_ComboBox.Text = CStr(EngineeringDecimals.Acceleration)
                    ElasticModulusDecimals_ComboBox.Text = CStr(EngineeringDecimals.ElasticModulus)
                    DensityDecimals_ComboBox.Text = CStr(EngineeringDecimals.Density)
                    AreaDecimals_ComboBox.Text = CStr(EngineeringDecimals.Area)
                    MomentOfInertiaDecimals_ComboBox.Text = CStr(EngineeringDecimals.MomentOfInertia)
                    SectionDimsDecimals_ComboBox.Text = CStr(EngineeringDecimals.SectionDims)
                    StiffnessDecimals_ComboBox.Text = CStr(EngineeringDecimals.Stiffness)
                    RotationalStiffnessDecimals_ComboBox.Text = CStr(EngineeringDecimals.RotationalStiffness)
                    ForceDecimals_ComboBox.Text = CStr(EngineeringDecimals.Force)
                    MomentDecimals_ComboBox.Text = CStr(EngineeringDecimals.Moment)
                    DistributedLoadDecimals_ComboBox.Text = CStr(EngineeringDecimals.DistributedLoad)
                    AngleDecimals_ComboBox.Text = CStr(EngineeringDecimals.Angle)
                    LengthSpecialDecimals_ComboBox.Text = CStr(EngineeringDecimals.Length1)
                    VolumeDecimals_ComboBox.Text = CStr(EngineeringDecimals.Volume)
                    MassDecimals_ComboBox.Text = CStr(EngineeringDecimals.Mass)
                    DisplacementDecimals_ComboBox.Text = CStr(EngineeringDecimals.Displacement)
                    RotationDecimals_ComboBox.Text = CStr(EngineeringDecimals.Rotation)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only unlocks the inputs. Locking happens when MetricoImperial is checked.
    ''' </summary>
    Private Sub OnAutoFillCheckedChanged(sender As Object, e As EventArgs)
        If Custom_RadioButton.Checked = True Then
            EnableInputControls()
        End If
    End Sub

    ''' <summary>
    ''' True only when every one of the 18 choice boxes is empty. A single filled box makes it
    ''' False.
    ''' </summary>
    Public Function Are18ComboBoxesEmpty() As Boolean
        If LengthChoice_ComboBox.Text = String.Empty And AccelerationChoice_ComboBox.Text = String.Empty And ElasticModulusChoice_ComboBox.Text = String.Empty And DensityChoice_ComboBox.Text = String.Empty And AreaChoice_ComboBox.Text = String.Empty _
        And MomentOfInertiaChoice_ComboBox.Text = String.Empty And SectionDimsChoice_ComboBox.Text = String.Empty _
        And StiffnessChoice_ComboBox.Text = String.Empty And RotationalStiffnessChoice_ComboBox.Text = String.Empty And ForceChoice_ComboBox.Text = String.Empty _
        And MomentChoice_ComboBox.Text = String.Empty And DistributedLoadChoice_ComboBox.Text = String.Empty And AngleChoice_ComboBox.Text = String.Empty _
        And LengthSpecialChoice_ComboBox.Text = String.Empty And VolumeChoice_ComboBox.Text = String.Empty And MassChoice_ComboBox.Text = String.Empty _
        And DisplacementChoice_ComboBox.Text = String.Empty And RotationChoice_ComboBox.Text = String.Empty Then
            Are18ComboBoxesEmpty = True
        Else : Are18ComboBoxesEmpty = False
        End If
    End Function

    ''' <summary>
    ''' Accepts only two states: all 18 boxes empty or all 18 filled. A partly filled set returns
    ''' False.
    ''' </summary>
    Public Function AreComboBoxesAcceptable() As Boolean
        If Are18ComboBoxesEmpty() = True Then
            AreComboBoxesAcceptable = True
        ElseIf LengthChoice_ComboBox.Text <> String.Empty And AccelerationChoice_ComboBox.Text <> String.Empty And ElasticModulusChoice_ComboBox.Text <> String.Empty And DensityChoice_ComboBox.Text <> String.Empty And _
        RotationalStiffnessChoice_ComboBox.Text <> String.Empty And AreaChoice_ComboBox.Text <> String.Empty And MomentOfInertiaChoice_ComboBox.Text <> String.Empty And SectionDimsChoice_ComboBox.Text <> String.Empty And StiffnessChoice_ComboBox.Text <> String.Empty And
        ForceChoice_ComboBox.Text <> String.Empty And MomentChoice_ComboBox.Text <> String.Empty And DistributedLoadChoice_ComboBox.Text <> String.Empty And AngleChoice_ComboBox.Text <> String.Empty And LengthSpecialChoice_ComboBox.Text <> String.Empty And VolumeChoice_ComboBox.Text <> String.Empty And MassChoice_ComboBox.Text <> String.Empty _
        And DisplacementChoice_ComboBox.Text <> String.Empty And RotationChoice_ComboBox.Text <> String.Empty Then
            AreComboBoxesAcceptable = True
        Else : AreComboBoxesAcceptable = False
        End If
    End Function

    ''' <summary>
    ''' Marks a box in Tomato only when it is empty while some other box is filled. When all 18 are
    ''' empty, nothing is marked. This matches AreComboBoxesAcceptable, which accepts an all-empty
    ''' set.
    ''' </summary>
    Private Sub HighlightEmptyFields(sender As Object, e As EventArgs)
        Dim allEmpty As Boolean
        allEmpty = Are18ComboBoxesEmpty()

        ' Written as a nested If but keeps the same rule as the boxes below.
        If LengthChoice_ComboBox.Text = String.Empty Then
            If allEmpty = False Then
                LengthChoice_ComboBox.BackColor = Color.Tomato
            Else : LengthChoice_ComboBox.BackColor = SystemColors.Window
            End If
        Else : LengthChoice_ComboBox.BackColor = SystemColors.Window
        End If

        If AccelerationChoice_ComboBox.Text = String.Empty And allEmpty = False Then
            AccelerationChoice_ComboBox.BackColor = Color.Tomato
        Else : AccelerationChoice_ComboBox.BackColor = SystemColors.Window
        End If

        If ElasticModulusChoice_ComboBox.Text = String.Empty And allEmpty = False Then
            ElasticModulusChoice_ComboBox.BackColor = Color.Tomato
        Else : ElasticModulusChoice_ComboBox.BackColor = SystemColors.Window
        End If

        If DensityChoice_ComboBox.Text = String.Empty And allEmpty = False Then
            DensityChoice_ComboBox.BackColor = Color.Tomato
        Else : DensityChoice_ComboBox.BackColor = SystemColors.Window
        End If

        If AreaChoice_ComboBox.Text = String.Empty And allEmpty = False Then
            AreaChoice_ComboBox.BackColor = Color.Tomato
        Else : AreaChoice_ComboBox.BackColor = SystemColors.Window
        End If

        If MomentOfInertiaChoice_ComboBox.Text = String.Empty And allEmpty = False Then
            MomentOfInertiaChoice_ComboBox.BackColor = Color.Tomato
        Else : MomentOfInertiaChoice_ComboBox.BackColor = SystemColors.Window
        End If

        If SectionDimsChoice_ComboBox.Text = String.Empty And allEmpty = False Then
            SectionDimsChoice_ComboBox.BackColor = Color.Tomato
        Else : SectionDimsChoice_ComboBox.BackColor = SystemColors.Window
        End If

        If StiffnessChoice_ComboBox.Text = String.Empty And allEmpty = False Then
            StiffnessChoice_ComboBox.BackColor = Color.Tomato
        Else : StiffnessChoice_ComboBox.BackColor = SystemColors.Window
        End If

        If RotationalStiffnessChoice_ComboBox.Text = String.Empty And allEmpty = False Then
            RotationalStiffnessChoice_ComboBox.BackColor = Color.Tomato
        Else : RotationalStiffnessChoice_ComboBox.BackColor = SystemColors.Window
        End If

        If ForceChoice_ComboBox.Text = String.Empty And allEmpty = False Then
            ForceChoice_ComboBox.BackColor = Color.Tomato
        Else : ForceChoice_ComboBox.BackColor = SystemColors.Window
        End If

        If MomentChoice_ComboBox.Text = String.Empty And allEmpty = False Then
            MomentChoice_ComboBox.BackColor = Color.Tomato
        Else : MomentChoice_ComboBox.BackColor = SystemColors.Window
        End If

        If DistributedLoadChoice_ComboBox.Text = String.Empty And allEmpty = False Then
            DistributedLoadChoice_ComboBox.BackColor = Color.Tomato
        Else : DistributedLoadChoice_ComboBox.BackColor = SystemColors.Window
        End If

        If AngleChoice_ComboBox.Text = String.Empty And allEmpty = False Then
            AngleChoice_ComboBox.BackColor = Color.Tomato
        Else : AngleChoice_ComboBox.BackColor = SystemColors.Window
        End If

        If LengthSpecialChoice_ComboBox.Text = String.Empty And allEmpty = False Then
            LengthSpecialChoice_ComboBox.BackColor = Color.Tomato
        Else : LengthSpecialChoice_ComboBox.BackColor = SystemColors.Window

        End If
        If VolumeChoice_ComboBox.Text = String.Empty And allEmpty = False Then
            VolumeChoice_ComboBox.BackColor = Color.Tomato
        Else : VolumeChoice_ComboBox.BackColor = SystemColors.Window

        End If
        If MassChoice_ComboBox.Text = String.Empty And allEmpty = False Then
            MassChoice_ComboBox.BackColor = Color.Tomato
        Else : MassChoice_ComboBox.BackColor = SystemColors.Window
        End If
        If DisplacementChoice_ComboBox.Text = String.Empty And allEmpty = False Then
            DisplacementChoice_ComboBox.BackColor = Color.Tomato
        Else : DisplacementChoice_ComboBox.BackColor = SystemColors.Window
        End If
        If RotationChoice_ComboBox.Text = String.Empty And allEmpty = False Then
            RotationChoice_ComboBox.BackColor = Color.Tomato
        Else : RotationChoice_ComboBox.BackColor = SystemColors.Window
        End If
    End Sub

    ''' <summary>
    ''' Clears the flag before the form is disposed.
    ''' </summary>
    Private Sub OnFormClosed(sender As Object, e As EventArgs)
        _initializing = False
        MyBase.Dispose()
    End Sub

#Region "Tracking unsaved changes"
    ''' <summary>
    ''' Copies all 18 unit choices into one UnitsStructure so they can be compared in a single step.
    ''' </summary>
    Private Function ReadUnitsIfChanged()  'Makes sure nothing in a bunch of little boxes has changed.
        Dim selectedUnits As UnitsStructure
        selectedUnits.Coordinates = LengthChoice_ComboBox.Text
        selectedUnits.Acceleration = AccelerationChoice_ComboBox.Text
        selectedUnits.ElasticModulus = ElasticModulusChoice_ComboBox.Text
        selectedUnits.Density = DensityChoice_ComboBox.Text
        selectedUnits.Area = AreaChoice_ComboBox.Text
        selectedUnits.MomentOfInertia = MomentOfInertiaChoice_ComboBox.Text
        selectedUnits.SectionDims = SectionDimsChoice_ComboBox.Text
        selectedUnits.Stiffness = StiffnessChoice_ComboBox.Text
        selectedUnits.RotationalStiffness = RotationalStiffnessChoice_ComboBox.Text
        selectedUnits.Force = ForceChoice_ComboBox.Text
        selectedUnits.Moment = MomentChoice_ComboBox.Text
        selectedUnits.DistributedLoad = DistributedLoadChoice_ComboBox.Text
        selectedUnits.Angle = AngleChoice_ComboBox.Text
        selectedUnits.Length1 = LengthSpecialChoice_ComboBox.Text
        selectedUnits.Volume = VolumeChoice_ComboBox.Text
        selectedUnits.Mass = MassChoice_ComboBox.Text
        selectedUnits.Displacement = DisplacementChoice_ComboBox.Text
        selectedUnits.Rotation = RotationChoice_ComboBox.Text


        ' Relies on the = operator defined for UnitsStructure. Returns True when any of the 18
        ' choices differs from the model's stored units.
        If CurrentModel.Units = selectedUnits Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Returns True when any of the boxes compared here differs from the model's stored units.
    ''' </summary>
    Private Function UnitsDifferFromModel()
        If LengthChoice_ComboBox.Text = CurrentModel.Units.Coordinates And AccelerationChoice_ComboBox.Text = CurrentModel.Units.Acceleration And ElasticModulusChoice_ComboBox.Text = CurrentModel.Units.ElasticModulus And _
                    DensityChoice_ComboBox.Text = CurrentModel.Units.Density And AreaChoice_ComboBox.Text = CurrentModel.Units.Area And MomentOfInertiaChoice_ComboBox.Text = CurrentModel.Units.MomentOfInertia And _
                    StiffnessChoice_ComboBox.Text = CurrentModel.Units.Stiffness And RotationalStiffnessChoice_ComboBox.Text = CurrentModel.Units.RotationalStiffness And _
                    ForceChoice_ComboBox.Text = CurrentModel.Units.Force And MomentChoice_ComboBox.Text = CurrentModel.Units.Moment And DistributedLoadChoice_ComboBox.Text = CurrentModel.Units.DistributedLoad Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Converts stored values from the model's current units to the given ones. CurrentModel.Units
    ''' is passed as the source of every conversion, so this must run while the model still holds
    ''' the old units, before they are replaced.
    ''' </summary>
    Private Sub ConvertModelUnits(ByVal DefBobjUSDSData As UnitsStructure)  'What happens when units change (the big thing)
        Dim i, j, k, l, m, n, o, p As Long
        ' Each group is converted only when its own unit string differs, so a value is never
        ' rescaled for a unit that did not change. For example, changing only Force leaves node
        ' coordinates untouched.
        If CurrentModel.Units.Coordinates <> DefBobjUSDSData.Coordinates Then
            ' Counters run from 1 to the count and index with minus one because the arrays are
            ' zero-based. With 3 nodes, entries 0, 1 and 2 are converted.
            For j = 1 To CurrentModel.bon()
                CurrentModel.Node(j - 1).X.GivenValue = UnitConversion.ConvertBetween(CurrentModel.Node(j - 1).X.GivenValue, QuantityKind.Length, CurrentModel.Units, DefBobjUSDSData)
                CurrentModel.Node(j - 1).Y.GivenValue = UnitConversion.ConvertBetween(CurrentModel.Node(j - 1).Y.GivenValue, QuantityKind.Length, CurrentModel.Units, DefBobjUSDSData)
            Next
        End If

        If CurrentModel.Units.Acceleration <> DefBobjUSDSData.Acceleration Then
            CurrentModel.AccelerationX.GivenValue = UnitConversion.ConvertBetween(CurrentModel.AccelerationX.GivenValue, QuantityKind.Acceleration, CurrentModel.Units, DefBobjUSDSData)
            CurrentModel.AccelerationY.GivenValue = UnitConversion.ConvertBetween(CurrentModel.AccelerationY.GivenValue, QuantityKind.Acceleration, CurrentModel.Units, DefBobjUSDSData)
        End If

        If CurrentModel.Units.ElasticModulus <> DefBobjUSDSData.ElasticModulus Then
            For o = 1 To CurrentModel.NumMATERIALS
                CurrentModel.Material(o - 1).E.GivenValue = UnitConversion.ConvertBetween(CurrentModel.Material(o - 1).E.GivenValue, QuantityKind.ElasticModulus, CurrentModel.Units, DefBobjUSDSData)
            Next
        End If

        If CurrentModel.Units.Density <> DefBobjUSDSData.Density Then
            For p = 1 To CurrentModel.NumMATERIALS
                CurrentModel.Material(p - 1).d.GivenValue = UnitConversion.ConvertBetween(CurrentModel.Material(p - 1).d.GivenValue, QuantityKind.Density, CurrentModel.Units, DefBobjUSDSData)
            Next
        End If

        If CurrentModel.Units.Area <> DefBobjUSDSData.Area Then
            For l = 1 To CurrentModel.NumSECTIONS
                CurrentModel.Section(l - 1).Area.GivenValue = UnitConversion.ConvertBetween(CurrentModel.Section(l - 1).Area.GivenValue, QuantityKind.Area, CurrentModel.Units, DefBobjUSDSData)
            Next
        End If

        If CurrentModel.Units.MomentOfInertia <> DefBobjUSDSData.MomentOfInertia Then
            For m = 1 To CurrentModel.NumSECTIONS
                CurrentModel.Section(m - 1).I.GivenValue = UnitConversion.ConvertBetween(CurrentModel.Section(m - 1).I.GivenValue, QuantityKind.MomentOfInertia, CurrentModel.Units, DefBobjUSDSData)
            Next
        End If

        If CurrentModel.Units.Stiffness <> DefBobjUSDSData.Stiffness Then
            ' Springs are walked with the node count, so the Spring array must hold at least one
            ' entry per node. KXStif and KYStif are converted as linear stiffness and KZStif as
            ' rotational stiffness.
            For i = 1 To CurrentModel.bon()
                CurrentModel.Spring(i - 1).KXStif.GivenValue = UnitConversion.ConvertBetween(CurrentModel.Spring(i - 1).KXStif.GivenValue, QuantityKind.Stiffness, CurrentModel.Units, DefBobjUSDSData)
                CurrentModel.Spring(i - 1).KYStif.GivenValue = UnitConversion.ConvertBetween(CurrentModel.Spring(i - 1).KYStif.GivenValue, QuantityKind.Stiffness, CurrentModel.Units, DefBobjUSDSData)
                CurrentModel.Spring(i - 1).KZStif.GivenValue = UnitConversion.ConvertBetween(CurrentModel.Spring(i - 1).KZStif.GivenValue, QuantityKind.RotationalStiffness, CurrentModel.Units, DefBobjUSDSData)
            Next
        End If

        If CurrentModel.Units.Force <> DefBobjUSDSData.Force Then
            ' Nodal loads also use the node count. FX and FY are converted as forces and MZ as a
            ' moment.
            For n = 1 To CurrentModel.bon()
                CurrentModel.NodalLoad(n - 1).FX.GivenValue = UnitConversion.ConvertBetween(CurrentModel.NodalLoad(n - 1).FX.GivenValue, QuantityKind.Force, CurrentModel.Units, DefBobjUSDSData)
                CurrentModel.NodalLoad(n - 1).FY.GivenValue = UnitConversion.ConvertBetween(CurrentModel.NodalLoad(n - 1).FY.GivenValue, QuantityKind.Force, CurrentModel.Units, DefBobjUSDSData)
                CurrentModel.NodalLoad(n - 1).MZ.GivenValue = UnitConversion.ConvertBetween(CurrentModel.NodalLoad(n - 1).MZ.GivenValue, QuantityKind.Moment, CurrentModel.Units, DefBobjUSDSData)
            Next
        End If

        If CurrentModel.Units.DistributedLoad <> DefBobjUSDSData.DistributedLoad Then
            ' Elemental loads use the element count. The values at both ends, i and j, are
            ' converted in X and in Y.
            For k = 1 To CurrentModel.NumELEMENTS
                CurrentModel.ElementalLoad(k - 1).fXi.GivenValue = UnitConversion.ConvertBetween(CurrentModel.ElementalLoad(k - 1).fXi.GivenValue, QuantityKind.DistributedLoad, CurrentModel.Units, DefBobjUSDSData)
                CurrentModel.ElementalLoad(k - 1).fXj.GivenValue = UnitConversion.ConvertBetween(CurrentModel.ElementalLoad(k - 1).fXj.GivenValue, QuantityKind.DistributedLoad, CurrentModel.Units, DefBobjUSDSData)
                CurrentModel.ElementalLoad(k - 1).fYi.GivenValue = UnitConversion.ConvertBetween(CurrentModel.ElementalLoad(k - 1).fYi.GivenValue, QuantityKind.DistributedLoad, CurrentModel.Units, DefBobjUSDSData)
                CurrentModel.ElementalLoad(k - 1).fYj.GivenValue = UnitConversion.ConvertBetween(CurrentModel.ElementalLoad(k - 1).fYj.GivenValue, QuantityKind.DistributedLoad, CurrentModel.Units, DefBobjUSDSData)
            Next
        End If

    End Sub
#End Region
End Class
