' Keeps the main form's settings tabs and the shared AppSettings.Current2 store in step, in both
' directions. ApplySettingsToControls copies stored values into controls, tab by tab. While it
' does so it raises the DoNotUpdateSettingsFromControls flag, so the check box handler, which
' writes control state back into the store, ignores the change events this causes. The text box
' handlers turn commas into points, reject out-of-range numbers with the error provider and a
' colored background, and clear a flagged box on the next key; leaving a box writes its parsed
' number into the store. After the store changes, handlers redraw the picture box through
' ViewRenderer and refresh the status bar, and the reset buttons pass a tab number to
' RestoreDefaultSettings before redrawing.
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies the stored setting values to the controls of a single tab, or of all tabs when TabID is 0.
    ''' </summary>
    Public Sub ApplySettingsToControls(ByVal TabID As Integer)

        ' The flag is raised first so that OnOptionCheckedChanged skips its write-back while the
        ' Checked properties below change. Without it, each assignment that raises CheckedChanged
        ' would store the control's value again and trigger a redraw per control.
        DoNotUpdateSettingsFromControls = True

        'TAB GENERAL ****************************************************
        If TabID = 1 OrElse TabID = 0 Then

            CheckBox_GeneralShowAxes.Checked = AppSettings.Current2.DrawGeneral_ShowAxes
            CheckBox_GeneralShowGrid.Checked = AppSettings.Current2.DrawGeneral_ShowGrid
            ' Numbers are shown as text here, and OnSettingTextBoxLeave later reads the grid size
            ' back from this text with Val.
            TextBox_GeneralGridSize.Text = AppSettings.Current2.DrawGeneral_GridSize
            CheckBox_GeneralSnapToGrid.Checked = AppSettings.Current2.DrawGeneral_SnapModeOption
            TextBox_GeneralSnapSize.Text = AppSettings.Current2.DrawGeneral_SnapSize
            CheckBox_GeneralSnapToNode.Checked = AppSettings.Current2.DrawGeneral_SnapToNodeOption

            ' DebugCheckBox displays Program_ShowInfoPanel, and OnOptionCheckedChanged writes the
            ' same setting back from it.
            DebugCheckBox.Checked = AppSettings.Current2.Program_ShowInfoPanel
            CheckBox_GeneralPanelShowNodeProperties.Checked = AppSettings.Current2.DrawGeneral_PanelShowNodeProperties
            CheckBox_GeneralPanelShowElementProperties.Checked = AppSettings.Current2.DrawGeneral_PanelShowElementProperties
            CheckBox_GeneralShowFrame2DIcon.Checked = AppSettings.Current2.DrawGeneral_ShowFrame2DIcon

            CheckBox_GeneralProgramAllowToCheckForUpdates.Checked = AppSettings.Current2.Program_AllowToCheckForUpdates

        End If

        'TAB DRAWING 2D MODEL *******************************************
        If TabID = 2 OrElse TabID = 0 Then

            Chk_ShowNodes.Checked = AppSettings.Current2.DrawModel_NodShowNodes
            Chk_ShowNodeNumber.Checked = AppSettings.Current2.DrawModel_NodShowNum
            Chk_NodeABCNum.Checked = AppSettings.Current2.DrawModel_NodABCNumbering
            Chk_ShowNodeConst.Checked = AppSettings.Current2.DrawModel_NodShowConstraints
            Chk_ShowNodeX.Checked = AppSettings.Current2.DrawModel_NodShowXCoord
            Chk_ShowNodeY.Checked = AppSettings.Current2.DrawModel_NodShowYCoord
            Chk_ShowNodeSpr.Checked = AppSettings.Current2.DrawModel_NodShowSprings
            Chk_ShowNodeSprValue.Checked = AppSettings.Current2.DrawModel_NodShowSpringValues

            Chk_ShowELines.Checked = AppSettings.Current2.DrawModel_EleShowLines
            Chk_ShowENum.Checked = AppSettings.Current2.DrawModel_EleShowNum
            Chk_ElemABCNum.Checked = AppSettings.Current2.DrawModel_EleABCNumbering
            Chk_ShowEHinges.Checked = AppSettings.Current2.DrawModel_EleShowHinges
            Chk_ShowEOrientation.Checked = AppSettings.Current2.DrawModel_EleShowOrientation
            Chk_ShowEMaterials.Checked = AppSettings.Current2.DrawModel_EleShowMaterials
            Chk_ShowESections.Checked = AppSettings.Current2.DrawModel_EleShowSections
            Chk_ShowELengths.Checked = AppSettings.Current2.DrawModel_EleShowLengths
            Chk_ShowEAngles.Checked = AppSettings.Current2.DrawModel_EleShowAngles
            ' Assigning NumericUpDown.Value throws ArgumentOutOfRangeException when the stored
            ' number lies outside the control's Minimum to Maximum range. Stored values must
            ' therefore stay within each control's limits, and this holds for every NumericUpDown
            ' below.
            NumericUpDown_D2MEleWidth.Value = AppSettings.Current2.DrawModel_EleWidth

            Chk_ShowLNodal.Checked = AppSettings.Current2.DrawModel_LoadsShowNodal
            Chk_ShowLnodalValues.Checked = AppSettings.Current2.DrawModel_LoadsShowNodalValues
            Chk_ActResForces.Checked = AppSettings.Current2.DrawModel_LoadsResultantForcesOption
            ' Both load options come from one boolean, so the decomposed box is always the
            ' opposite of the resultant box; a stored True checks resultant and clears decomposed.
            CheckBox_D2MLoadsNodalDecomposedForces.Checked = Not AppSettings.Current2.DrawModel_LoadsResultantForcesOption

            Chk_ShowLElementals.Checked = AppSettings.Current2.DrawModel_LoadsShowElemental
            Chk_ShowLelementalValues.Checked = AppSettings.Current2.DrawModel_LoadsShowElementalValues
            Chk_ShowAcceleration.Checked = AppSettings.Current2.DrawModel_AccelShowVectors
            Chk_ShowAccelerationValue.Checked = AppSettings.Current2.DrawModel_AccelShowValues

            Chk_ShowUnits.Checked = AppSettings.Current2.DrawModel_ShowUnitsOnDrawing

        End If

        'TAB ANALIYSE NVM (Nodal Values Methods) ************************************************
        If TabID = 3 OrElse TabID = 0 Then

            Chk_NVMShowLabels.Checked = AppSettings.Current2.DrawNVM_ShowNodalValues
            Chk_NVMShowExtremes.Checked = AppSettings.Current2.DrawNVM_ShowMinMaxValues
            Chk_NVMShowZeroes.Checked = AppSettings.Current2.DrawNVM_ShowZeroValues
            Chk_NVMShowIntermediatePoints.Checked = AppSettings.Current2.DrawNVM_ShowIntermediateValues
            Chk_NVMShowIntermediateLines.Checked = AppSettings.Current2.DrawNVM_ShowIntermediateLines
            Chk_NVMShowFill.Checked = AppSettings.Current2.DrawNVM_ShowFill
            ' Each sign convention is a pair of radio buttons driven by one boolean, with the
            ' second of each pair set to its negation. Exactly one of each pair therefore ends up
            ' checked, whatever the stored value.
            Rad_NVM_Signs_P.Checked = AppSettings.Current2.DrawNVM_ALLPositiveDirectionBottomFiber
            Rad_NVM_Signs_N.Checked = Not AppSettings.Current2.DrawNVM_ALLPositiveDirectionBottomFiber
            Rad_NVM_Signs_Nn.Checked = AppSettings.Current2.DrawNVM_AxialPositiveInTension
            Rad_NVM_Signs_Nt.Checked = Not AppSettings.Current2.DrawNVM_AxialPositiveInTension
            Rad_NVM_Signs_Vh.Checked = AppSettings.Current2.DrawNVM_ShearPositiveClockwise
            Rad_NVM_Signs_Vc.Checked = Not AppSettings.Current2.DrawNVM_ShearPositiveClockwise
            Rad_NVM_Signs_Mt.Checked = AppSettings.Current2.DrawNVM_MomentPositiveBottomFiberTension
            Rad_NVM_Signs_Mb.Checked = Not AppSettings.Current2.DrawNVM_MomentPositiveBottomFiberTension

        End If

        'TAB DRAWING COLORS *********************************************
        If TabID = 4 OrElse TabID = 0 Then

            ' Each color setting is displayed as the BackColor of its picture box.
            PicColor_Axes.BackColor = AppSettings.Current2.ColorsGeneral_Axes
            PicColor_Grid.BackColor = AppSettings.Current2.ColorsGeneral_Grid
            PicColor_Background.BackColor = AppSettings.Current2.ColorsGeneral_Background

            PicColor_Acceleration.BackColor = AppSettings.Current2.ColorsModel_Acceleration
            PicColor_ElementalLoads.BackColor = AppSettings.Current2.ColorsModel_ElementalLoads
            PicColor_Elements.BackColor = AppSettings.Current2.ColorsModel_Elements
            PicColor_NodalLoads.BackColor = AppSettings.Current2.ColorsModel_NodalLoads
            PicColor_Nodes.BackColor = AppSettings.Current2.ColorsModel_Nodes

            PicColors_ActiveElement.BackColor = AppSettings.Current2.ColorsGUI_ActiveElement
            PicColors_ActiveNode.BackColor = AppSettings.Current2.ColorsGUI_ActiveNode
            PicColors_CursorValues.BackColor = AppSettings.Current2.ColorsGUI_CursorValues
            PicColors_SnapRectangle.BackColor = AppSettings.Current2.ColorsGUI_SnapRectangle
            PicColors_ZoomWindow.BackColor = AppSettings.Current2.ColorsGUI_ZoomWindow

            PicColors_N.BackColor = AppSettings.Current2.ColorsNVM_AxialForce
            PicColors_M.BackColor = AppSettings.Current2.ColorsNVM_BendingMoment
            PicColors_V.BackColor = AppSettings.Current2.ColorsNVM_ShearForce
            Num_ColorsFillTransparencyFa.Value = AppSettings.Current2.ColorsNVM_FillTransparencyAxialForce
            Num_ColorsFillTransparencyFv.Value = AppSettings.Current2.ColorsNVM_FillTransparencyShearForce
            Num_ColorsFillTransparencyMm.Value = AppSettings.Current2.ColorsNVM_FillTransparencyBendingMoment

            PicColor_DeformedModel.BackColor = AppSettings.Current2.ColorsD_DeformedModel
            PicColors_Forces.BackColor = AppSettings.Current2.ColorsF_SupportReactions
            PicColors_Strains.BackColor = AppSettings.Current2.ColorsF_ElementEndForces
            PicColors_Displacements.BackColor = AppSettings.Current2.ColorsF_EquilibriumCalculations

        End If

        'TAB FONT SIZE **************************************************************
        If TabID = 6 OrElse TabID = 0 Then

            ' Font sizes go into NumericUpDown controls, so the same range rule applies as for the
            ' element width.
            NumericUpDownModelPictureTitle.Value = AppSettings.Current2.FontSize_PictureTitle

            NumericUpDownModelAxes.Value = AppSettings.Current2.FontSize_Axes
            NumericUpDownModelNodes.Value = AppSettings.Current2.FontSize_Nodes
            NumericUpDownModelElements.Value = AppSettings.Current2.FontSize_Elements
            NumericUpDownModelNodalLoads.Value = AppSettings.Current2.FontSize_NodalLoads
            NumericUpDownModelElementalLoads.Value = AppSettings.Current2.FontSize_ElementalLoads
            NumericUpDownModelAcceleration.Value = AppSettings.Current2.FontSize_Acceleration

            NumericUpDownNvmNodalValues.Value = AppSettings.Current2.FontSize_NVMNodalValues
            NumericUpDownNvmIntermediateValues.Value = AppSettings.Current2.FontSize_NVMIntermediateValues
            ' CDec converts this stored font size to Decimal explicitly before it becomes the
            ' control's Value, while the other rows rely on implicit conversion.
            NumericUpDownNvmCursorPositions.Value = CDec(AppSettings.Current2.FontSize_NVMDFCursorPositions)
            NumericUpDownNvmCursorValues.Value = AppSettings.Current2.FontSize_NVMDFCursorValues

            NumericUpDownFSupportReactions.Value = AppSettings.Current2.FontSize_FSupportReactions
            NumericUpDownFElementEndForces.Value = CDec(AppSettings.Current2.FontSize_FElementEndForces)
            NumericUpDownFEquilibriumCalculations.Value = AppSettings.Current2.FontSize_FEquilibriumCalculations

        End If

        'TABA RESULTS ***************************************************************
        If TabID = 7 OrElse TabID = 0 Then

            ' This uses the same single-boolean pairing as the sign radio buttons: diagrams and
            ' values are set opposite each other, as are the colored and plain report options.
            RadioButton_ResultsElementLocalForcesAsDiagrams.Checked = AppSettings.Current2.Results_ElementLocalForcesAsDiagrams
            CheckBox_ResultsElementLocalForcesAsValues.Checked = Not AppSettings.Current2.Results_ElementLocalForcesAsDiagrams
            RadioButton_ResultsReportUseColors.Checked = AppSettings.Current2.Results_AnalysisReportUseColors
            RadioButton_ResultsReportNoColors.Checked = Not AppSettings.Current2.Results_AnalysisReportUseColors

            checkBoxResultsDisplacements.Checked = AppSettings.Current2.Results_Displacements_Checked
            checkBoxResultsElemForces.Checked = AppSettings.Current2.Results_ElemForces_Checked
            checkBoxResultsConstrReactions.Checked = AppSettings.Current2.Results_ConstrReactions_Checked

            checkBoxResultsModel.Checked = AppSettings.Current2.Results_Model_Checked
            checkBoxResultsN.Checked = AppSettings.Current2.Results_N_Checked
            checkBoxResultsV.Checked = AppSettings.Current2.Results_V_Checked
            checkBoxResultsM.Checked = AppSettings.Current2.Results_M_Checked
            checkBoxResultsD.Checked = AppSettings.Current2.Results_D_Checked

            checkBoxResultsFBD.Checked = AppSettings.Current2.Results_FBD_Checked
            ' CStr turns the stored picture size into text, and ValidatePictureSize limits what
            ' can be typed here to whole numbers from 600 to 1400.
            TextBox_ResultsDRPPictSize.Text = CStr(AppSettings.Current2.Results_PictSize)

        End If

        ' The flag is lowered only after every selected block has run, which re-enables write-back
        ' for changes the user makes from now on.
        DoNotUpdateSettingsFromControls = False

    End Sub

    ''' <summary>
    ''' Restores all controls from a single tab to the default settings.
    ''' </summary>
    Private Sub ResetGeneralSettings_Click(sender As Object, e As EventArgs)
        '&Begin: Restore Defaults Settings multiple Forms
        RestoreDefaultSettings(1)
        ' The 1 passed to RestoreDefaultSettings matches the general-tab ID in
        ' ApplySettingsToControls. After it, the info panel visibility is updated, because that
        ' tab holds the info panel option; then the drawing is redrawn at the current scale and
        ' result kind, and the status bar is refreshed.
        UpdateInfoPanelVisibility()
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
        SetStatusBarItems()
        '&End: Restore Defaults Settings multiple Forms
    End Sub

    ''' <summary>
    ''' Apply settings to multiple settings in this form. This sub applies to CheckBox only.
    ''' </summary>
    Private Sub OnOptionCheckedChanged(sender As Object, e As EventArgs)

        ' While ApplySettingsToControls is filling controls the flag is True, and the whole
        ' handler, including the redraw, is skipped.
        If DoNotUpdateSettingsFromControls = False Then

            ' DirectCast throws InvalidCastException if this handler receives a sender that is not
            ' a CheckBox.
            Dim CheckBox As CheckBox = DirectCast(sender, CheckBox)
            ' The sender is matched by its control Name against names from ResourceStrings.Lookup,
            ' and each Case copies the matching check box's state into its setting. A name that
            ' matches no Case leaves the settings unchanged, but the status bar, info panel and
            ' drawing are still refreshed.
            Select Case CheckBox.Name
                Case ResourceStrings.Lookup(-418963209) : AppSettings.Current2.DrawGeneral_ShowAxes = CheckBox_GeneralShowAxes.Checked
                Case ResourceStrings.Lookup(-418963227) : AppSettings.Current2.DrawGeneral_ShowGrid = CheckBox_GeneralShowGrid.Checked

                Case ResourceStrings.Lookup(-418963237) : AppSettings.Current2.DrawGeneral_SnapModeOption = CheckBox_GeneralSnapToGrid.Checked
                Case ResourceStrings.Lookup(-418963259) : AppSettings.Current2.DrawGeneral_SnapToNodeOption = CheckBox_GeneralSnapToNode.Checked

                Case ResourceStrings.Lookup(-418963279) : AppSettings.Current2.Program_ShowInfoPanel = DebugCheckBox.Checked
                Case ResourceStrings.Lookup(-418963304) : AppSettings.Current2.DrawGeneral_PanelShowNodeProperties = CheckBox_GeneralPanelShowNodeProperties.Checked
                Case ResourceStrings.Lookup(-418963328) : AppSettings.Current2.DrawGeneral_PanelShowElementProperties = CheckBox_GeneralPanelShowElementProperties.Checked
                Case ResourceStrings.Lookup(-418963093) : AppSettings.Current2.DrawGeneral_ShowFrame2DIcon = CheckBox_GeneralShowFrame2DIcon.Checked

                Case ResourceStrings.Lookup(-418963131) : AppSettings.Current2.Program_AllowToCheckForUpdates = CheckBox_GeneralProgramAllowToCheckForUpdates.Checked
            End Select
            ' The status bar, info panel and drawing are refreshed after every change, whichever
            ' option was changed.
            SetStatusBarItems()

            UpdateInfoPanelVisibility()
            ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
        End If

    End Sub

    ''' <summary>
    ''' Replaces a decimal comma with a decimal point in the TextBox controls.
    ''' </summary>
    Private Sub OnDecimalTextChanged(sender As Object, e As EventArgs)

        Dim TB As TextBox = DirectCast(sender, TextBox)
        ' The check uses a string from ResourceStrings.Lookup, while the replacement swaps
        ' character code 44, a comma, for 46, a point. Val, used by the validation and leave
        ' handlers, reads only the point as a decimal separator, so "2,5" would otherwise be read
        ' as 2.
        If TB.Text.Contains(ResourceStrings.Lookup(-418952631)) Then
            ' Setting Text moves the caret to the start, so the caret position is saved and
            ' restored. The swap keeps the text length, so the same index stays on the same
            ' character.
            Dim cursorPosition As Integer = TB.SelectionStart
            TB.Text = TB.Text.Replace(Chr(44), Chr(46))
            TB.SelectionStart = cursorPosition
        End If

    End Sub

    ''' <summary>
    ''' A setting text box flagged with an error is emptied by the next key, and Enter is replaced
    ''' by another key sequence.
    ''' </summary>
    Private Sub OnTextBoxKeyDown(sender As Object, e As KeyEventArgs)

        Dim TextBox As TextBox = DirectCast(sender, TextBox)
        If ErrorProvider_FrmMain.GetError(TextBox) <> String.Empty Then 'This was an error there before or an empty space from previous control edited
            ' Clearing the text, error and color undoes what ValidateFloatRange and
            ' ValidatePictureSize set, so the user retypes from an empty box. Setting e.Handled
            ' marks that key as processed.
            TextBox.Text = String.Empty
            ErrorProvider_FrmMain.SetError(TextBox, String.Empty)
            TextBox.BackColor = SystemColors.Window
            e.Handled = True
        End If
        ' The Enter keystroke itself is suppressed so the text box does not process it, and the
        ' key sequence from ResourceStrings.Lookup is sent in its place.
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            SendKeys.Send(ResourceStrings.Lookup(-418952512))
        End If

    End Sub

    ''' <summary>
    ''' Validation is cancelled, which keeps focus in the box, unless the text is numeric and its
    ''' Val lies from 0.00001 to 100000 inclusive. For example, "0" and "200000" are rejected, while
    ''' "2.5" is accepted.
    ''' </summary>
    Private Sub ValidateFloatRange(sender As Object, e As System.ComponentModel.CancelEventArgs)

        Dim TextBox As TextBox = DirectCast(sender, TextBox)
        If Not IsNumeric(TextBox.Text) OrElse Val(TextBox.Text) < 0.00001 Then
            e.Cancel = True
            ' Selecting all the text means the next typed character replaces the bad entry. The
            ' error message joins a looked-up string with the violated limit.
            TextBox.Select(0, TextBox.Text.Length)
            ErrorProvider_FrmMain.SetError(TextBox, ResourceStrings.Lookup(-418963163) & "0.00001")
            TextBox.BackColor = Color.LightCoral
        ElseIf Val(TextBox.Text) > 100000 Then
            e.Cancel = True
            TextBox.Select(0, TextBox.Text.Length)
            ErrorProvider_FrmMain.SetError(TextBox, ResourceStrings.Lookup(-418962951) & 100000.0)
            TextBox.BackColor = Color.LightCoral
        End If

    End Sub
    ''' <summary>
    ''' Only whole numbers from 600 to 1400 inclusive are accepted: "800" passes, "800.5" fails
    ''' because Int gives 800, which differs from 800.5, and "1500" fails the upper bound.
    ''' </summary>
    Private Sub ValidatePictureSize(sender As Object, e As System.ComponentModel.CancelEventArgs)

        Dim TextBox As TextBox = DirectCast(sender, TextBox)
        If Not IsNumeric(TextBox.Text) OrElse Val(TextBox.Text) < 600 OrElse Val(TextBox.Text) > 1400 _
        OrElse Not Val(TextBox.Text) = Int(Val(TextBox.Text)) Then ' cannot be a decimal number in pixels
            e.Cancel = True
            TextBox.Select(0, TextBox.Text.Length)
            ErrorProvider_FrmMain.SetError(TextBox, ResourceStrings.Lookup(-418962987) & 600 & ResourceStrings.Lookup(-418963038) & 1400)
            TextBox.BackColor = Color.LightCoral
        End If

    End Sub

    ''' <summary>
    ''' Any error mark is cleared first. The box's Val is then stored by matching its Name against
    ''' looked-up names, the new value is reported in LblMessages through
    ''' AnalysisController.ShowMessage, and the drawing is redrawn whatever the name.
    ''' </summary>
    Private Sub OnSettingTextBoxLeave(sender As Object, e As EventArgs)

        Dim TextBox As TextBox = DirectCast(sender, TextBox)
        ErrorProvider_FrmMain.SetError(TextBox, String.Empty)
        TextBox.BackColor = SystemColors.Window
        Select Case TextBox.Name
            Case ResourceStrings.Lookup(-418963056)
                ' Val reads the leading number and ignores what follows, so "10abc" gives 10 and
                ' empty text gives 0.
                AppSettings.Current2.DrawGeneral_GridSize = Val(TextBox_GeneralGridSize.Text)
                AnalysisController.ShowMessage(LblMessages, ResourceStrings.Lookup(-418962860) & AppSettings.Current2.DrawGeneral_GridSize, AnalysisController.MessageKind.Info, 4)
            Case ResourceStrings.Lookup(-418963070) : AppSettings.Current2.DrawGeneral_SnapSize = Val(TextBox_GeneralSnapSize.Text)
                AnalysisController.ShowMessage(LblMessages, ResourceStrings.Lookup(-418962884) & AppSettings.Current2.DrawGeneral_SnapSize, AnalysisController.MessageKind.Info, 4)
            Case ResourceStrings.Lookup(-418962836) : AppSettings.Current2.Results_PictSize = Val(TextBox_ResultsDRPPictSize.Text)
                AnalysisController.ShowMessage(LblMessages, ResourceStrings.Lookup(-418962908) & AppSettings.Current2.Results_PictSize, AnalysisController.MessageKind.Info, 4)
        End Select

        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
    End Sub

    ''' <summary>
    ''' Restores all controls from a single tab to the default settings.
    ''' </summary>
    Private Sub ResetModelSettings_Click(sender As Object, e As EventArgs)
        '&Begin: Restore Defaults Settings multiple Forms
        RestoreDefaultSettings(2)
        ' After RestoreDefaultSettings(2), where 2 matches the model-drawing tab ID in
        ' ApplySettingsToControls, the drawing is redrawn and the status bar refreshed. Unlike the
        ' general reset, this does not update the info panel visibility.
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
        SetStatusBarItems()
        '&End: Restore Defaults Settings multiple Forms
    End Sub


End Class
