' Lets the user pick the model's units in eighteen unit selectors, keeps them valid, and converts
' the model's stored values when the units change. One radio button fills every selector from
' BaseUnits and locks input, and it can also fill the decimal fields from EngineeringDecimals. The
' other radio button unlocks the selectors. Validation and red highlighting enforce an
' all-or-nothing rule across the selectors. The change checks compare the selections with
' CurrentModel.Units, and ConvertModelUnits rescales node, material, section, spring and load
' values from CurrentModel.Units to a new UnitsStructure. Because ConvertModelUnits reads
' CurrentModel.Units as the source units, it has to run before the model's units are replaced.
Partial Public Class FrmUnits
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on both check and uncheck of Radio_el_center, but acts only when it becomes checked.
    ''' Each of the eighteen selectors takes its BaseUnits value, pairing each control with one
    ''' UnitsStructure field in the same order used by ReadUnitsIfChanged.
    ''' </summary>
    Private Sub OnUnitsCheckedChanged(sender As Object, e As EventArgs) Handles Radio_el_center.CheckedChanged
        If Radio_el_center.Checked = True Then
            TxT_gdl.Text = BaseUnits.Coordinates
            TxT_dposx.Text = BaseUnits.Acceleration
            TxT_osp.Text = BaseUnits.ElasticModulus
            TxT_ninch.Text = BaseUnits.Density
            TxT_disp.Text = BaseUnits.Area
            TxT_ccls.Text = BaseUnits.MomentOfInertia
            TxT_lbw.Text = BaseUnits.SectionDims
            TxT_h.Text = BaseUnits.Stiffness
            Txt_Dir_z.Text = BaseUnits.RotationalStiffness
            Txt_Dir_x.Text = BaseUnits.Force
            TxT_b.Text = BaseUnits.Moment
            TxT_l.Text = BaseUnits.DistributedLoad
            TxT_t.Text = BaseUnits.Angle
            Txt_Dir_y.Text = BaseUnits.Length1
            TxT_dposy_a1.Text = BaseUnits.Volume
            TxT_dposy_a2.Text = BaseUnits.Mass
            TxT_tw.Text = BaseUnits.Displacement
            Txt_Dir_y_stiff.Text = BaseUnits.Rotation
            ' Input is disabled only after every selector has been filled, so the defaults stay
            ' fixed until Radio_symm is checked and EnableInputControls runs.
            DisableInputControls()
            ' The decimal fields are overwritten only when Check_symm is checked and the form is
            ' not in its just-loaded state.
            If Check_symm.Checked = True Then
                ' This branch is left empty on purpose, so a freshly loaded form keeps the decimal
                ' values already on screen instead of resetting them to EngineeringDecimals.
                If JustLoadedForm = True Then

                Else
                    ' CStr turns each EngineeringDecimals number into display text. Each line
                    ' pairs one decimals field with one control, and these controls are not the
                    ' same ones that hold the unit selections.
                    NumStep.Text = CStr(EngineeringDecimals.Coordinates)
                    Label88.Text = CStr(EngineeringDecimals.Acceleration)
                    TxT_dposy_a1_inf2.Text = CStr(EngineeringDecimals.ElasticModulus)
                    TxT_dposy_a1_inf3.Text = CStr(EngineeringDecimals.Density)
                    TxT_dposy_sx_inf3.Text = CStr(EngineeringDecimals.Area)
                    TxT_dposy_a1_inf.Text = CStr(EngineeringDecimals.MomentOfInertia)
                    TxT_dposy_sx_inf2.Text = CStr(EngineeringDecimals.SectionDims)
                    Label92.Text = CStr(EngineeringDecimals.Stiffness)
                    TxT_dposy_sx_inf_sx.Text = CStr(EngineeringDecimals.RotationalStiffness)
                    TxT_dposy_sx.Text = CStr(EngineeringDecimals.Force)
                    TxT_div.Text = CStr(EngineeringDecimals.Moment)
                    TxT_dposy_sx_inf.Text = CStr(EngineeringDecimals.DistributedLoad)
                    Label90.Text = CStr(EngineeringDecimals.Angle)
                    NumRight5.Text = CStr(EngineeringDecimals.Length1)
                    TxT_h_sx.Text = CStr(EngineeringDecimals.Volume)
                    TxT_nstiff.Text = CStr(EngineeringDecimals.Mass)
                    NumRight8.Text = CStr(EngineeringDecimals.Displacement)
                    txt_nchunks.Text = CStr(EngineeringDecimals.Rotation)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checking Radio_symm only unlocks the selectors and does not change their text, so the
    ''' BaseUnits values written earlier remain as the starting point for editing.
    ''' </summary>
    Private Sub OnAutoFillCheckedChanged(sender As Object, e As EventArgs) Handles Radio_symm.CheckedChanged
        If Radio_symm.Checked = True Then
            EnableInputControls()
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when all eighteen selectors have empty Text. VB's And evaluates every
    ''' comparison without short-circuiting, which is harmless here because each one is a plain
    ''' property read.
    ''' </summary>
    Public Function Are18ComboBoxesEmpty() As Boolean
        If TxT_gdl.Text = String.Empty And TxT_dposx.Text = String.Empty And TxT_osp.Text = String.Empty And TxT_ninch.Text = String.Empty And TxT_disp.Text = String.Empty _
        And TxT_ccls.Text = String.Empty And TxT_lbw.Text = String.Empty _
        And TxT_h.Text = String.Empty And Txt_Dir_z.Text = String.Empty And Txt_Dir_x.Text = String.Empty _
        And TxT_b.Text = String.Empty And TxT_l.Text = String.Empty And TxT_t.Text = String.Empty _
        And Txt_Dir_y.Text = String.Empty And TxT_dposy_a1.Text = String.Empty And TxT_dposy_a2.Text = String.Empty _
        And TxT_tw.Text = String.Empty And Txt_Dir_y_stiff.Text = String.Empty Then
            ' Assigning to the function name sets the return value, which is the style used
            ' throughout this form.
            Are18ComboBoxesEmpty = True
        Else : Are18ComboBoxesEmpty = False
        End If
    End Function

    ''' <summary>
    ''' Enforces the all-or-nothing rule: the result is True when all eighteen selectors are empty
    ''' or all eighteen are filled. For example, seventeen filled selectors and one empty one give
    ''' False.
    ''' </summary>
    Public Function AreComboBoxesAcceptable() As Boolean
        ' The all-empty case is accepted first, so a form with no units chosen still passes.
        If Are18ComboBoxesEmpty() = True Then
            AreComboBoxesAcceptable = True
        ElseIf TxT_gdl.Text <> String.Empty And TxT_dposx.Text <> String.Empty And TxT_osp.Text <> String.Empty And TxT_ninch.Text <> String.Empty And _
        Txt_Dir_z.Text <> String.Empty And TxT_disp.Text <> String.Empty And TxT_ccls.Text <> String.Empty And TxT_lbw.Text <> String.Empty And TxT_h.Text <> String.Empty And
        Txt_Dir_x.Text <> String.Empty And TxT_b.Text <> String.Empty And TxT_l.Text <> String.Empty And TxT_t.Text <> String.Empty And Txt_Dir_y.Text <> String.Empty And TxT_dposy_a1.Text <> String.Empty And TxT_dposy_a2.Text <> String.Empty _
        And TxT_tw.Text <> String.Empty And Txt_Dir_y_stiff.Text <> String.Empty Then
            AreComboBoxesAcceptable = True
        Else : AreComboBoxesAcceptable = False
        End If
    End Function

    ''' <summary>
    ''' Shared handler for all eighteen selectors. It recolours every selector, not only the sender,
    ''' so one change can add or clear highlights on the others. Starting from all empty, nothing is
    ''' highlighted. Filling one selector turns the other seventeen Tomato, and emptying it again
    ''' clears them all.
    ''' </summary>
    Private Sub HighlightEmptyFields(sender As Object, e As EventArgs) Handles TxT_gdl.SelectedIndexChanged, TxT_dposx.SelectedIndexChanged, TxT_osp.SelectedIndexChanged, TxT_ninch.SelectedIndexChanged, TxT_disp.SelectedIndexChanged, TxT_ccls.SelectedIndexChanged, _
            TxT_lbw.SelectedIndexChanged, TxT_h.SelectedIndexChanged, Txt_Dir_z.SelectedIndexChanged, Txt_Dir_x.SelectedIndexChanged, TxT_b.SelectedIndexChanged, TxT_l.SelectedIndexChanged, _
            TxT_t.SelectedIndexChanged, Txt_Dir_y.SelectedIndexChanged, TxT_dposy_a1.SelectedIndexChanged, TxT_dposy_a2.SelectedIndexChanged, TxT_tw.SelectedIndexChanged, Txt_Dir_y_stiff.SelectedIndexChanged
        ' Computed once before the checks, so every colour decision below uses the same snapshot
        ' of the empty state.
        Dim allEmpty As Boolean
        allEmpty = Are18ComboBoxesEmpty()

        ' This nested form gives the same result as the single-condition checks that follow: an
        ' empty selector is Tomato only when at least one other selector is filled.
        If TxT_gdl.Text = String.Empty Then
            If allEmpty = False Then
                TxT_gdl.BackColor = Color.Tomato
            Else : TxT_gdl.BackColor = SystemColors.Window
            End If
        Else : TxT_gdl.BackColor = SystemColors.Window
        End If

        If TxT_dposx.Text = String.Empty And allEmpty = False Then
            TxT_dposx.BackColor = Color.Tomato
        Else : TxT_dposx.BackColor = SystemColors.Window
        End If

        If TxT_osp.Text = String.Empty And allEmpty = False Then
            TxT_osp.BackColor = Color.Tomato
        Else : TxT_osp.BackColor = SystemColors.Window
        End If

        If TxT_ninch.Text = String.Empty And allEmpty = False Then
            TxT_ninch.BackColor = Color.Tomato
        Else : TxT_ninch.BackColor = SystemColors.Window
        End If

        If TxT_disp.Text = String.Empty And allEmpty = False Then
            TxT_disp.BackColor = Color.Tomato
        Else : TxT_disp.BackColor = SystemColors.Window
        End If

        If TxT_ccls.Text = String.Empty And allEmpty = False Then
            TxT_ccls.BackColor = Color.Tomato
        Else : TxT_ccls.BackColor = SystemColors.Window
        End If

        If TxT_lbw.Text = String.Empty And allEmpty = False Then
            TxT_lbw.BackColor = Color.Tomato
        Else : TxT_lbw.BackColor = SystemColors.Window
        End If

        If TxT_h.Text = String.Empty And allEmpty = False Then
            TxT_h.BackColor = Color.Tomato
        Else : TxT_h.BackColor = SystemColors.Window
        End If

        If Txt_Dir_z.Text = String.Empty And allEmpty = False Then
            Txt_Dir_z.BackColor = Color.Tomato
        Else : Txt_Dir_z.BackColor = SystemColors.Window
        End If

        If Txt_Dir_x.Text = String.Empty And allEmpty = False Then
            Txt_Dir_x.BackColor = Color.Tomato
        Else : Txt_Dir_x.BackColor = SystemColors.Window
        End If

        If TxT_b.Text = String.Empty And allEmpty = False Then
            TxT_b.BackColor = Color.Tomato
        Else : TxT_b.BackColor = SystemColors.Window
        End If

        If TxT_l.Text = String.Empty And allEmpty = False Then
            TxT_l.BackColor = Color.Tomato
        Else : TxT_l.BackColor = SystemColors.Window
        End If

        If TxT_t.Text = String.Empty And allEmpty = False Then
            TxT_t.BackColor = Color.Tomato
        Else : TxT_t.BackColor = SystemColors.Window
        End If

        If Txt_Dir_y.Text = String.Empty And allEmpty = False Then
            Txt_Dir_y.BackColor = Color.Tomato
        Else : Txt_Dir_y.BackColor = SystemColors.Window

        End If
        If TxT_dposy_a1.Text = String.Empty And allEmpty = False Then
            TxT_dposy_a1.BackColor = Color.Tomato
        Else : TxT_dposy_a1.BackColor = SystemColors.Window

        End If
        If TxT_dposy_a2.Text = String.Empty And allEmpty = False Then
            TxT_dposy_a2.BackColor = Color.Tomato
        Else : TxT_dposy_a2.BackColor = SystemColors.Window
        End If
        If TxT_tw.Text = String.Empty And allEmpty = False Then
            TxT_tw.BackColor = Color.Tomato
        Else : TxT_tw.BackColor = SystemColors.Window
        End If
        If Txt_Dir_y_stiff.Text = String.Empty And allEmpty = False Then
            Txt_Dir_y_stiff.BackColor = Color.Tomato
        Else : Txt_Dir_y_stiff.BackColor = SystemColors.Window
        End If
    End Sub

    ''' <summary>
    ''' Clears the _initializing flag when the form closes and then disposes the form through the
    ''' base class.
    ''' </summary>
    Private Sub HandleFormClosed(sender As Object, e As EventArgs) Handles Me.FormClosed
        _initializing = False
        MyBase.Dispose()
    End Sub

#Region "Tracking unsaved changes"
    ''' <summary>
    ''' Copies the eighteen selector texts into a UnitsStructure and compares the whole structure
    ''' with CurrentModel.Units using UnitsStructure's = operator. True means at least one selection
    ''' differs from the model.
    ''' </summary>
    Private Function ReadUnitsIfChanged()  'Makes sure nothing in a bunch of little boxes has changed.
        Dim selectedUnits As UnitsStructure
        selectedUnits.Coordinates = TxT_gdl.Text
        selectedUnits.Acceleration = TxT_dposx.Text
        selectedUnits.ElasticModulus = TxT_osp.Text
        selectedUnits.Density = TxT_ninch.Text
        selectedUnits.Area = TxT_disp.Text
        selectedUnits.MomentOfInertia = TxT_ccls.Text
        selectedUnits.SectionDims = TxT_lbw.Text
        selectedUnits.Stiffness = TxT_h.Text
        selectedUnits.RotationalStiffness = Txt_Dir_z.Text
        selectedUnits.Force = Txt_Dir_x.Text
        selectedUnits.Moment = TxT_b.Text
        selectedUnits.DistributedLoad = TxT_l.Text
        selectedUnits.Angle = TxT_t.Text
        selectedUnits.Length1 = Txt_Dir_y.Text
        selectedUnits.Volume = TxT_dposy_a1.Text
        selectedUnits.Mass = TxT_dposy_a2.Text
        selectedUnits.Displacement = TxT_tw.Text
        selectedUnits.Rotation = Txt_Dir_y_stiff.Text


        ' Equal structures mean nothing has changed, so the result is False.
        If CurrentModel.Units = selectedUnits Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Compares the selectors field by field with CurrentModel.Units, covering only eleven fields.
    ''' These are the same eleven that ConvertModelUnits acts on, so a True result signals that some
    ''' stored model value would need rescaling. A change only to SectionDims, Angle, Length1,
    ''' Volume, Mass, Displacement or Rotation returns False.
    ''' </summary>
    Private Function UnitsDifferFromModel()
        If TxT_gdl.Text = CurrentModel.Units.Coordinates And TxT_dposx.Text = CurrentModel.Units.Acceleration And TxT_osp.Text = CurrentModel.Units.ElasticModulus And _
                    TxT_ninch.Text = CurrentModel.Units.Density And TxT_disp.Text = CurrentModel.Units.Area And TxT_ccls.Text = CurrentModel.Units.MomentOfInertia And _
                    TxT_h.Text = CurrentModel.Units.Stiffness And Txt_Dir_z.Text = CurrentModel.Units.RotationalStiffness And _
                    Txt_Dir_x.Text = CurrentModel.Units.Force And TxT_b.Text = CurrentModel.Units.Moment And TxT_l.Text = CurrentModel.Units.DistributedLoad Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Each block runs only when its unit field differs between CurrentModel.Units and newUnits. It
    ''' rewrites GivenValue in place by passing both whole unit structures and a QuantityKind to
    ''' UnitConversion.ConvertBetween. The loops count from 1 and index with minus one to reach
    ''' zero-based arrays, so a model with three nodes touches Node(0) to Node(2), and a count of
    ''' zero skips the block.
    ''' </summary>
    Private Sub ConvertModelUnits(ByVal newUnits As UnitsStructure)  'What happens when units change (the big thing)
        Dim i, j, k, l, m, n, o, p As Long
        ' The Coordinates field decides whether this block runs, but the values are converted as
        ' QuantityKind.Length. Which unit field ConvertBetween reads for that kind is decided
        ' inside ConvertBetween.
        If CurrentModel.Units.Coordinates <> newUnits.Coordinates Then
            For j = 1 To CurrentModel.NodeCount()
                ' X and Y are converted with the same source and target structures, so both stay
                ' in matching units.
                CurrentModel.Node(j - 1).X.GivenValue = UnitConversion.ConvertBetween(CurrentModel.Node(j - 1).X.GivenValue, QuantityKind.Length, CurrentModel.Units, newUnits)
                CurrentModel.Node(j - 1).Y.GivenValue = UnitConversion.ConvertBetween(CurrentModel.Node(j - 1).Y.GivenValue, QuantityKind.Length, CurrentModel.Units, newUnits)
            Next
        End If

        ' Acceleration is stored as two model-wide components rather than per node, so no loop is
        ' needed.
        If CurrentModel.Units.Acceleration <> newUnits.Acceleration Then
            CurrentModel.AccelerationX.GivenValue = UnitConversion.ConvertBetween(CurrentModel.AccelerationX.GivenValue, QuantityKind.Acceleration, CurrentModel.Units, newUnits)
            CurrentModel.AccelerationY.GivenValue = UnitConversion.ConvertBetween(CurrentModel.AccelerationY.GivenValue, QuantityKind.Acceleration, CurrentModel.Units, newUnits)
        End If

        ' Converts the modulus E of every material, bounded by NumMATERIALS.
        If CurrentModel.Units.ElasticModulus <> newUnits.ElasticModulus Then
            For o = 1 To CurrentModel.NumMATERIALS
                CurrentModel.Material(o - 1).E.GivenValue = UnitConversion.ConvertBetween(CurrentModel.Material(o - 1).E.GivenValue, QuantityKind.ElasticModulus, CurrentModel.Units, newUnits)
            Next
        End If

        ' Density d uses the same material loop bounds as E, but it is gated separately, so either
        ' one can change alone.
        If CurrentModel.Units.Density <> newUnits.Density Then
            For p = 1 To CurrentModel.NumMATERIALS
                CurrentModel.Material(p - 1).d.GivenValue = UnitConversion.ConvertBetween(CurrentModel.Material(p - 1).d.GivenValue, QuantityKind.Density, CurrentModel.Units, newUnits)
            Next
        End If

        ' Converts section areas. SectionDims has no block here, so section dimension values are
        ' left as they are.
        If CurrentModel.Units.Area <> newUnits.Area Then
            For l = 1 To CurrentModel.NumSECTIONS
                CurrentModel.Section(l - 1).Area.GivenValue = UnitConversion.ConvertBetween(CurrentModel.Section(l - 1).Area.GivenValue, QuantityKind.Area, CurrentModel.Units, newUnits)
            Next
        End If

        If CurrentModel.Units.MomentOfInertia <> newUnits.MomentOfInertia Then
            For m = 1 To CurrentModel.NumSECTIONS
                CurrentModel.Section(m - 1).I.GivenValue = UnitConversion.ConvertBetween(CurrentModel.Section(m - 1).I.GivenValue, QuantityKind.MomentOfInertia, CurrentModel.Units, newUnits)
            Next
        End If

        If CurrentModel.Units.Stiffness <> newUnits.Stiffness Then
            ' Springs are walked with the node count, so the Spring array must hold at least one
            ' entry per node. KXStif and KYStif are converted as linear stiffness here, and KZStif
            ' as rotational stiffness in its own block below.
            For i = 1 To CurrentModel.NodeCount()
                CurrentModel.Spring(i - 1).KXStif.GivenValue = UnitConversion.ConvertBetween(CurrentModel.Spring(i - 1).KXStif.GivenValue, QuantityKind.Stiffness, CurrentModel.Units, newUnits)
                CurrentModel.Spring(i - 1).KYStif.GivenValue = UnitConversion.ConvertBetween(CurrentModel.Spring(i - 1).KYStif.GivenValue, QuantityKind.Stiffness, CurrentModel.Units, newUnits)
            Next
        End If

        ' KZStif is gated by RotationalStiffness rather than Stiffness. Changing only the linear
        ' stiffness unit therefore leaves rotational springs untouched, and the reverse also
        ' holds.
        If CurrentModel.Units.RotationalStiffness <> newUnits.RotationalStiffness Then
            For i = 1 To CurrentModel.NodeCount()
                CurrentModel.Spring(i - 1).KZStif.GivenValue = UnitConversion.ConvertBetween(CurrentModel.Spring(i - 1).KZStif.GivenValue, QuantityKind.RotationalStiffness, CurrentModel.Units, newUnits)
            Next
        End If

        If CurrentModel.Units.Force <> newUnits.Force Then
            ' Nodal loads also use the node count. FX and FY are converted as forces here, and MZ
            ' as a moment in its own block below.
            For n = 1 To CurrentModel.NodeCount()
                CurrentModel.NodalLoad(n - 1).FX.GivenValue = UnitConversion.ConvertBetween(CurrentModel.NodalLoad(n - 1).FX.GivenValue, QuantityKind.Force, CurrentModel.Units, newUnits)
                CurrentModel.NodalLoad(n - 1).FY.GivenValue = UnitConversion.ConvertBetween(CurrentModel.NodalLoad(n - 1).FY.GivenValue, QuantityKind.Force, CurrentModel.Units, newUnits)
            Next
        End If

        ' MZ follows the Moment unit and is converted independently of FX and FY, using the same
        ' node-count bound.
        If CurrentModel.Units.Moment <> newUnits.Moment Then
            For n = 1 To CurrentModel.NodeCount()
                CurrentModel.NodalLoad(n - 1).MZ.GivenValue = UnitConversion.ConvertBetween(CurrentModel.NodalLoad(n - 1).MZ.GivenValue, QuantityKind.Moment, CurrentModel.Units, newUnits)
            Next
        End If

        ' Converts the X and Y load intensities at both ends, i and j, of each element, bounded by
        ' NumELEMENTS, so the ElementalLoad array needs one entry per element.
        If CurrentModel.Units.DistributedLoad <> newUnits.DistributedLoad Then
            For k = 1 To CurrentModel.NumELEMENTS
                CurrentModel.ElementalLoad(k - 1).fXi.GivenValue = UnitConversion.ConvertBetween(CurrentModel.ElementalLoad(k - 1).fXi.GivenValue, QuantityKind.DistributedLoad, CurrentModel.Units, newUnits)
                CurrentModel.ElementalLoad(k - 1).fXj.GivenValue = UnitConversion.ConvertBetween(CurrentModel.ElementalLoad(k - 1).fXj.GivenValue, QuantityKind.DistributedLoad, CurrentModel.Units, newUnits)
                CurrentModel.ElementalLoad(k - 1).fYi.GivenValue = UnitConversion.ConvertBetween(CurrentModel.ElementalLoad(k - 1).fYi.GivenValue, QuantityKind.DistributedLoad, CurrentModel.Units, newUnits)
                CurrentModel.ElementalLoad(k - 1).fYj.GivenValue = UnitConversion.ConvertBetween(CurrentModel.ElementalLoad(k - 1).fYj.GivenValue, QuantityKind.DistributedLoad, CurrentModel.Units, newUnits)
            Next
        End If

    End Sub
#End Region
End Class
