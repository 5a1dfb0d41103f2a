Partial Public Class FrmUnits
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts only while MetricoImperial is checked, so unchecking it leaves the boxes as they are.
    ''' Every unit choice is set to the base units and then the inputs are locked.
    ''' </summary>
    Private Sub OnUnitsCheckedChanged(sender As Object, e As EventArgs) Handles MetricoImperial_RadioButton.CheckedChanged
        If MetricoImperial_RadioButton.Checked = True Then
            txtCoordinates.Text = BaseUnits.Coordinates
            txtAcceleration.Text = BaseUnits.Acceleration
            txtElasticModulus.Text = BaseUnits.ElasticModulus
            txtDensity.Text = BaseUnits.Density
            txtArea.Text = BaseUnits.Area
            txtMomentOfInertia.Text = BaseUnits.MomentOfInertia
            txtSectionDimensions.Text = BaseUnits.SectionDims
            txtStiffness.Text = BaseUnits.Stiffness
            txtRotationalStiffness.Text = BaseUnits.RotationalStiffness
            txtForce.Text = BaseUnits.Force
            txtMoment.Text = BaseUnits.Moment
            txtDistributedLoad.Text = BaseUnits.DistributedLoad
            txtAngle.Text = BaseUnits.Angle
            txtLength.Text = BaseUnits.Length1
            txtVolume.Text = BaseUnits.Volume
            txtMass.Text = BaseUnits.Mass
            txtDeformation.Text = BaseUnits.Displacement
            txtRotation.Text = BaseUnits.Rotation
            DisableInputControls()
            If rdAlwaysDisplay.Checked = True Then
                ' Right after the form loads, the decimals boxes are left as they stand, so the
                ' values already shown are not replaced by the defaults.
                If JustLoadedForm = True Then

                Else
                    nudCoordinates.Text = CStr(EngineeringDecimals.Coordinates)
                    nudAcceleration.Text = CStr(EngineeringDecimals.Acceleration)
                    nudElasticModulus.Text = CStr(EngineeringDecimals.ElasticModulus)
                    nudDensity.Text = CStr(EngineeringDecimals.Density)
                    nudArea.Text = CStr(EngineeringDecimals.Area)
                    nudMomentOfInertia.Text = CStr(EngineeringDecimals.MomentOfInertia)
                    nudSectionDimensions.Text = CStr(EngineeringDecimals.SectionDims)
                    nudStiffness.Text = CStr(EngineeringDecimals.Stiffness)
                    nudRotationalStiffness.Text = CStr(EngineeringDecimals.RotationalStiffness)
                    nudForce.Text = CStr(EngineeringDecimals.Force)
                    nudMoment.Text = CStr(EngineeringDecimals.Moment)
                    nudDistributedLoad.Text = CStr(EngineeringDecimals.DistributedLoad)
                    nudAngle.Text = CStr(EngineeringDecimals.Angle)
                    nudLength.Text = CStr(EngineeringDecimals.Length1)
                    nudVolume.Text = CStr(EngineeringDecimals.Volume)
                    nudMass.Text = CStr(EngineeringDecimals.Mass)
                    nudDeformation.Text = CStr(EngineeringDecimals.Displacement)
                    nudRotation.Text = CStr(EngineeringDecimals.Rotation)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only unlocks the inputs. Locking happens when MetricoImperial is checked.
    ''' </summary>
    Private Sub OnAutoFillCheckedChanged(sender As Object, e As EventArgs) Handles Custom_RadioButton.CheckedChanged
        If Custom_RadioButton.Checked = True Then
            EnableInputControls()
        End If
    End Sub

    ''' <summary>
    ''' True only when every one of the 18 choice boxes is empty. A single filled box makes it
    ''' False.
    ''' </summary>
    Public Function Are18ComboBoxesEmpty() As Boolean
        If txtCoordinates.Text = String.Empty And txtAcceleration.Text = String.Empty And txtElasticModulus.Text = String.Empty And txtDensity.Text = String.Empty And txtArea.Text = String.Empty _
        And txtMomentOfInertia.Text = String.Empty And txtSectionDimensions.Text = String.Empty _
        And txtStiffness.Text = String.Empty And txtRotationalStiffness.Text = String.Empty And txtForce.Text = String.Empty _
        And txtMoment.Text = String.Empty And txtDistributedLoad.Text = String.Empty And txtAngle.Text = String.Empty _
        And txtLength.Text = String.Empty And txtVolume.Text = String.Empty And txtMass.Text = String.Empty _
        And txtDeformation.Text = String.Empty And txtRotation.Text = String.Empty Then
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
        ElseIf txtCoordinates.Text <> String.Empty And txtAcceleration.Text <> String.Empty And txtElasticModulus.Text <> String.Empty And txtDensity.Text <> String.Empty And _
        txtRotationalStiffness.Text <> String.Empty And txtArea.Text <> String.Empty And txtMomentOfInertia.Text <> String.Empty And txtSectionDimensions.Text <> String.Empty And txtStiffness.Text <> String.Empty And
        txtForce.Text <> String.Empty And txtMoment.Text <> String.Empty And txtDistributedLoad.Text <> String.Empty And txtAngle.Text <> String.Empty And txtLength.Text <> String.Empty And txtVolume.Text <> String.Empty And txtMass.Text <> String.Empty _
        And txtDeformation.Text <> String.Empty And txtRotation.Text <> String.Empty Then
            AreComboBoxesAcceptable = True
        Else : AreComboBoxesAcceptable = False
        End If
    End Function

    ''' <summary>
    ''' Marks a box in Tomato only when it is empty while some other box is filled. When all 18 are
    ''' empty, nothing is marked. This matches AreComboBoxesAcceptable, which accepts an all-empty
    ''' set.
    ''' </summary>
    Private Sub HighlightEmptyFields(sender As Object, e As EventArgs) Handles txtCoordinates.SelectedIndexChanged, txtAcceleration.SelectedIndexChanged, txtElasticModulus.SelectedIndexChanged, txtDensity.SelectedIndexChanged, txtArea.SelectedIndexChanged, txtMomentOfInertia.SelectedIndexChanged, _
            txtSectionDimensions.SelectedIndexChanged, txtStiffness.SelectedIndexChanged, txtRotationalStiffness.SelectedIndexChanged, txtForce.SelectedIndexChanged, txtMoment.SelectedIndexChanged, txtDistributedLoad.SelectedIndexChanged, _
            txtAngle.SelectedIndexChanged, txtLength.SelectedIndexChanged, txtVolume.SelectedIndexChanged, txtMass.SelectedIndexChanged, txtDeformation.SelectedIndexChanged, txtRotation.SelectedIndexChanged
        Dim allEmpty As Boolean
        allEmpty = Are18ComboBoxesEmpty()

        ' Written as a nested If but keeps the same rule as the boxes below.
        If txtCoordinates.Text = String.Empty Then
            If allEmpty = False Then
                txtCoordinates.BackColor = Color.Tomato
            Else : txtCoordinates.BackColor = SystemColors.Window
            End If
        Else : txtCoordinates.BackColor = SystemColors.Window
        End If

        If txtAcceleration.Text = String.Empty And allEmpty = False Then
            txtAcceleration.BackColor = Color.Tomato
        Else : txtAcceleration.BackColor = SystemColors.Window
        End If

        If txtElasticModulus.Text = String.Empty And allEmpty = False Then
            txtElasticModulus.BackColor = Color.Tomato
        Else : txtElasticModulus.BackColor = SystemColors.Window
        End If

        If txtDensity.Text = String.Empty And allEmpty = False Then
            txtDensity.BackColor = Color.Tomato
        Else : txtDensity.BackColor = SystemColors.Window
        End If

        If txtArea.Text = String.Empty And allEmpty = False Then
            txtArea.BackColor = Color.Tomato
        Else : txtArea.BackColor = SystemColors.Window
        End If

        If txtMomentOfInertia.Text = String.Empty And allEmpty = False Then
            txtMomentOfInertia.BackColor = Color.Tomato
        Else : txtMomentOfInertia.BackColor = SystemColors.Window
        End If

        If txtSectionDimensions.Text = String.Empty And allEmpty = False Then
            txtSectionDimensions.BackColor = Color.Tomato
        Else : txtSectionDimensions.BackColor = SystemColors.Window
        End If

        If txtStiffness.Text = String.Empty And allEmpty = False Then
            txtStiffness.BackColor = Color.Tomato
        Else : txtStiffness.BackColor = SystemColors.Window
        End If

        If txtRotationalStiffness.Text = String.Empty And allEmpty = False Then
            txtRotationalStiffness.BackColor = Color.Tomato
        Else : txtRotationalStiffness.BackColor = SystemColors.Window
        End If

        If txtForce.Text = String.Empty And allEmpty = False Then
            txtForce.BackColor = Color.Tomato
        Else : txtForce.BackColor = SystemColors.Window
        End If

        If txtMoment.Text = String.Empty And allEmpty = False Then
            txtMoment.BackColor = Color.Tomato
        Else : txtMoment.BackColor = SystemColors.Window
        End If

        If txtDistributedLoad.Text = String.Empty And allEmpty = False Then
            txtDistributedLoad.BackColor = Color.Tomato
        Else : txtDistributedLoad.BackColor = SystemColors.Window
        End If

        If txtAngle.Text = String.Empty And allEmpty = False Then
            txtAngle.BackColor = Color.Tomato
        Else : txtAngle.BackColor = SystemColors.Window
        End If

        If txtLength.Text = String.Empty And allEmpty = False Then
            txtLength.BackColor = Color.Tomato
        Else : txtLength.BackColor = SystemColors.Window

        End If
        If txtVolume.Text = String.Empty And allEmpty = False Then
            txtVolume.BackColor = Color.Tomato
        Else : txtVolume.BackColor = SystemColors.Window

        End If
        If txtMass.Text = String.Empty And allEmpty = False Then
            txtMass.BackColor = Color.Tomato
        Else : txtMass.BackColor = SystemColors.Window
        End If
        If txtDeformation.Text = String.Empty And allEmpty = False Then
            txtDeformation.BackColor = Color.Tomato
        Else : txtDeformation.BackColor = SystemColors.Window
        End If
        If txtRotation.Text = String.Empty And allEmpty = False Then
            txtRotation.BackColor = Color.Tomato
        Else : txtRotation.BackColor = SystemColors.Window
        End If
    End Sub

    ''' <summary>
    ''' Clears the flag before the form is disposed.
    ''' </summary>
    Private Sub HandleFormClosed(sender As Object, e As EventArgs) Handles Me.FormClosed
        _initializing = False
        MyBase.Dispose()
    End Sub

#Region "Tracking unsaved changes"
    ''' <summary>
    ''' Copies all 18 unit choices into one UnitsStructure so they can be compared in a single step.
    ''' </summary>
    Private Function ReadUnitsIfChanged()  'Makes sure nothing in a bunch of little boxes has changed.
        Dim selectedUnits As UnitsStructure
        selectedUnits.Coordinates = txtCoordinates.Text
        selectedUnits.Acceleration = txtAcceleration.Text
        selectedUnits.ElasticModulus = txtElasticModulus.Text
        selectedUnits.Density = txtDensity.Text
        selectedUnits.Area = txtArea.Text
        selectedUnits.MomentOfInertia = txtMomentOfInertia.Text
        selectedUnits.SectionDims = txtSectionDimensions.Text
        selectedUnits.Stiffness = txtStiffness.Text
        selectedUnits.RotationalStiffness = txtRotationalStiffness.Text
        selectedUnits.Force = txtForce.Text
        selectedUnits.Moment = txtMoment.Text
        selectedUnits.DistributedLoad = txtDistributedLoad.Text
        selectedUnits.Angle = txtAngle.Text
        selectedUnits.Length1 = txtLength.Text
        selectedUnits.Volume = txtVolume.Text
        selectedUnits.Mass = txtMass.Text
        selectedUnits.Displacement = txtDeformation.Text
        selectedUnits.Rotation = txtRotation.Text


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
        If txtCoordinates.Text = CurrentModel.Units.Coordinates And txtAcceleration.Text = CurrentModel.Units.Acceleration And txtElasticModulus.Text = CurrentModel.Units.ElasticModulus And _
                    txtDensity.Text = CurrentModel.Units.Density And txtArea.Text = CurrentModel.Units.Area And txtMomentOfInertia.Text = CurrentModel.Units.MomentOfInertia And _
                    txtStiffness.Text = CurrentModel.Units.Stiffness And txtRotationalStiffness.Text = CurrentModel.Units.RotationalStiffness And _
                    txtForce.Text = CurrentModel.Units.Force And txtMoment.Text = CurrentModel.Units.Moment And txtDistributedLoad.Text = CurrentModel.Units.DistributedLoad Then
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
            For j = 1 To CurrentModel.NodeCount()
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
            ' entry per node. KXStif and KYStif are converted as linear stiffness here, and KZStif
            ' as rotational stiffness in its own block below.
            For i = 1 To CurrentModel.NodeCount()
                CurrentModel.Spring(i - 1).KXStif.GivenValue = UnitConversion.ConvertBetween(CurrentModel.Spring(i - 1).KXStif.GivenValue, QuantityKind.Stiffness, CurrentModel.Units, DefBobjUSDSData)
                CurrentModel.Spring(i - 1).KYStif.GivenValue = UnitConversion.ConvertBetween(CurrentModel.Spring(i - 1).KYStif.GivenValue, QuantityKind.Stiffness, CurrentModel.Units, DefBobjUSDSData)
            Next
        End If

        If CurrentModel.Units.RotationalStiffness <> DefBobjUSDSData.RotationalStiffness Then
            For i = 1 To CurrentModel.NodeCount()
                CurrentModel.Spring(i - 1).KZStif.GivenValue = UnitConversion.ConvertBetween(CurrentModel.Spring(i - 1).KZStif.GivenValue, QuantityKind.RotationalStiffness, CurrentModel.Units, DefBobjUSDSData)
            Next
        End If

        If CurrentModel.Units.Force <> DefBobjUSDSData.Force Then
            ' Nodal loads also use the node count. FX and FY are converted as forces here, and MZ
            ' as a moment in its own block below.
            For n = 1 To CurrentModel.NodeCount()
                CurrentModel.NodalLoad(n - 1).FX.GivenValue = UnitConversion.ConvertBetween(CurrentModel.NodalLoad(n - 1).FX.GivenValue, QuantityKind.Force, CurrentModel.Units, DefBobjUSDSData)
                CurrentModel.NodalLoad(n - 1).FY.GivenValue = UnitConversion.ConvertBetween(CurrentModel.NodalLoad(n - 1).FY.GivenValue, QuantityKind.Force, CurrentModel.Units, DefBobjUSDSData)
            Next
        End If

        If CurrentModel.Units.Moment <> DefBobjUSDSData.Moment Then
            For n = 1 To CurrentModel.NodeCount()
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
