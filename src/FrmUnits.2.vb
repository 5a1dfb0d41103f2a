Partial Public Class FrmUnits
    Inherits Form

    ''' <summary>
    ''' Only the decimal places are saved here; UpdateUnitsDisplay writes the unit choices to the
    ''' model. Each control's Value is read at call time, so text
    ''' set just before is parsed and held within the control's Minimum and Maximum.
    ''' </summary>
    Private Sub SaveDecimalSettings()
        ModelAndAnalysis.CurrentModel.Decimals.Coordinates = nudCoordinates.Value
        ModelAndAnalysis.CurrentModel.Decimals.Acceleration = nudAcceleration.Value
        ModelAndAnalysis.CurrentModel.Decimals.ElasticModulus = nudElasticModulus.Value
        ModelAndAnalysis.CurrentModel.Decimals.Density = nudDensity.Value
        ModelAndAnalysis.CurrentModel.Decimals.Area = nudArea.Value
        ModelAndAnalysis.CurrentModel.Decimals.MomentOfInertia = nudMomentOfInertia.Value
        ModelAndAnalysis.CurrentModel.Decimals.SectionDims = nudSectionDimensions.Value
        ModelAndAnalysis.CurrentModel.Decimals.Stiffness = nudStiffness.Value
        ModelAndAnalysis.CurrentModel.Decimals.RotationalStiffness = nudRotationalStiffness.Value
        ModelAndAnalysis.CurrentModel.Decimals.Force = nudForce.Value
        ModelAndAnalysis.CurrentModel.Decimals.Moment = nudMoment.Value
        ModelAndAnalysis.CurrentModel.Decimals.DistributedLoad = nudDistributedLoad.Value
        ModelAndAnalysis.CurrentModel.Decimals.Angle = nudAngle.Value
        ModelAndAnalysis.CurrentModel.Decimals.Length1 = nudLength.Value
        ModelAndAnalysis.CurrentModel.Decimals.Volume = nudVolume.Value
        ModelAndAnalysis.CurrentModel.Decimals.Mass = nudMass.Value
        ' The deformation control is stored as Displacement. The presets read the same pair the
        ' other way, so renaming one side means changing both places.
        ModelAndAnalysis.CurrentModel.Decimals.Displacement = nudDeformation.Value
        ModelAndAnalysis.CurrentModel.Decimals.Rotation = nudRotation.Value
    End Sub

    ''' <summary>
    ''' Shows the model's units and decimals, checks the radio of its unit system and then marks
    ''' the empty unit boxes. JustLoadedForm is still True here, so the preset the radio runs keeps
    ''' the decimals just shown.
    ''' </summary>
    Private Sub LoadModelUnits(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        With ModelAndAnalysis.CurrentModel.Units
            txtCoordinates.Text = .Coordinates
            txtAcceleration.Text = .Acceleration
            txtElasticModulus.Text = .ElasticModulus
            txtDensity.Text = .Density
            txtArea.Text = .Area
            txtMomentOfInertia.Text = .MomentOfInertia
            txtSectionDimensions.Text = .SectionDims
            txtStiffness.Text = .Stiffness
            txtRotationalStiffness.Text = .RotationalStiffness
            txtForce.Text = .Force
            txtMoment.Text = .Moment
            txtDistributedLoad.Text = .DistributedLoad
            txtAngle.Text = .Angle
            txtLength.Text = .Length1
            txtVolume.Text = .Volume
            txtMass.Text = .Mass
            txtDeformation.Text = .Displacement
            txtRotation.Text = .Rotation
        End With
        With ModelAndAnalysis.CurrentModel.Decimals
            nudCoordinates.Value = .Coordinates
            nudAcceleration.Value = .Acceleration
            nudElasticModulus.Value = .ElasticModulus
            nudDensity.Value = .Density
            nudArea.Value = .Area
            nudMomentOfInertia.Value = .MomentOfInertia
            nudSectionDimensions.Value = .SectionDims
            nudStiffness.Value = .Stiffness
            nudRotationalStiffness.Value = .RotationalStiffness
            nudForce.Value = .Force
            nudMoment.Value = .Moment
            nudDistributedLoad.Value = .DistributedLoad
            nudAngle.Value = .Angle
            nudLength.Value = .Length1
            nudVolume.Value = .Volume
            nudMass.Value = .Mass
            nudDeformation.Value = .Displacement
            nudRotation.Value = .Rotation
        End With
        ' The order is that of UnitSystemIndex: empty, the SI preset (ImperialUnits), the US preset
        ' (MetricUnits), base units, and anything else as custom.
        Select Case ModelAndAnalysis.CurrentModel.Units.UnitSystemIndex()
            Case 0 : rdDefaultUnits.Checked = True
            Case 1 : rdSIUnits.Checked = True
            Case 2 : rdImperialUnits.Checked = True
            Case 3 : MetricoImperial_RadioButton.Checked = True
            Case Else : Custom_RadioButton.Checked = True
        End Select
        HighlightEmptyFields(sender, e)
    End Sub

    ''' <summary>
    ''' Writes the 18 unit choices into the model's units. ApplyAndClose calls it after any
    ''' conversion, which still needs the old units.
    ''' </summary>
    Private Sub UpdateUnitsDisplay()
        With ModelAndAnalysis.CurrentModel.Units
            .Coordinates = txtCoordinates.Text
            .Acceleration = txtAcceleration.Text
            .ElasticModulus = txtElasticModulus.Text
            .Density = txtDensity.Text
            .Area = txtArea.Text
            .MomentOfInertia = txtMomentOfInertia.Text
            .SectionDims = txtSectionDimensions.Text
            .Stiffness = txtStiffness.Text
            .RotationalStiffness = txtRotationalStiffness.Text
            .Force = txtForce.Text
            .Moment = txtMoment.Text
            .DistributedLoad = txtDistributedLoad.Text
            .Angle = txtAngle.Text
            .Length1 = txtLength.Text
            .Volume = txtVolume.Text
            .Mass = txtMass.Text
            .Displacement = txtDeformation.Text
            .Rotation = txtRotation.Text
        End With
    End Sub


    ''' <summary>
    ''' Enables the text boxes to edit units
    ''' </summary>
    Private Sub EnableInputControls()
        ' This must list the same eighteen unit boxes as DisableInputControls, or a box would stay
        ' locked after the other list is run. The decimal controls are not touched and stay
        ' editable.
        txtCoordinates.Enabled = True
        txtAcceleration.Enabled = True
        txtElasticModulus.Enabled = True
        txtDensity.Enabled = True
        txtArea.Enabled = True
        txtMomentOfInertia.Enabled = True
        txtSectionDimensions.Enabled = True
        txtStiffness.Enabled = True
        txtRotationalStiffness.Enabled = True
        txtForce.Enabled = True
        txtMoment.Enabled = True
        txtDistributedLoad.Enabled = True
        txtAngle.Enabled = True
        txtLength.Enabled = True
        txtVolume.Enabled = True
        txtMass.Enabled = True
        txtDeformation.Enabled = True
        txtRotation.Enabled = True
    End Sub


    ''' <summary>
    ''' Disables the text boxes to edit units
    ''' </summary>
    Private Sub DisableInputControls()
        ' Each preset handler calls this after filling the boxes. The preset's units then stay
        ' read-only until EnableInputControls runs.
        txtCoordinates.Enabled = False
        txtAcceleration.Enabled = False
        txtElasticModulus.Enabled = False
        txtDensity.Enabled = False
        txtArea.Enabled = False
        txtMomentOfInertia.Enabled = False
        txtSectionDimensions.Enabled = False
        txtStiffness.Enabled = False
        txtRotationalStiffness.Enabled = False
        txtForce.Enabled = False
        txtMoment.Enabled = False
        txtDistributedLoad.Enabled = False
        txtAngle.Enabled = False
        txtLength.Enabled = False
        txtVolume.Enabled = False
        txtMass.Enabled = False
        txtDeformation.Enabled = False
        txtRotation.Enabled = False
    End Sub

    ''' <summary>
    ''' Each combo is cleared before it is filled, so a second call does not duplicate items. Items
    ''' keep table order, so position i in a combo is position i in its table. Coordinates, section
    ''' dimensions, length and deformation all list Tables.Length, and angle and rotation both list
    ''' Tables.Rotation. Changing one of those tables changes several combos. Stiffness and
    ''' distributed load both list Tables.DistributedLoad.
    ''' </summary>
    Public Sub PopulateComboBoxes()
        'coordinates
        Me.txtCoordinates.Items.Clear()
        ' This is one buffer for all eighteen lists. Each ReDim below has no Preserve, so the
        ' array is replaced, not grown, and no names carry over from the quantity before.
        Dim AuxStr() As String
        ' The upper bound is Length - 1, which gives exactly one slot per table entry. For
        ' example, a table of 5 units gives AuxStr(0..4). An empty table gives ReDim AuxStr(-1), a
        ' zero-length array. The loop then does not run and AddRange adds nothing.
        ReDim AuxStr(UnitConversion.Tables.Length.Length - 1)
        For i = 0 To UnitConversion.Tables.Length.Length - 1
            AuxStr(i) = UnitConversion.Tables.Length(i).Name
        Next
        ' The whole array is added in one call rather than item by item.
        Me.txtCoordinates.Items.AddRange(AuxStr)
        'acceleration
        Me.txtAcceleration.Items.Clear()
        ReDim AuxStr(UnitConversion.Tables.Acceleration.Length - 1)
        For i = 0 To UnitConversion.Tables.Acceleration.Length - 1
            AuxStr(i) = UnitConversion.Tables.Acceleration(i).Name
        Next
        Me.txtAcceleration.Items.AddRange(AuxStr)
        'elastic modulus
        Me.txtElasticModulus.Items.Clear()
        ReDim AuxStr(UnitConversion.Tables.ElasticModulus.Length - 1)
        For i = 0 To UnitConversion.Tables.ElasticModulus.Length - 1
            AuxStr(i) = UnitConversion.Tables.ElasticModulus(i).Name
        Next
        Me.txtElasticModulus.Items.AddRange(AuxStr)
        'density
        Me.txtDensity.Items.Clear()
        ReDim AuxStr(UnitConversion.Tables.Density.Length - 1)
        For i = 0 To UnitConversion.Tables.Density.Length - 1
            AuxStr(i) = UnitConversion.Tables.Density(i).Name
        Next
        Me.txtDensity.Items.AddRange(AuxStr)
        'areas
        Me.txtArea.Items.Clear()
        ReDim AuxStr(UnitConversion.Tables.Area.Length - 1)
        For i = 0 To UnitConversion.Tables.Area.Length - 1
            AuxStr(i) = UnitConversion.Tables.Area(i).Name
        Next
        Me.txtArea.Items.AddRange(AuxStr)
        'moment of inertia
        Me.txtMomentOfInertia.Items.Clear()
        ReDim AuxStr(UnitConversion.Tables.MomentOfInertia.Length - 1)
        For i = 0 To UnitConversion.Tables.MomentOfInertia.Length - 1
            AuxStr(i) = UnitConversion.Tables.MomentOfInertia(i).Name
        Next
        Me.txtMomentOfInertia.Items.AddRange(AuxStr)
        'section dimensions
        Me.txtSectionDimensions.Items.Clear()
        ReDim AuxStr(UnitConversion.Tables.Length.Length - 1)
        For i = 0 To UnitConversion.Tables.Length.Length - 1
            AuxStr(i) = UnitConversion.Tables.Length(i).Name
        Next
        Me.txtSectionDimensions.Items.AddRange(AuxStr)
        'stiffness
        Me.txtStiffness.Items.Clear()
        ReDim AuxStr(UnitConversion.Tables.DistributedLoad.Length - 1)
        For i = 0 To UnitConversion.Tables.DistributedLoad.Length - 1
            AuxStr(i) = UnitConversion.Tables.DistributedLoad(i).Name
        Next
        Me.txtStiffness.Items.AddRange(AuxStr)
        'rotational stiffness
        Me.txtRotationalStiffness.Items.Clear()
        ReDim AuxStr(UnitConversion.Tables.RotationalStiffness.Length - 1)
        For i = 0 To UnitConversion.Tables.RotationalStiffness.Length - 1
            AuxStr(i) = UnitConversion.Tables.RotationalStiffness(i).Name
        Next
        Me.txtRotationalStiffness.Items.AddRange(AuxStr)
        'forces
        Me.txtForce.Items.Clear()
        ReDim AuxStr(UnitConversion.Tables.Force.Length - 1)
        For i = 0 To UnitConversion.Tables.Force.Length - 1
            AuxStr(i) = UnitConversion.Tables.Force(i).Name
        Next
        Me.txtForce.Items.AddRange(AuxStr)
        'moments
        Me.txtMoment.Items.Clear()
        ReDim AuxStr(UnitConversion.Tables.Moment.Length - 1)
        For i = 0 To UnitConversion.Tables.Moment.Length - 1
            AuxStr(i) = UnitConversion.Tables.Moment(i).Name
        Next
        Me.txtMoment.Items.AddRange(AuxStr)
        'distributed load
        Me.txtDistributedLoad.Items.Clear()
        ReDim AuxStr(UnitConversion.Tables.DistributedLoad.Length - 1)
        For i = 0 To UnitConversion.Tables.DistributedLoad.Length - 1
            AuxStr(i) = UnitConversion.Tables.DistributedLoad(i).Name
        Next
        Me.txtDistributedLoad.Items.AddRange(AuxStr)
        'angles
        Me.txtAngle.Items.Clear()
        ReDim AuxStr(UnitConversion.Tables.Rotation.Length - 1)
        For i = 0 To UnitConversion.Tables.Rotation.Length - 1
            AuxStr(i) = UnitConversion.Tables.Rotation(i).Name
        Next
        Me.txtAngle.Items.AddRange(AuxStr)
        'distance
        Me.txtLength.Items.Clear()
        ReDim AuxStr(UnitConversion.Tables.Length.Length - 1)
        For i = 0 To UnitConversion.Tables.Length.Length - 1
            AuxStr(i) = UnitConversion.Tables.Length(i).Name
        Next
        Me.txtLength.Items.AddRange(AuxStr)
        'volume 
        Me.txtVolume.Items.Clear()
        ReDim AuxStr(UnitConversion.Tables.Volume.Length - 1)
        For i = 0 To UnitConversion.Tables.Volume.Length - 1
            AuxStr(i) = UnitConversion.Tables.Volume(i).Name
        Next
        Me.txtVolume.Items.AddRange(AuxStr)
        'mass 
        Me.txtMass.Items.Clear()
        ReDim AuxStr(UnitConversion.Tables.Mass.Length - 1)
        For i = 0 To UnitConversion.Tables.Mass.Length - 1
            AuxStr(i) = UnitConversion.Tables.Mass(i).Name
        Next
        Me.txtMass.Items.AddRange(AuxStr)
        'deformation
        Me.txtDeformation.Items.Clear()
        ReDim AuxStr(UnitConversion.Tables.Length.Length - 1)
        For i = 0 To UnitConversion.Tables.Length.Length - 1
            AuxStr(i) = UnitConversion.Tables.Length(i).Name
        Next
        Me.txtDeformation.Items.AddRange(AuxStr)
        'rotation
        Me.txtRotation.Items.Clear()
        ReDim AuxStr(UnitConversion.Tables.Rotation.Length - 1)
        For i = 0 To UnitConversion.Tables.Rotation.Length - 1
            AuxStr(i) = UnitConversion.Tables.Rotation(i).Name
        Next
        Me.txtRotation.Items.AddRange(AuxStr)
    End Sub


    ''' <summary>
    ''' Updates units in the command of text boxes when the user selects default units option.
    ''' </summary>
    Private Sub ApplyFirstUnitPreset(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdDefaultUnits.CheckedChanged
        ' Nothing happens unless rdDefaultUnits is checked. A call made while this button is not
        ' checked leaves all fields as they were.
        If rdDefaultUnits.Checked = True Then
            ' Text is assigned, not SelectedIndex, so the preset name has to match an item name
            ' from PopulateComboBoxes for the list selection to line up.
            txtCoordinates.Text = ModelAndAnalysis.EmptyUnits.Coordinates
            txtAcceleration.Text = ModelAndAnalysis.EmptyUnits.Acceleration
            txtElasticModulus.Text = ModelAndAnalysis.EmptyUnits.ElasticModulus
            txtDensity.Text = ModelAndAnalysis.EmptyUnits.Density
            txtArea.Text = ModelAndAnalysis.EmptyUnits.Area
            txtMomentOfInertia.Text = ModelAndAnalysis.EmptyUnits.MomentOfInertia
            txtSectionDimensions.Text = ModelAndAnalysis.EmptyUnits.SectionDims
            txtStiffness.Text = ModelAndAnalysis.EmptyUnits.Stiffness
            txtRotationalStiffness.Text = ModelAndAnalysis.EmptyUnits.RotationalStiffness
            txtForce.Text = ModelAndAnalysis.EmptyUnits.Force
            txtMoment.Text = ModelAndAnalysis.EmptyUnits.Moment
            txtDistributedLoad.Text = ModelAndAnalysis.EmptyUnits.DistributedLoad
            txtAngle.Text = ModelAndAnalysis.EmptyUnits.Angle
            txtLength.Text = ModelAndAnalysis.EmptyUnits.Length1
            txtVolume.Text = ModelAndAnalysis.EmptyUnits.Volume
            txtMass.Text = ModelAndAnalysis.EmptyUnits.Mass
            txtDeformation.Text = ModelAndAnalysis.EmptyUnits.Displacement
            txtRotation.Text = ModelAndAnalysis.EmptyUnits.Rotation
            ' Read-only is set after the texts are filled, so the preset units are in place before
            ' the boxes are locked.
            DisableInputControls()
            ' Decimals are replaced only when rdAlwaysDisplay is checked and JustLoadedForm is
            ' False. In every other case the decimals already shown are kept.
            If rdAlwaysDisplay.Checked = True Then
                If Me.JustLoadedForm = False Then
                    ' Text is set rather than Value. The control turns this text into its Value,
                    ' limited to its Minimum and Maximum, so an out-of-range preset shows up
                    ' clamped.
                    nudCoordinates.Text = ModelAndAnalysis.DefaultDecimals.Coordinates
                    nudAcceleration.Text = ModelAndAnalysis.DefaultDecimals.Acceleration
                    nudElasticModulus.Text = ModelAndAnalysis.DefaultDecimals.ElasticModulus
                    nudDensity.Text = ModelAndAnalysis.DefaultDecimals.Density
                    nudArea.Text = ModelAndAnalysis.DefaultDecimals.Area
                    nudMomentOfInertia.Text = ModelAndAnalysis.DefaultDecimals.MomentOfInertia
                    nudSectionDimensions.Text = ModelAndAnalysis.DefaultDecimals.SectionDims
                    nudStiffness.Text = ModelAndAnalysis.DefaultDecimals.Stiffness
                    nudRotationalStiffness.Text = ModelAndAnalysis.DefaultDecimals.RotationalStiffness
                    nudForce.Text = ModelAndAnalysis.DefaultDecimals.Force
                    nudMoment.Text = ModelAndAnalysis.DefaultDecimals.Moment
                    nudDistributedLoad.Text = ModelAndAnalysis.DefaultDecimals.DistributedLoad
                    nudAngle.Text = ModelAndAnalysis.DefaultDecimals.Angle
                    nudLength.Text = ModelAndAnalysis.DefaultDecimals.Length1
                    nudVolume.Text = ModelAndAnalysis.DefaultDecimals.Volume
                    nudMass.Text = ModelAndAnalysis.DefaultDecimals.Mass
                    nudDeformation.Text = ModelAndAnalysis.DefaultDecimals.Displacement
                    nudRotation.Text = ModelAndAnalysis.DefaultDecimals.Rotation
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Updates units in the command of text boxes when the user selects SI units option..
    ''' </summary>
    Private Sub ApplySecondUnitPreset(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdSIUnits.CheckedChanged
        ' These are the same steps as ApplyFirstUnitPreset, reading ImperialUnits for units and
        ' CompactDecimals for decimals. The field list must stay in step with the other two
        ' handlers and with SaveDecimalSettings.
        If rdSIUnits.Checked = True Then
            txtCoordinates.Text = ModelAndAnalysis.ImperialUnits.Coordinates
            txtAcceleration.Text = ModelAndAnalysis.ImperialUnits.Acceleration
            txtElasticModulus.Text = ModelAndAnalysis.ImperialUnits.ElasticModulus
            txtDensity.Text = ModelAndAnalysis.ImperialUnits.Density
            txtArea.Text = ModelAndAnalysis.ImperialUnits.Area
            txtMomentOfInertia.Text = ModelAndAnalysis.ImperialUnits.MomentOfInertia
            txtSectionDimensions.Text = ModelAndAnalysis.ImperialUnits.SectionDims
            txtStiffness.Text = ModelAndAnalysis.ImperialUnits.Stiffness
            txtRotationalStiffness.Text = ModelAndAnalysis.ImperialUnits.RotationalStiffness
            txtForce.Text = ModelAndAnalysis.ImperialUnits.Force
            txtMoment.Text = ModelAndAnalysis.ImperialUnits.Moment
            txtDistributedLoad.Text = ModelAndAnalysis.ImperialUnits.DistributedLoad
            txtAngle.Text = ModelAndAnalysis.ImperialUnits.Angle
            txtLength.Text = ModelAndAnalysis.ImperialUnits.Length1
            txtVolume.Text = ModelAndAnalysis.ImperialUnits.Volume
            txtMass.Text = ModelAndAnalysis.ImperialUnits.Mass
            txtDeformation.Text = ModelAndAnalysis.ImperialUnits.Displacement
            txtRotation.Text = ModelAndAnalysis.ImperialUnits.Rotation
            ' The boxes are locked after filling, as in the first preset.
            DisableInputControls()
            If rdAlwaysDisplay.Checked = True Then
                ' While JustLoadedForm is True, the current decimals are kept.
                If Me.JustLoadedForm = False Then
                    nudCoordinates.Text = ModelAndAnalysis.CompactDecimals.Coordinates
                    nudAcceleration.Text = ModelAndAnalysis.CompactDecimals.Acceleration
                    nudElasticModulus.Text = ModelAndAnalysis.CompactDecimals.ElasticModulus
                    nudDensity.Text = ModelAndAnalysis.CompactDecimals.Density
                    nudArea.Text = ModelAndAnalysis.CompactDecimals.Area
                    nudMomentOfInertia.Text = ModelAndAnalysis.CompactDecimals.MomentOfInertia
                    nudSectionDimensions.Text = ModelAndAnalysis.CompactDecimals.SectionDims
                    nudStiffness.Text = ModelAndAnalysis.CompactDecimals.Stiffness
                    nudRotationalStiffness.Text = ModelAndAnalysis.CompactDecimals.RotationalStiffness
                    nudForce.Text = ModelAndAnalysis.CompactDecimals.Force
                    nudMoment.Text = ModelAndAnalysis.CompactDecimals.Moment
                    nudDistributedLoad.Text = ModelAndAnalysis.CompactDecimals.DistributedLoad
                    nudAngle.Text = ModelAndAnalysis.CompactDecimals.Angle
                    nudLength.Text = ModelAndAnalysis.CompactDecimals.Length1
                    nudVolume.Text = ModelAndAnalysis.CompactDecimals.Volume
                    nudMass.Text = ModelAndAnalysis.CompactDecimals.Mass
                    nudDeformation.Text = ModelAndAnalysis.CompactDecimals.Displacement
                    nudRotation.Text = ModelAndAnalysis.CompactDecimals.Rotation
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Updates units in the command of text boxes when the user selects imperial units option.
    ''' </summary>
    Private Sub ApplyThirdUnitPreset(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdImperialUnits.CheckedChanged
        ' These are the same steps again, reading MetricUnits for units and StandardDecimals for
        ' decimals. A quantity added to the form needs a line in all three handlers, both
        ' enable/disable lists, PopulateComboBoxes and SaveDecimalSettings.
        If rdImperialUnits.Checked = True Then
            txtCoordinates.Text = ModelAndAnalysis.MetricUnits.Coordinates
            txtAcceleration.Text = ModelAndAnalysis.MetricUnits.Acceleration
            txtElasticModulus.Text = ModelAndAnalysis.MetricUnits.ElasticModulus
            txtDensity.Text = ModelAndAnalysis.MetricUnits.Density
            txtArea.Text = ModelAndAnalysis.MetricUnits.Area
            txtMomentOfInertia.Text = ModelAndAnalysis.MetricUnits.MomentOfInertia
            txtSectionDimensions.Text = ModelAndAnalysis.MetricUnits.SectionDims
            txtStiffness.Text = ModelAndAnalysis.MetricUnits.Stiffness
            txtRotationalStiffness.Text = ModelAndAnalysis.MetricUnits.RotationalStiffness
            txtForce.Text = ModelAndAnalysis.MetricUnits.Force
            txtMoment.Text = ModelAndAnalysis.MetricUnits.Moment
            txtDistributedLoad.Text = ModelAndAnalysis.MetricUnits.DistributedLoad
            txtAngle.Text = ModelAndAnalysis.MetricUnits.Angle
            txtLength.Text = ModelAndAnalysis.MetricUnits.Length1
            txtVolume.Text = ModelAndAnalysis.MetricUnits.Volume
            txtMass.Text = ModelAndAnalysis.MetricUnits.Mass
            txtDeformation.Text = ModelAndAnalysis.MetricUnits.Displacement
            txtRotation.Text = ModelAndAnalysis.MetricUnits.Rotation
            ' The boxes are locked after filling, as in the other presets.
            DisableInputControls()
            If rdAlwaysDisplay.Checked = True Then
                ' While JustLoadedForm is True, the current decimals are kept.
                If Me.JustLoadedForm = False Then
                    nudCoordinates.Text = ModelAndAnalysis.StandardDecimals.Coordinates
                    nudAcceleration.Text = ModelAndAnalysis.StandardDecimals.Acceleration
                    nudElasticModulus.Text = ModelAndAnalysis.StandardDecimals.ElasticModulus
                    nudDensity.Text = ModelAndAnalysis.StandardDecimals.Density
                    nudArea.Text = ModelAndAnalysis.StandardDecimals.Area
                    nudMomentOfInertia.Text = ModelAndAnalysis.StandardDecimals.MomentOfInertia
                    nudSectionDimensions.Text = ModelAndAnalysis.StandardDecimals.SectionDims
                    nudStiffness.Text = ModelAndAnalysis.StandardDecimals.Stiffness
                    nudRotationalStiffness.Text = ModelAndAnalysis.StandardDecimals.RotationalStiffness
                    nudForce.Text = ModelAndAnalysis.StandardDecimals.Force
                    nudMoment.Text = ModelAndAnalysis.StandardDecimals.Moment
                    nudDistributedLoad.Text = ModelAndAnalysis.StandardDecimals.DistributedLoad
                    nudAngle.Text = ModelAndAnalysis.StandardDecimals.Angle
                    nudLength.Text = ModelAndAnalysis.StandardDecimals.Length1
                    nudVolume.Text = ModelAndAnalysis.StandardDecimals.Volume
                    nudMass.Text = ModelAndAnalysis.StandardDecimals.Mass
                    nudDeformation.Text = ModelAndAnalysis.StandardDecimals.Displacement
                    nudRotation.Text = ModelAndAnalysis.StandardDecimals.Rotation
                End If
            End If
        End If

    End Sub

End Class
