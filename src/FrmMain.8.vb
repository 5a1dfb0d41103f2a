Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies the stored setting values to the controls of a single tab, or of all tabs when TabID is 0.
    ''' </summary>
    Public Sub ApplySettingsToControls(ByVal TabID As Integer)

        ' Set before any control is written, because assigning Checked raises CheckedChanged.
        ' Without this flag, every loaded value would be written straight back into the settings
        ' and trigger a redraw.
        DoNotUpdateSettingsFromControls = True

        'TAB GENERAL ****************************************************
        If TabID = 1 OrElse TabID = 0 Then

            CheckBox_GeneralShowAxes.Checked = AppSettings.Current2.DrawGeneral_ShowAxes
            CheckBox_GeneralShowGrid.Checked = AppSettings.Current2.DrawGeneral_ShowGrid
            TextBox_GeneralGridSize.Text = AppSettings.Current2.DrawGeneral_GridSize
            CheckBox_GeneralSnapToGrid.Checked = AppSettings.Current2.DrawGeneral_SnapModeOption
            TextBox_GeneralSnapSize.Text = AppSettings.Current2.DrawGeneral_SnapSize
            CheckBox_GeneralSnapToNode.Checked = AppSettings.Current2.DrawGeneral_SnapToNodeOption

            GetDebugCheckBox().Checked = AppSettings.Current2.Program_ShowInfoPanel
            GetSoundCheckBox().Checked = AppSettings.Current2.DrawGeneral_PanelShowNodeProperties
            GetMusicCheckBox().Checked = AppSettings.Current2.DrawGeneral_PanelShowElementProperties
            GetCollisionCheckBox().Checked = AppSettings.Current2.DrawGeneral_ShowFrame2DIcon

            CheckBox_GeneralProgramAllowToCheckForUpdates.Checked = AppSettings.Current2.Program_AllowToCheckForUpdates

        End If

        'TAB DRAWING 2D MODEL *******************************************
        If TabID = 2 OrElse TabID = 0 Then

            CheckBox_D2MNodeShowNodes.Checked = AppSettings.Current2.DrawModel_NodShowNodes
            CheckBox_D2MNodeShowNodeNum.Checked = AppSettings.Current2.DrawModel_NodShowNum
            GetShowGridCheckBox().Checked = AppSettings.Current2.DrawModel_NodABCNumbering
            CheckBox_D2MNodeShowConstraints.Checked = AppSettings.Current2.DrawModel_NodShowConstraints
            CheckBox_D2MNodeShowCoordX.Checked = AppSettings.Current2.DrawModel_NodShowXCoord
            CheckBox_D2MNodeShowCoordY.Checked = AppSettings.Current2.DrawModel_NodShowYCoord
            CheckBox_D2MNodeShowSprings.Checked = AppSettings.Current2.DrawModel_NodShowSprings
            CheckBox_D2MNodeShowSpringValues.Checked = AppSettings.Current2.DrawModel_NodShowSpringValues

            CheckBox_D2MShowElementLines.Checked = AppSettings.Current2.DrawModel_EleShowLines
            CheckBox_D2MEleShowElemNum.Checked = AppSettings.Current2.DrawModel_EleShowNum
            GetShowBoundsCheckBox().Checked = AppSettings.Current2.DrawModel_EleABCNumbering
            CheckBox_D2MEleShowHinges.Checked = AppSettings.Current2.DrawModel_EleShowHinges
            CheckBox_D2MEleShowOrientation.Checked = AppSettings.Current2.DrawModel_EleShowOrientation
            CheckBox_D2MEleShowMaterial.Checked = AppSettings.Current2.DrawModel_EleShowMaterials
            CheckBox_D2MEleShowSection.Checked = AppSettings.Current2.DrawModel_EleShowSections
            CheckBox_D2MEleShowLengths.Checked = AppSettings.Current2.DrawModel_EleShowLengths
            CheckBox_D2MEleShowAngles.Checked = AppSettings.Current2.DrawModel_EleShowAngles
            ' NumericUpDown.Value throws ArgumentOutOfRangeException when the stored value lies
            ' outside the control's Minimum and Maximum. The same applies to every Value
            ' assignment below.
            GetZoomUpDown().Value = AppSettings.Current2.DrawModel_EleWidth

            CheckBox_D2MLoadsShowNodal.Checked = AppSettings.Current2.DrawModel_LoadsShowNodal
            CheckBox_D2MLoadsNodalValues.Checked = AppSettings.Current2.DrawModel_LoadsShowNodalValues
            CheckBox_D2MLoadsNodalResultantForces.Checked = AppSettings.Current2.DrawModel_LoadsResultantForcesOption
            ' Both boxes come from one flag, so after loading exactly one of resultant or
            ' decomposed is checked.
            CheckBox_D2MLoadsNodalDecomposedForces.Checked = Not AppSettings.Current2.DrawModel_LoadsResultantForcesOption

            CheckBox_D2MLoadsShowElemental.Checked = AppSettings.Current2.DrawModel_LoadsShowElemental
            CheckBox_D2MLoadsElementalValues.Checked = AppSettings.Current2.DrawModel_LoadsShowElementalValues
            CheckBox_D2MLoadsShowAccel.Checked = AppSettings.Current2.DrawModel_AccelShowVectors
            CheckBox_D2MLoadsShowAccelValues.Checked = AppSettings.Current2.DrawModel_AccelShowValues

            GetPauseCheckBox().Checked = AppSettings.Current2.DrawModel_ShowUnitsOnDrawing

        End If

        'TAB ANALIYSE NVM (Nodal Values Methods) ************************************************
        If TabID = 3 OrElse TabID = 0 Then

            GetCheckBox4().Checked = AppSettings.Current2.DrawNVM_ShowNodalValues
            GetCheckBoxFirst().Checked = AppSettings.Current2.DrawNVM_ShowMinMaxValues
            GetCheckBoxSecond().Checked = AppSettings.Current2.DrawNVM_ShowZeroValues
            GetCheckBox3().Checked = AppSettings.Current2.DrawNVM_ShowIntermediateValues
            GetCheckBox2().Checked = AppSettings.Current2.DrawNVM_ShowIntermediateLines
            GetCheckBox1().Checked = AppSettings.Current2.DrawNVM_ShowFill
            CheckBox_NVMAllPositiveDirectionBottomFiber.Checked = AppSettings.Current2.DrawNVM_ALLPositiveDirectionBottomFiber
            ' Each radio pair below is loaded from a single boolean, so one button of each pair is
            ' always checked.
            GetRadioButton12().Checked = Not AppSettings.Current2.DrawNVM_ALLPositiveDirectionBottomFiber
            GetRadioButton8().Checked = AppSettings.Current2.DrawNVM_AxialPositiveInTension
            GetRadioButton7().Checked = Not AppSettings.Current2.DrawNVM_AxialPositiveInTension
            GetRadioButton6().Checked = AppSettings.Current2.DrawNVM_ShearPositiveClockwise
            GetRadioButton5().Checked = Not AppSettings.Current2.DrawNVM_ShearPositiveClockwise
            GetRadioButton4().Checked = AppSettings.Current2.DrawNVM_MomentPositiveBottomFiberTension
            GetRadioButton3().Checked = Not AppSettings.Current2.DrawNVM_MomentPositiveBottomFiberTension

        End If

        'TAB DRAWING COLORS *********************************************
        If TabID = 4 OrElse TabID = 0 Then

            GetPictureBox52().BackColor = AppSettings.Current2.ColorsGeneral_Axes
            GetPictureBox6().BackColor = AppSettings.Current2.ColorsGeneral_Grid
            GetPictureBox42().BackColor = AppSettings.Current2.ColorsGeneral_Background

            Panel_ColorD2MAccelerations.BackColor = AppSettings.Current2.ColorsModel_Acceleration
            GetPictureBox32().BackColor = AppSettings.Current2.ColorsModel_ElementalLoads
            Panel_ColorD2MElements.BackColor = AppSettings.Current2.ColorsModel_Elements
            GetPictureBox22().BackColor = AppSettings.Current2.ColorsModel_NodalLoads
            GetPictureBox8().BackColor = AppSettings.Current2.ColorsModel_Nodes

            GetPictureImageThree().BackColor = AppSettings.Current2.ColorsGUI_ActiveElement
            GetPictureImageFour().BackColor = AppSettings.Current2.ColorsGUI_ActiveNode
            Panel_ColorsGUICursorValues.BackColor = AppSettings.Current2.ColorsGUI_CursorValues
            GetPictureImageTwo().BackColor = AppSettings.Current2.ColorsGUI_SnapRectangle
            GetPictureTileFive().BackColor = AppSettings.Current2.ColorsGUI_ZoomWindow

            GetPictureBox4().BackColor = AppSettings.Current2.ColorsNVM_AxialForce
            GetPictureBox62().BackColor = AppSettings.Current2.ColorsNVM_BendingMoment
            GetPictureBox5().BackColor = AppSettings.Current2.ColorsNVM_ShearForce
            GetNumericUpDown32().Value = AppSettings.Current2.ColorsNVM_FillTransparencyAxialForce
            GetNumericUpDown2().Value = AppSettings.Current2.ColorsNVM_FillTransparencyShearForce
            GetNumericUpDown1().Value = AppSettings.Current2.ColorsNVM_FillTransparencyBendingMoment

            GetPictureImageOne().BackColor = AppSettings.Current2.ColorsD_DeformedModel
            GetPictureTileThree().BackColor = AppSettings.Current2.ColorsF_SupportReactions
            GetPictureTileTwo().BackColor = AppSettings.Current2.ColorsF_ElementEndForces
            GetPictureTileOne().BackColor = AppSettings.Current2.ColorsF_EquilibriumCalculations

        End If

        'TAB FONT SIZE **************************************************************
        If TabID = 6 OrElse TabID = 0 Then

            GetNumericUpDown22().Value = AppSettings.Current2.FontSize_PictureTitle

            GetNumericUpDown12().Value = AppSettings.Current2.FontSize_Axes
            GetNumericUpDown4().Value = AppSettings.Current2.FontSize_Nodes
            GetNumericUpDown5().Value = AppSettings.Current2.FontSize_Elements
            GetNumericUpDown8().Value = AppSettings.Current2.FontSize_NodalLoads
            GetNumericUpDown7().Value = AppSettings.Current2.FontSize_ElementalLoads
            GetNumericUpDown6().Value = AppSettings.Current2.FontSize_Acceleration

            GetNumericUpDown3().Value = AppSettings.Current2.FontSize_NVMNodalValues
            GetNumericThird().Value = AppSettings.Current2.FontSize_NVMIntermediateValues
            ' CDec converts explicitly because NumericUpDown.Value is a Decimal.
            GetNumericFifth().Value = CDec(AppSettings.Current2.FontSize_NVMDFCursorPositions)
            NumericUpDown_FontSizeNVMDFCursorValues.Value = AppSettings.Current2.FontSize_NVMDFCursorValues

            GetNumericFirst().Value = AppSettings.Current2.FontSize_FSupportReactions
            GetNumericSixth().Value = CDec(AppSettings.Current2.FontSize_FElementEndForces)
            GetNumericFourth().Value = AppSettings.Current2.FontSize_FEquilibriumCalculations

        End If

        'TABA RESULTS ***************************************************************
        If TabID = 7 OrElse TabID = 0 Then

            GetRadioOptionA().Checked = AppSettings.Current2.Results_ElementLocalForcesAsDiagrams
            CheckBox_ResultsElementLocalForcesAsValues.Checked = Not AppSettings.Current2.Results_ElementLocalForcesAsDiagrams
            GetRadioButton1().Checked = AppSettings.Current2.Results_AnalysisReportUseColors
            GetRadioButton2().Checked = Not AppSettings.Current2.Results_AnalysisReportUseColors

            CheckBox_ResultsDRPDisplacements.Checked = AppSettings.Current2.Results_Displacements_Checked
            CheckBox_ResultsDRPElementLocalForces.Checked = AppSettings.Current2.Results_ElemForces_Checked
            CheckBox_ResultsDRPConstrReactions.Checked = AppSettings.Current2.Results_ConstrReactions_Checked

            CheckBox_ResultsDRPModel.Checked = AppSettings.Current2.Results_Model_Checked
            CheckBox_ResultsDRPNormalForce.Checked = AppSettings.Current2.Results_N_Checked
            CheckBox_ResultsDRPShearForce.Checked = AppSettings.Current2.Results_V_Checked
            CheckBox_ResultsDRPBendingMoment.Checked = AppSettings.Current2.Results_M_Checked
            CheckBox_ResultsDRPDeformedShape.Checked = AppSettings.Current2.Results_D_Checked

            CheckBox_ResultsDRPFreeBodyDiagram.Checked = AppSettings.Current2.Results_FBD_Checked
            ' Converted explicitly because the box holds text.
            TextBox_ResultsDRPPictSize.Text = CStr(AppSettings.Current2.Results_PictSize)

        End If

        ' Cleared only after all selected tabs are loaded. There is no tab 5 block, so a TabID of
        ' 5, or any value other than 0 to 4, 6 or 7, loads nothing and only toggles the flag.
        DoNotUpdateSettingsFromControls = False

    End Sub

    ''' <summary>
    ''' Restores all controls from a single tab to the default settings.
    ''' </summary>
    Private Sub ResetGeneralSettings_Click(sender As Object, e As EventArgs)
        '&Begin: Restore Defaults Settings multiple Forms
        RestoreDefaultSettings(1)
        ' After the defaults are restored, the info panel, drawing and status bar are refreshed so
        ' they show the new values.
        UpdateInfoPanelVisibility()
        ViewRenderer.RenderToPictureBox(GetMainPictureBox, AppState.Scale, AppState.ResultKind)
        SetStatusBarItems()
        '&End: Restore Defaults Settings multiple Forms
    End Sub

    ''' <summary>
    ''' Apply settings to multiple settings in this form. This sub applies to CheckBox only.
    ''' </summary>
    Private Sub OnOptionCheckedChanged(sender As Object, e As EventArgs)

        ' Ignore the change events raised while ApplySettingsToControls is loading the controls.
        ' Only changes made by the user are stored.
        If DoNotUpdateSettingsFromControls = False Then

            ' DirectCast throws InvalidCastException if this handler is attached to anything other
            ' than a CheckBox.
            Dim CheckBox As CheckBox = DirectCast(sender, CheckBox)
            ' Matched by control name. A CheckBox whose name is not listed stores nothing, but
            ' still refreshes the status bar, info panel and drawing below.
            Select Case CheckBox.Name
                Case ResourceStrings.Lookup(-418963209) : AppSettings.Current2.DrawGeneral_ShowAxes = CheckBox_GeneralShowAxes.Checked
                Case ResourceStrings.Lookup(-418963227) : AppSettings.Current2.DrawGeneral_ShowGrid = CheckBox_GeneralShowGrid.Checked

                Case ResourceStrings.Lookup(-418963237) : AppSettings.Current2.DrawGeneral_SnapModeOption = CheckBox_GeneralSnapToGrid.Checked
                Case ResourceStrings.Lookup(-418963259) : AppSettings.Current2.DrawGeneral_SnapToNodeOption = CheckBox_GeneralSnapToNode.Checked

                ' Each control here must be paired with the same setting as in
                ' ApplySettingsToControls. Otherwise a box would show one setting but change
                ' another.
                Case ResourceStrings.Lookup(-418963279) : AppSettings.Current2.Program_ShowInfoPanel = GetDebugCheckBox().Checked
                Case ResourceStrings.Lookup(-418963304) : AppSettings.Current2.DrawGeneral_PanelShowNodeProperties = GetSoundCheckBox().Checked
                Case ResourceStrings.Lookup(-418963328) : AppSettings.Current2.DrawGeneral_PanelShowElementProperties = GetMusicCheckBox().Checked
                Case ResourceStrings.Lookup(-418963093) : AppSettings.Current2.DrawGeneral_ShowFrame2DIcon = GetCollisionCheckBox().Checked

                Case ResourceStrings.Lookup(-418963131) : AppSettings.Current2.Program_AllowToCheckForUpdates = CheckBox_GeneralProgramAllowToCheckForUpdates.Checked
            End Select
            ' Status bar, info panel and drawing are refreshed after every user change, so the new
            ' option shows at once.
            SetStatusBarItems()

            UpdateInfoPanelVisibility()
            ViewRenderer.RenderToPictureBox(GetMainPictureBox, AppState.Scale, AppState.ResultKind)
        End If

    End Sub

    ''' <summary>
    ''' Replaces a decimal comma with a decimal point in the TextBox controls.
    ''' </summary>
    Private Sub OnDecimalTextChanged(sender As Object, e As EventArgs)

        Dim TB As TextBox = DirectCast(sender, TextBox)
        If TB.Text.Contains(ResourceStrings.Lookup(-418952631)) Then
            Dim cursorPosition As Integer = TB.SelectionStart
            ' Assigning Text moves the caret to the start, so its position is saved and restored.
            ' Swapping one character for another keeps the length, so the saved position stays
            ' valid. The assignment raises TextChanged again, but that second pass finds no comma
            ' and stops.
            TB.Text = TB.Text.Replace(Chr(44), Chr(46))
            TB.SelectionStart = cursorPosition
        End If

    End Sub

    Private Sub OnTextBoxKeyDown(sender As Object, e As KeyEventArgs)

        Dim TextBox As TextBox = DirectCast(sender, TextBox)
        ' A box still marked by a failed validation is emptied on the next key press, so the user
        ' retypes from scratch. Its error mark and colour are also cleared.
        If ErrorProvider_FrmMain.GetError(TextBox) <> String.Empty Then 'This was an error there before or an empty space from previous control edited
            TextBox.Text = String.Empty
            ErrorProvider_FrmMain.SetError(TextBox, String.Empty)
            TextBox.BackColor = SystemColors.Window
            e.Handled = True
        End If
        If e.KeyCode = Keys.Enter Then
            ' SuppressKeyPress stops the Enter key from reaching the box. The keystrokes from the
            ' resource string are sent in its place.
            e.SuppressKeyPress = True
            SendKeys.Send(ResourceStrings.Lookup(-418952512))
        End If

    End Sub

    Private Sub ValidateFloatRange(sender As Object, e As System.ComponentModel.CancelEventArgs)

        Dim TextBox As TextBox = DirectCast(sender, TextBox)
        ' Accepted range is 0.00001 to 100000 inclusive. IsNumeric is tested first, so Val is
        ' never compared for non-numeric text. For example, "0.000001" is rejected and "100000" is
        ' accepted.
        If Not IsNumeric(TextBox.Text) OrElse Val(TextBox.Text) < 0.00001 Then
            ' Cancelling keeps focus in the box. The whole text is selected so the next typing
            ' replaces it.
            e.Cancel = True
            TextBox.Select(0, TextBox.Text.Length)
            ErrorProvider_FrmMain.SetError(TextBox, ResourceStrings.Lookup(-418963163) & 0.00001)
            TextBox.BackColor = Color.LightCoral
        ElseIf Val(TextBox.Text) > 100000 Then
            e.Cancel = True
            TextBox.Select(0, TextBox.Text.Length)
            ErrorProvider_FrmMain.SetError(TextBox, ResourceStrings.Lookup(-418962951) & 100000.0)
            TextBox.BackColor = Color.LightCoral
        End If

    End Sub
    Private Sub ValidatePictureSize(sender As Object, e As System.ComponentModel.CancelEventArgs)

        Dim TextBox As TextBox = DirectCast(sender, TextBox)
        ' Picture size must be a whole number from 600 to 1400. For example, "800.5" is rejected
        ' because Int gives 800, which is not equal to 800.5.
        If Not IsNumeric(TextBox.Text) OrElse Val(TextBox.Text) < 600 OrElse Val(TextBox.Text) > 1400 _
        OrElse Not Val(TextBox.Text) = Int(Val(TextBox.Text)) Then ' cannot be a decimal number in pixels
            e.Cancel = True
            TextBox.Select(0, TextBox.Text.Length)
            ErrorProvider_FrmMain.SetError(TextBox, ResourceStrings.Lookup(-418962987) & 600 & ResourceStrings.Lookup(-418963038) & 1400)
            TextBox.BackColor = Color.LightCoral
        End If

    End Sub

    Private Sub OnSettingTextBoxLeave(sender As Object, e As EventArgs)

        Dim TextBox As TextBox = DirectCast(sender, TextBox)
        ' The error mark and red background from a failed validation are cleared before the value
        ' is stored.
        ErrorProvider_FrmMain.SetError(TextBox, String.Empty)
        TextBox.BackColor = SystemColors.Window
        Select Case TextBox.Name
            Case ResourceStrings.Lookup(-418963056)
                ' Val reads the leading number and takes only a period as the decimal separator,
                ' whatever the culture. For example, "2.5" gives 2.5. This is why
                ' OnDecimalTextChanged turns commas into periods.
                AppSettings.Current2.DrawGeneral_GridSize = Val(TextBox_GeneralGridSize.Text)
                AnalysisController.ShowStatusMessage(StatusMessageLabel, ResourceStrings.Lookup(-418962860) & AppSettings.Current2.DrawGeneral_GridSize, AnalysisController.MessageKind.Info, 4)
            Case ResourceStrings.Lookup(-418963070) : AppSettings.Current2.DrawGeneral_SnapSize = Val(TextBox_GeneralSnapSize.Text)
                AnalysisController.ShowStatusMessage(StatusMessageLabel, ResourceStrings.Lookup(-418962884) & AppSettings.Current2.DrawGeneral_SnapSize, AnalysisController.MessageKind.Info, 4)
            Case ResourceStrings.Lookup(-418962836) : AppSettings.Current2.Results_PictSize = Val(TextBox_ResultsDRPPictSize.Text)
                AnalysisController.ShowStatusMessage(StatusMessageLabel, ResourceStrings.Lookup(-418962908) & AppSettings.Current2.Results_PictSize, AnalysisController.MessageKind.Info, 4)
        End Select

        ' The model is redrawn on every Leave, even when the box name matches none of the cases.
        ViewRenderer.RenderToPictureBox(GetMainPictureBox, AppState.Scale, AppState.ResultKind)
    End Sub

    ''' <summary>
    ''' Restores all controls from a single tab to the default settings.
    ''' </summary>
    Private Sub ResetModelSettings_Click(sender As Object, e As EventArgs)
        '&Begin: Restore Defaults Settings multiple Forms
        RestoreDefaultSettings(2)
        ' Unlike the general reset, this does not refresh the info panel visibility.
        ViewRenderer.RenderToPictureBox(GetMainPictureBox, AppState.Scale, AppState.ResultKind)
        SetStatusBarItems()
        '&End: Restore Defaults Settings multiple Forms
    End Sub


End Class
