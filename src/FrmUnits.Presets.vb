' Moves unit names and decimal counts between ModelAndAnalysis.CurrentModel and the form's
' controls. On load, the model's units and decimals fill the boxes. The form then checks the radio
' that matches the model's unit system, which runs one of the three preset handlers. That handler
' rewrites the unit boxes from a shared preset and disables them. It also resets the decimals, but
' only when Check_symm is checked and JustLoadedForm is False. Unit names go back to the model
' through UpdateUnitsDisplay and decimal counts through SaveDecimalSettings, so a full save needs
' both. PopulateComboBoxes fills the unit lists from UnitConversion.Tables.
Partial Public Class FrmUnits
    Inherits Form

    ''' <summary>
    ''' Only the decimal places are saved here; UpdateUnitsDisplay writes the unit choices to the
    ''' model. Each control's Value is read at call time, so text
    ''' set just before is parsed and held within the control's Minimum and Maximum.
    ''' </summary>
    Private Sub SaveDecimalSettings()
        ' Each of the 18 decimal fields is tied to one control, and this pairing must stay the
        ' same here, in LoadModelUnits and in the three preset handlers. If it drifts, a count
        ' shown for one quantity would be saved into another. For example, Label88 carries the
        ' acceleration decimals in all five places.
        ModelAndAnalysis.CurrentModel.Decimals.Coordinates = NumStep.Value
        ModelAndAnalysis.CurrentModel.Decimals.Acceleration = Label88.Value
        ModelAndAnalysis.CurrentModel.Decimals.ElasticModulus = TxT_dposy_a1_inf2.Value
        ModelAndAnalysis.CurrentModel.Decimals.Density = TxT_dposy_a1_inf3.Value
        ModelAndAnalysis.CurrentModel.Decimals.Area = TxT_dposy_sx_inf3.Value
        ModelAndAnalysis.CurrentModel.Decimals.MomentOfInertia = TxT_dposy_a1_inf.Value
        ModelAndAnalysis.CurrentModel.Decimals.SectionDims = TxT_dposy_sx_inf2.Value
        ModelAndAnalysis.CurrentModel.Decimals.Stiffness = Label92.Value
        ModelAndAnalysis.CurrentModel.Decimals.RotationalStiffness = TxT_dposy_sx_inf_sx.Value
        ModelAndAnalysis.CurrentModel.Decimals.Force = TxT_dposy_sx.Value
        ModelAndAnalysis.CurrentModel.Decimals.Moment = TxT_div.Value
        ModelAndAnalysis.CurrentModel.Decimals.DistributedLoad = TxT_dposy_sx_inf.Value
        ModelAndAnalysis.CurrentModel.Decimals.Angle = Label90.Value
        ModelAndAnalysis.CurrentModel.Decimals.Length1 = NumRight5.Value
        ModelAndAnalysis.CurrentModel.Decimals.Volume = TxT_h_sx.Value
        ModelAndAnalysis.CurrentModel.Decimals.Mass = TxT_nstiff.Value
        ModelAndAnalysis.CurrentModel.Decimals.Displacement = NumRight8.Value
        ModelAndAnalysis.CurrentModel.Decimals.Rotation = txt_nchunks.Value
    End Sub

    ''' <summary>
    ''' Shows the model's units and decimals, checks the radio of its unit system and then marks
    ''' the empty unit boxes. JustLoadedForm is still True here, so the preset the radio runs keeps
    ''' the decimals just shown.
    ''' </summary>
    Private Sub LoadModelUnits(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Unit names go in as combo text. In the custom case these are the texts that remain,
        ' because none of the three preset handlers below responds to Radio_symm.
        With ModelAndAnalysis.CurrentModel.Units
            TxT_gdl.Text = .Coordinates
            TxT_dposx.Text = .Acceleration
            TxT_osp.Text = .ElasticModulus
            TxT_ninch.Text = .Density
            TxT_disp.Text = .Area
            TxT_ccls.Text = .MomentOfInertia
            TxT_lbw.Text = .SectionDims
            TxT_h.Text = .Stiffness
            Txt_Dir_z.Text = .RotationalStiffness
            Txt_Dir_x.Text = .Force
            TxT_b.Text = .Moment
            TxT_l.Text = .DistributedLoad
            TxT_t.Text = .Angle
            Txt_Dir_y.Text = .Length1
            TxT_dposy_a1.Text = .Volume
            TxT_dposy_a2.Text = .Mass
            TxT_tw.Text = .Displacement
            Txt_Dir_y_stiff.Text = .Rotation
        End With
        ' Decimals are set through Value here, while the preset handlers write Text. This block
        ' runs before the radio is checked, so the preset's JustLoadedForm test is what keeps
        ' these counts in place.
        With ModelAndAnalysis.CurrentModel.Decimals
            NumStep.Value = .Coordinates
            Label88.Value = .Acceleration
            TxT_dposy_a1_inf2.Value = .ElasticModulus
            TxT_dposy_a1_inf3.Value = .Density
            TxT_dposy_sx_inf3.Value = .Area
            TxT_dposy_a1_inf.Value = .MomentOfInertia
            TxT_dposy_sx_inf2.Value = .SectionDims
            Label92.Value = .Stiffness
            TxT_dposy_sx_inf_sx.Value = .RotationalStiffness
            TxT_dposy_sx.Value = .Force
            TxT_div.Value = .Moment
            TxT_dposy_sx_inf.Value = .DistributedLoad
            Label90.Value = .Angle
            NumRight5.Value = .Length1
            TxT_h_sx.Value = .Volume
            TxT_nstiff.Value = .Mass
            NumRight8.Value = .Displacement
            txt_nchunks.Value = .Rotation
        End With
        ' The order is that of UnitSystemIndex: empty, the SI preset (ImperialUnits), the US preset
        ' (MetricUnits), base units, and anything else as custom.
        Select Case ModelAndAnalysis.CurrentModel.Units.UnitSystemIndex()
            ' Setting Checked raises CheckedChanged only if the radio was not already checked.
            ' When it does fire, the matching preset handler runs at once, inside this Load
            ' handler. For example, index 1 checks Radio_el_bottom_left, so ApplySecondUnitPreset
            ' overwrites the unit boxes from ImperialUnits and disables them.
            Case 0 : Radio_el_top_right.Checked = True
            Case 1 : Radio_el_bottom_left.Checked = True
            Case 2 : Radio_el_bottom_right.Checked = True
            Case 3 : Radio_el_center.Checked = True
            ' None of the three preset handlers below handles Radio_symm. For a custom system, the
            ' unit boxes therefore keep the model's own texts set above and stay enabled.
            Case Else : Radio_symm.Checked = True
        End Select
        ' This runs last so it judges the final texts, after any preset handler has overwritten
        ' them. The load's sender and e are passed straight through.
        HighlightEmptyFields(sender, e)
    End Sub

    ''' <summary>
    ''' Writes the 18 unit choices into the model's units. ApplyAndClose calls it after any
    ''' conversion, which still needs the old units.
    ''' </summary>
    Private Sub UpdateUnitsDisplay()
        ' Each combo's Text is stored, not its selected index, so whatever string is in the box
        ' goes to the model, a blank one included. Each box maps to the same unit field as in
        ' LoadModelUnits.
        With ModelAndAnalysis.CurrentModel.Units
            .Coordinates = TxT_gdl.Text
            .Acceleration = TxT_dposx.Text
            .ElasticModulus = TxT_osp.Text
            .Density = TxT_ninch.Text
            .Area = TxT_disp.Text
            .MomentOfInertia = TxT_ccls.Text
            .SectionDims = TxT_lbw.Text
            .Stiffness = TxT_h.Text
            .RotationalStiffness = Txt_Dir_z.Text
            .Force = Txt_Dir_x.Text
            .Moment = TxT_b.Text
            .DistributedLoad = TxT_l.Text
            .Angle = TxT_t.Text
            .Length1 = Txt_Dir_y.Text
            .Volume = TxT_dposy_a1.Text
            .Mass = TxT_dposy_a2.Text
            .Displacement = TxT_tw.Text
            .Rotation = Txt_Dir_y_stiff.Text
        End With
    End Sub


    ''' <summary>
    ''' Enables the text boxes to edit units
    ''' </summary>
    Private Sub EnableInputControls()
        ' These are the same 18 boxes as in DisableInputControls. A box added to one list must be
        ' added to the other, or it would be left out of the toggle.
        TxT_gdl.Enabled = True
        TxT_dposx.Enabled = True
        TxT_osp.Enabled = True
        TxT_ninch.Enabled = True
        TxT_disp.Enabled = True
        TxT_ccls.Enabled = True
        TxT_lbw.Enabled = True
        TxT_h.Enabled = True
        Txt_Dir_z.Enabled = True
        Txt_Dir_x.Enabled = True
        TxT_b.Enabled = True
        TxT_l.Enabled = True
        TxT_t.Enabled = True
        Txt_Dir_y.Enabled = True
        TxT_dposy_a1.Enabled = True
        TxT_dposy_a2.Enabled = True
        TxT_tw.Enabled = True
        Txt_Dir_y_stiff.Enabled = True
    End Sub


    ''' <summary>
    ''' Disables the text boxes to edit units
    ''' </summary>
    Private Sub DisableInputControls()
        ' Each preset handler calls this right after writing its unit names, so the preset's units
        ' are shown but cannot be typed over.
        TxT_gdl.Enabled = False
        TxT_dposx.Enabled = False
        TxT_osp.Enabled = False
        TxT_ninch.Enabled = False
        TxT_disp.Enabled = False
        TxT_ccls.Enabled = False
        TxT_lbw.Enabled = False
        TxT_h.Enabled = False
        Txt_Dir_z.Enabled = False
        Txt_Dir_x.Enabled = False
        TxT_b.Enabled = False
        TxT_l.Enabled = False
        TxT_t.Enabled = False
        Txt_Dir_y.Enabled = False
        TxT_dposy_a1.Enabled = False
        TxT_dposy_a2.Enabled = False
        TxT_tw.Enabled = False
        Txt_Dir_y_stiff.Enabled = False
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
        Me.TxT_gdl.Items.Clear()
        ' One scratch array serves all 18 combos. Each ReDim without Preserve drops the previous
        ' contents and resizes the array to the next table.
        Dim AuxStr() As String
        ' The upper bound is Length - 1, so a table of 5 entries gives indices 0 to 4. An empty
        ' table gives ReDim AuxStr(-1), a zero-length array; the loop then runs no times and
        ' AddRange adds nothing, leaving the combo empty.
        ReDim AuxStr(UnitConversion.Tables.Length.Length - 1)
        For i = 0 To UnitConversion.Tables.Length.Length - 1
            AuxStr(i) = UnitConversion.Tables.Length(i).Name
        Next
        ' The array is filled completely before AddRange, so the combo receives all the names in
        ' one call, after the Clear above.
        Me.TxT_gdl.Items.AddRange(AuxStr)
        'acceleration
        Me.TxT_dposx.Items.Clear()
        ReDim AuxStr(UnitConversion.Tables.Acceleration.Length - 1)
        For i = 0 To UnitConversion.Tables.Acceleration.Length - 1
            AuxStr(i) = UnitConversion.Tables.Acceleration(i).Name
        Next
        Me.TxT_dposx.Items.AddRange(AuxStr)
        'elastic modulus
        Me.TxT_osp.Items.Clear()
        ReDim AuxStr(UnitConversion.Tables.ElasticModulus.Length - 1)
        For i = 0 To UnitConversion.Tables.ElasticModulus.Length - 1
            AuxStr(i) = UnitConversion.Tables.ElasticModulus(i).Name
        Next
        Me.TxT_osp.Items.AddRange(AuxStr)
        'density
        Me.TxT_ninch.Items.Clear()
        ReDim AuxStr(UnitConversion.Tables.Density.Length - 1)
        For i = 0 To UnitConversion.Tables.Density.Length - 1
            AuxStr(i) = UnitConversion.Tables.Density(i).Name
        Next
        Me.TxT_ninch.Items.AddRange(AuxStr)
        'areas
        Me.TxT_disp.Items.Clear()
        ReDim AuxStr(UnitConversion.Tables.Area.Length - 1)
        For i = 0 To UnitConversion.Tables.Area.Length - 1
            AuxStr(i) = UnitConversion.Tables.Area(i).Name
        Next
        Me.TxT_disp.Items.AddRange(AuxStr)
        'moment of inertia
        Me.TxT_ccls.Items.Clear()
        ReDim AuxStr(UnitConversion.Tables.MomentOfInertia.Length - 1)
        For i = 0 To UnitConversion.Tables.MomentOfInertia.Length - 1
            AuxStr(i) = UnitConversion.Tables.MomentOfInertia(i).Name
        Next
        Me.TxT_ccls.Items.AddRange(AuxStr)
        'section dimensions
        Me.TxT_lbw.Items.Clear()
        ' Section dimensions rebuild the list from the Length table again, into a freshly sized
        ' array, rather than copying items from the coordinates combo.
        ReDim AuxStr(UnitConversion.Tables.Length.Length - 1)
        For i = 0 To UnitConversion.Tables.Length.Length - 1
            AuxStr(i) = UnitConversion.Tables.Length(i).Name
        Next
        Me.TxT_lbw.Items.AddRange(AuxStr)
        'stiffness
        Me.TxT_h.Items.Clear()
        ReDim AuxStr(UnitConversion.Tables.DistributedLoad.Length - 1)
        For i = 0 To UnitConversion.Tables.DistributedLoad.Length - 1
            AuxStr(i) = UnitConversion.Tables.DistributedLoad(i).Name
        Next
        Me.TxT_h.Items.AddRange(AuxStr)
        'rotational stiffness
        Me.Txt_Dir_z.Items.Clear()
        ReDim AuxStr(UnitConversion.Tables.RotationalStiffness.Length - 1)
        For i = 0 To UnitConversion.Tables.RotationalStiffness.Length - 1
            AuxStr(i) = UnitConversion.Tables.RotationalStiffness(i).Name
        Next
        Me.Txt_Dir_z.Items.AddRange(AuxStr)
        'forces
        Me.Txt_Dir_x.Items.Clear()
        ReDim AuxStr(UnitConversion.Tables.Force.Length - 1)
        For i = 0 To UnitConversion.Tables.Force.Length - 1
            AuxStr(i) = UnitConversion.Tables.Force(i).Name
        Next
        Me.Txt_Dir_x.Items.AddRange(AuxStr)
        'moments
        Me.TxT_b.Items.Clear()
        ReDim AuxStr(UnitConversion.Tables.Moment.Length - 1)
        For i = 0 To UnitConversion.Tables.Moment.Length - 1
            AuxStr(i) = UnitConversion.Tables.Moment(i).Name
        Next
        Me.TxT_b.Items.AddRange(AuxStr)
        'distributed load
        Me.TxT_l.Items.Clear()
        ReDim AuxStr(UnitConversion.Tables.DistributedLoad.Length - 1)
        For i = 0 To UnitConversion.Tables.DistributedLoad.Length - 1
            AuxStr(i) = UnitConversion.Tables.DistributedLoad(i).Name
        Next
        Me.TxT_l.Items.AddRange(AuxStr)
        'angles
        Me.TxT_t.Items.Clear()
        ReDim AuxStr(UnitConversion.Tables.Rotation.Length - 1)
        For i = 0 To UnitConversion.Tables.Rotation.Length - 1
            AuxStr(i) = UnitConversion.Tables.Rotation(i).Name
        Next
        Me.TxT_t.Items.AddRange(AuxStr)
        'distance
        Me.Txt_Dir_y.Items.Clear()
        ' The distance box also lists the Length table, so its choices always match the
        ' coordinates and section dimension boxes.
        ReDim AuxStr(UnitConversion.Tables.Length.Length - 1)
        For i = 0 To UnitConversion.Tables.Length.Length - 1
            AuxStr(i) = UnitConversion.Tables.Length(i).Name
        Next
        Me.Txt_Dir_y.Items.AddRange(AuxStr)
        'volume 
        Me.TxT_dposy_a1.Items.Clear()
        ReDim AuxStr(UnitConversion.Tables.Volume.Length - 1)
        For i = 0 To UnitConversion.Tables.Volume.Length - 1
            AuxStr(i) = UnitConversion.Tables.Volume(i).Name
        Next
        Me.TxT_dposy_a1.Items.AddRange(AuxStr)
        'mass 
        Me.TxT_dposy_a2.Items.Clear()
        ReDim AuxStr(UnitConversion.Tables.Mass.Length - 1)
        For i = 0 To UnitConversion.Tables.Mass.Length - 1
            AuxStr(i) = UnitConversion.Tables.Mass(i).Name
        Next
        Me.TxT_dposy_a2.Items.AddRange(AuxStr)
        'deformation
        Me.TxT_tw.Items.Clear()
        ' Deformation is the fourth combo built from the Length table, and it feeds the
        ' Displacement field in UpdateUnitsDisplay.
        ReDim AuxStr(UnitConversion.Tables.Length.Length - 1)
        For i = 0 To UnitConversion.Tables.Length.Length - 1
            AuxStr(i) = UnitConversion.Tables.Length(i).Name
        Next
        Me.TxT_tw.Items.AddRange(AuxStr)
        'rotation
        Me.Txt_Dir_y_stiff.Items.Clear()
        ' The rotation box lists the same Rotation table as the angle box above, so both combos
        ' hold identical choices in identical order.
        ReDim AuxStr(UnitConversion.Tables.Rotation.Length - 1)
        For i = 0 To UnitConversion.Tables.Rotation.Length - 1
            AuxStr(i) = UnitConversion.Tables.Rotation(i).Name
        Next
        Me.Txt_Dir_y_stiff.Items.AddRange(AuxStr)
    End Sub


    ''' <summary>
    ''' Updates units in the command of text boxes when the user selects default units option.
    ''' </summary>
    Private Sub ApplyFirstUnitPreset(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio_el_top_right.CheckedChanged
        ' CheckedChanged fires both for the radio that gains the check and for the one that loses
        ' it. This test lets only the newly checked radio apply its preset, so on a switch the
        ' losing radio's handler does nothing.
        If Radio_el_top_right.Checked = True Then
            ' EmptyUnits is written into all 18 boxes, with each box mapped to the same field as
            ' in LoadModelUnits and UpdateUnitsDisplay.
            TxT_gdl.Text = ModelAndAnalysis.EmptyUnits.Coordinates
            TxT_dposx.Text = ModelAndAnalysis.EmptyUnits.Acceleration
            TxT_osp.Text = ModelAndAnalysis.EmptyUnits.ElasticModulus
            TxT_ninch.Text = ModelAndAnalysis.EmptyUnits.Density
            TxT_disp.Text = ModelAndAnalysis.EmptyUnits.Area
            TxT_ccls.Text = ModelAndAnalysis.EmptyUnits.MomentOfInertia
            TxT_lbw.Text = ModelAndAnalysis.EmptyUnits.SectionDims
            TxT_h.Text = ModelAndAnalysis.EmptyUnits.Stiffness
            Txt_Dir_z.Text = ModelAndAnalysis.EmptyUnits.RotationalStiffness
            Txt_Dir_x.Text = ModelAndAnalysis.EmptyUnits.Force
            TxT_b.Text = ModelAndAnalysis.EmptyUnits.Moment
            TxT_l.Text = ModelAndAnalysis.EmptyUnits.DistributedLoad
            TxT_t.Text = ModelAndAnalysis.EmptyUnits.Angle
            Txt_Dir_y.Text = ModelAndAnalysis.EmptyUnits.Length1
            TxT_dposy_a1.Text = ModelAndAnalysis.EmptyUnits.Volume
            TxT_dposy_a2.Text = ModelAndAnalysis.EmptyUnits.Mass
            TxT_tw.Text = ModelAndAnalysis.EmptyUnits.Displacement
            Txt_Dir_y_stiff.Text = ModelAndAnalysis.EmptyUnits.Rotation
            ' The boxes are disabled only after their texts are set, so the preset values are
            ' visible but locked.
            DisableInputControls()
            ' Decimals follow the preset only when both tests pass. With Check_symm unchecked, the
            ' user's decimal counts stay as they are. While JustLoadedForm is True, the counts
            ' loaded from the model stay.
            If Check_symm.Checked = True Then
                If Me.JustLoadedForm = False Then
                    ' DefaultDecimals is the decimal set paired with EmptyUnits. Each count goes
                    ' in as Text and is read back later through Value.
                    NumStep.Text = ModelAndAnalysis.DefaultDecimals.Coordinates
                    Label88.Text = ModelAndAnalysis.DefaultDecimals.Acceleration
                    TxT_dposy_a1_inf2.Text = ModelAndAnalysis.DefaultDecimals.ElasticModulus
                    TxT_dposy_a1_inf3.Text = ModelAndAnalysis.DefaultDecimals.Density
                    TxT_dposy_sx_inf3.Text = ModelAndAnalysis.DefaultDecimals.Area
                    TxT_dposy_a1_inf.Text = ModelAndAnalysis.DefaultDecimals.MomentOfInertia
                    TxT_dposy_sx_inf2.Text = ModelAndAnalysis.DefaultDecimals.SectionDims
                    Label92.Text = ModelAndAnalysis.DefaultDecimals.Stiffness
                    TxT_dposy_sx_inf_sx.Text = ModelAndAnalysis.DefaultDecimals.RotationalStiffness
                    TxT_dposy_sx.Text = ModelAndAnalysis.DefaultDecimals.Force
                    TxT_div.Text = ModelAndAnalysis.DefaultDecimals.Moment
                    TxT_dposy_sx_inf.Text = ModelAndAnalysis.DefaultDecimals.DistributedLoad
                    Label90.Text = ModelAndAnalysis.DefaultDecimals.Angle
                    NumRight5.Text = ModelAndAnalysis.DefaultDecimals.Length1
                    TxT_h_sx.Text = ModelAndAnalysis.DefaultDecimals.Volume
                    TxT_nstiff.Text = ModelAndAnalysis.DefaultDecimals.Mass
                    NumRight8.Text = ModelAndAnalysis.DefaultDecimals.Displacement
                    txt_nchunks.Text = ModelAndAnalysis.DefaultDecimals.Rotation
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Updates units in the command of text boxes when the user selects SI units option..
    ''' </summary>
    Private Sub ApplySecondUnitPreset(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio_el_bottom_left.CheckedChanged
        ' This follows the same pattern as ApplyFirstUnitPreset, but pairs ImperialUnits for the
        ' unit names with CompactDecimals for the decimal counts. LoadModelUnits reaches it for
        ' UnitSystemIndex 1.
        If Radio_el_bottom_left.Checked = True Then
            TxT_gdl.Text = ModelAndAnalysis.ImperialUnits.Coordinates
            TxT_dposx.Text = ModelAndAnalysis.ImperialUnits.Acceleration
            TxT_osp.Text = ModelAndAnalysis.ImperialUnits.ElasticModulus
            TxT_ninch.Text = ModelAndAnalysis.ImperialUnits.Density
            TxT_disp.Text = ModelAndAnalysis.ImperialUnits.Area
            TxT_ccls.Text = ModelAndAnalysis.ImperialUnits.MomentOfInertia
            TxT_lbw.Text = ModelAndAnalysis.ImperialUnits.SectionDims
            TxT_h.Text = ModelAndAnalysis.ImperialUnits.Stiffness
            Txt_Dir_z.Text = ModelAndAnalysis.ImperialUnits.RotationalStiffness
            Txt_Dir_x.Text = ModelAndAnalysis.ImperialUnits.Force
            TxT_b.Text = ModelAndAnalysis.ImperialUnits.Moment
            TxT_l.Text = ModelAndAnalysis.ImperialUnits.DistributedLoad
            TxT_t.Text = ModelAndAnalysis.ImperialUnits.Angle
            Txt_Dir_y.Text = ModelAndAnalysis.ImperialUnits.Length1
            TxT_dposy_a1.Text = ModelAndAnalysis.ImperialUnits.Volume
            TxT_dposy_a2.Text = ModelAndAnalysis.ImperialUnits.Mass
            TxT_tw.Text = ModelAndAnalysis.ImperialUnits.Displacement
            Txt_Dir_y_stiff.Text = ModelAndAnalysis.ImperialUnits.Rotation
            ' Locking the boxes after the Imperial names are written keeps the preset intact until
            ' another radio is chosen.
            DisableInputControls()
            ' The same two gates apply: the checkbox must be checked and the form must be past its
            ' load. Otherwise only the unit names change.
            If Check_symm.Checked = True Then
                If Me.JustLoadedForm = False Then
                    ' CompactDecimals fills the same 18 controls in the same order as the other
                    ' presets, so a switch between presets replaces every count.
                    NumStep.Text = ModelAndAnalysis.CompactDecimals.Coordinates
                    Label88.Text = ModelAndAnalysis.CompactDecimals.Acceleration
                    TxT_dposy_a1_inf2.Text = ModelAndAnalysis.CompactDecimals.ElasticModulus
                    TxT_dposy_a1_inf3.Text = ModelAndAnalysis.CompactDecimals.Density
                    TxT_dposy_sx_inf3.Text = ModelAndAnalysis.CompactDecimals.Area
                    TxT_dposy_a1_inf.Text = ModelAndAnalysis.CompactDecimals.MomentOfInertia
                    TxT_dposy_sx_inf2.Text = ModelAndAnalysis.CompactDecimals.SectionDims
                    Label92.Text = ModelAndAnalysis.CompactDecimals.Stiffness
                    TxT_dposy_sx_inf_sx.Text = ModelAndAnalysis.CompactDecimals.RotationalStiffness
                    TxT_dposy_sx.Text = ModelAndAnalysis.CompactDecimals.Force
                    TxT_div.Text = ModelAndAnalysis.CompactDecimals.Moment
                    TxT_dposy_sx_inf.Text = ModelAndAnalysis.CompactDecimals.DistributedLoad
                    Label90.Text = ModelAndAnalysis.CompactDecimals.Angle
                    NumRight5.Text = ModelAndAnalysis.CompactDecimals.Length1
                    TxT_h_sx.Text = ModelAndAnalysis.CompactDecimals.Volume
                    TxT_nstiff.Text = ModelAndAnalysis.CompactDecimals.Mass
                    NumRight8.Text = ModelAndAnalysis.CompactDecimals.Displacement
                    txt_nchunks.Text = ModelAndAnalysis.CompactDecimals.Rotation
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Updates units in the command of text boxes when the user selects imperial units option.
    ''' </summary>
    Private Sub ApplyThirdUnitPreset(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio_el_bottom_right.CheckedChanged
        ' This follows the same pattern again, pairing MetricUnits with StandardDecimals.
        ' UnitSystemIndex 2 lands here from LoadModelUnits.
        If Radio_el_bottom_right.Checked = True Then
            TxT_gdl.Text = ModelAndAnalysis.MetricUnits.Coordinates
            TxT_dposx.Text = ModelAndAnalysis.MetricUnits.Acceleration
            TxT_osp.Text = ModelAndAnalysis.MetricUnits.ElasticModulus
            TxT_ninch.Text = ModelAndAnalysis.MetricUnits.Density
            TxT_disp.Text = ModelAndAnalysis.MetricUnits.Area
            TxT_ccls.Text = ModelAndAnalysis.MetricUnits.MomentOfInertia
            TxT_lbw.Text = ModelAndAnalysis.MetricUnits.SectionDims
            TxT_h.Text = ModelAndAnalysis.MetricUnits.Stiffness
            Txt_Dir_z.Text = ModelAndAnalysis.MetricUnits.RotationalStiffness
            Txt_Dir_x.Text = ModelAndAnalysis.MetricUnits.Force
            TxT_b.Text = ModelAndAnalysis.MetricUnits.Moment
            TxT_l.Text = ModelAndAnalysis.MetricUnits.DistributedLoad
            TxT_t.Text = ModelAndAnalysis.MetricUnits.Angle
            Txt_Dir_y.Text = ModelAndAnalysis.MetricUnits.Length1
            TxT_dposy_a1.Text = ModelAndAnalysis.MetricUnits.Volume
            TxT_dposy_a2.Text = ModelAndAnalysis.MetricUnits.Mass
            TxT_tw.Text = ModelAndAnalysis.MetricUnits.Displacement
            Txt_Dir_y_stiff.Text = ModelAndAnalysis.MetricUnits.Rotation
            ' As in the other presets, the boxes are disabled only after the MetricUnits texts are
            ' in place.
            DisableInputControls()
            ' Check_symm decides whether choosing this preset also resets decimals. During load,
            ' JustLoadedForm keeps the model's counts.
            If Check_symm.Checked = True Then
                If Me.JustLoadedForm = False Then
                    ' StandardDecimals is written as Text into each decimal control.
                    ' SaveDecimalSettings later stores these values when it reads Value.
                    NumStep.Text = ModelAndAnalysis.StandardDecimals.Coordinates
                    Label88.Text = ModelAndAnalysis.StandardDecimals.Acceleration
                    TxT_dposy_a1_inf2.Text = ModelAndAnalysis.StandardDecimals.ElasticModulus
                    TxT_dposy_a1_inf3.Text = ModelAndAnalysis.StandardDecimals.Density
                    TxT_dposy_sx_inf3.Text = ModelAndAnalysis.StandardDecimals.Area
                    TxT_dposy_a1_inf.Text = ModelAndAnalysis.StandardDecimals.MomentOfInertia
                    TxT_dposy_sx_inf2.Text = ModelAndAnalysis.StandardDecimals.SectionDims
                    Label92.Text = ModelAndAnalysis.StandardDecimals.Stiffness
                    TxT_dposy_sx_inf_sx.Text = ModelAndAnalysis.StandardDecimals.RotationalStiffness
                    TxT_dposy_sx.Text = ModelAndAnalysis.StandardDecimals.Force
                    TxT_div.Text = ModelAndAnalysis.StandardDecimals.Moment
                    TxT_dposy_sx_inf.Text = ModelAndAnalysis.StandardDecimals.DistributedLoad
                    Label90.Text = ModelAndAnalysis.StandardDecimals.Angle
                    NumRight5.Text = ModelAndAnalysis.StandardDecimals.Length1
                    TxT_h_sx.Text = ModelAndAnalysis.StandardDecimals.Volume
                    TxT_nstiff.Text = ModelAndAnalysis.StandardDecimals.Mass
                    NumRight8.Text = ModelAndAnalysis.StandardDecimals.Displacement
                    txt_nchunks.Text = ModelAndAnalysis.StandardDecimals.Rotation
                End If
            End If
        End If

    End Sub

End Class
