' Handles the main form's drawing-option controls: checkboxes, radio buttons, numeric boxes and
' colour swatches each write one field of AppSettings.Current2, then redraw PbxDrawing through
' ViewRenderer.RenderToPictureBox with the current AppState.Scale and AppState.ResultKind. Most
' handlers pick the target field by matching the sender's control Name against string literals, so
' one handler serves many controls. The shared DoNotUpdateSettingsFromControls flag lets the form
' fill controls from settings without writing those values back or redrawing. The colour picker
' and the two reset handlers do not check that flag. The key and leave handlers only tidy
' NumericUpDown input.
Partial Public Class FrmMain
    Inherits Form

#Region "DrawingOptions events"


    ''' <summary>
    ''' Shared handler for the model drawing checkboxes. The sender's Name picks one boolean
    ''' setting, copied from that same checkbox. A name not listed matches no Case and writes
    ''' nothing, but the drawing is still redrawn, so renaming a checkbox in the designer silently
    ''' detaches it from its setting. When DoNotUpdateSettingsFromControls is set, the handler
    ''' returns before both the write and the redraw.
    ''' </summary>
    Private Sub DrawModelCheckChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        '-------------------------------------------------------
        If DoNotUpdateSettingsFromControls Then Exit Sub
        '-------------------------------------------------------

        Select Case CType(sender, CheckBox).Name

            Case "Chk_ShowNodes" : AppSettings.Current2.DrawModel_NodShowNodes = Chk_ShowNodes.Checked
            Case "Chk_ShowNodeNumber" : AppSettings.Current2.DrawModel_NodShowNum = Chk_ShowNodeNumber.Checked
            Case "Chk_NodeABCNum" : AppSettings.Current2.DrawModel_NodABCNumbering = Chk_NodeABCNum.Checked
            Case "Chk_ShowNodeConst" : AppSettings.Current2.DrawModel_NodShowConstraints = Chk_ShowNodeConst.Checked
            Case "Chk_ShowNodeX" : AppSettings.Current2.DrawModel_NodShowXCoord = Chk_ShowNodeX.Checked
            Case "Chk_ShowNodeY" : AppSettings.Current2.DrawModel_NodShowYCoord = Chk_ShowNodeY.Checked
            Case "Chk_ShowNodeSpr" : AppSettings.Current2.DrawModel_NodShowSprings = Chk_ShowNodeSpr.Checked
            Case "Chk_ShowNodeSprValue" : AppSettings.Current2.DrawModel_NodShowSpringValues = Chk_ShowNodeSprValue.Checked

            Case "Chk_ShowELines" : AppSettings.Current2.DrawModel_EleShowLines = Chk_ShowELines.Checked
            Case "Chk_ShowENum" : AppSettings.Current2.DrawModel_EleShowNum = Chk_ShowENum.Checked
            Case "Chk_ElemABCNum" : AppSettings.Current2.DrawModel_EleABCNumbering = Chk_ElemABCNum.Checked
            Case "Chk_ShowEHinges" : AppSettings.Current2.DrawModel_EleShowHinges = Chk_ShowEHinges.Checked
            Case "Chk_ShowEOrientation" : AppSettings.Current2.DrawModel_EleShowOrientation = Chk_ShowEOrientation.Checked
            Case "Chk_ShowEMaterials" : AppSettings.Current2.DrawModel_EleShowMaterials = Chk_ShowEMaterials.Checked
            Case "Chk_ShowESections" : AppSettings.Current2.DrawModel_EleShowSections = Chk_ShowESections.Checked
            Case "Chk_ShowELengths" : AppSettings.Current2.DrawModel_EleShowLengths = Chk_ShowELengths.Checked
            Case "Chk_ShowEAngles" : AppSettings.Current2.DrawModel_EleShowAngles = Chk_ShowEAngles.Checked

            Case "Chk_ShowLNodal" : AppSettings.Current2.DrawModel_LoadsShowNodal = Chk_ShowLNodal.Checked
            Case "Chk_ShowLnodalValues" : AppSettings.Current2.DrawModel_LoadsShowNodalValues = Chk_ShowLnodalValues.Checked
            Case "Chk_ShowLElementals" : AppSettings.Current2.DrawModel_LoadsShowElemental = Chk_ShowLElementals.Checked
            Case "Chk_ShowLelementalValues" : AppSettings.Current2.DrawModel_LoadsShowElementalValues = Chk_ShowLelementalValues.Checked

            Case "Chk_ShowAcceleration" : AppSettings.Current2.DrawModel_AccelShowVectors = Chk_ShowAcceleration.Checked
            Case "Chk_ShowAccelerationValue" : AppSettings.Current2.DrawModel_AccelShowValues = Chk_ShowAccelerationValue.Checked

            Case "Chk_ShowUnits" : AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = Chk_ShowUnits.Checked

        End Select

        '----------------------------------
        Call ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
        '----------------------------------
    End Sub

    ''' <summary>
    ''' Copies the element line width into settings as an Integer. Convert.ToInt32 on a Decimal
    ''' rounds to the nearest whole number with ties to even, so 2.5 becomes 2 and 3.5 becomes 4. If
    ''' the control allows decimals, the stored width can therefore differ from the value shown.
    ''' </summary>
    Private Sub ElementWidthChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        '-------------------------------------------------------
        If DoNotUpdateSettingsFromControls Then Exit Sub
        '-------------------------------------------------------
        AppSettings.Current2.DrawModel_EleWidth = System.Convert.ToInt32(NumericUpDown_D2MEleWidth.Value)
        Call ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
    End Sub

    ''' <summary>
    ''' Setting SuppressKeyPress also sets Handled, so the Enter keystroke goes no further. Sending
    ''' TAB then moves focus to the next control in tab order, which makes the NumericUpDown leave
    ''' edit mode and commit its typed value as if the user had tabbed away.
    ''' </summary>
    Private Sub SuppressEnterKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        '--------------------------------------------------------------------------------------------------------------------------------------------------------------------------
        If e.KeyCode = Keys.Enter Then
            ' Suppress the Enter key behaviour by marking the event as handled
            e.SuppressKeyPress = True
            ' Avoids NumericUpDowns Text box automatic increasing to the next thousand when typing Enter.
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub RestoreEmptyNumericOnLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        '----------------------------------------------------------------------------------------------------------------------------------------------------------------
        With CType(sender, System.Windows.Forms.NumericUpDown)
            ' A NumericUpDown left with its text box cleared would show no digits while keeping
            ' its old Value. Both are reset to Minimum. The Text assignment converts the Decimal
            ' Minimum to a string and brings the digits back even when Value already equals
            ' Minimum. The Value assignment raises ValueChanged only if Value differed, so a value
            ' handler then stores the minimum.
            If .Text = String.Empty Then
                .Text = .Minimum
                .Value = .Minimum
            End If
        End With
    End Sub

    ''' <summary>
    ''' Stores the resultant-forces option and redraws. Unlike the name-dispatched handlers, it
    ''' always reads Chk_ActResForces, whichever control raised the event.
    ''' </summary>
    Private Sub ResultantForcesCheckChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        '-------------------------------------------------------
        If DoNotUpdateSettingsFromControls Then Exit Sub
        '-------------------------------------------------------
        AppSettings.Current2.DrawModel_LoadsResultantForcesOption = Chk_ActResForces.Checked
        Call ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
    End Sub

    Private Sub ResetModelDefaults(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The argument 3 is passed unchanged to RestoreDefaultSettings; ResetNvmDefaults differs
        ' only by passing 4. There is no DoNotUpdateSettingsFromControls check, and the redraw and
        ' status bar refresh come after the reset so they reflect its result.
        Call RestoreDefaultSettings(3)
        Call ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
        Call SetStatusBarItems()
    End Sub

    ''' <summary>
    ''' Same name-dispatch pattern as DrawModelCheckChanged, covering the internal-force diagram
    ''' labels, extremes, zero values, intermediate points and lines, and fill.
    ''' </summary>
    Private Sub NvmDisplayCheckChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        '-------------------------------------------------------
        If DoNotUpdateSettingsFromControls Then Exit Sub
        '-------------------------------------------------------
        Select Case CType(sender, CheckBox).Name
            Case "Chk_NVMShowLabels" : AppSettings.Current2.DrawNVM_ShowNodalValues = Chk_NVMShowLabels.Checked
            Case "Chk_NVMShowExtremes" : AppSettings.Current2.DrawNVM_ShowMinMaxValues = Chk_NVMShowExtremes.Checked
            Case "Chk_NVMShowZeroes" : AppSettings.Current2.DrawNVM_ShowZeroValues = Chk_NVMShowZeroes.Checked
            Case "Chk_NVMShowIntermediatePoints" : AppSettings.Current2.DrawNVM_ShowIntermediateValues = Chk_NVMShowIntermediatePoints.Checked
            Case "Chk_NVMShowIntermediateLines" : AppSettings.Current2.DrawNVM_ShowIntermediateLines = Chk_NVMShowIntermediateLines.Checked
            Case "Chk_NVMShowFill" : AppSettings.Current2.DrawNVM_ShowFill = Chk_NVMShowFill.Checked
        End Select
        '----------------------------------
        Call ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
        '----------------------------------
    End Sub

    ''' <summary>
    ''' Handles the four sign-convention radio pairs, with each pair sharing one Case. Whether the
    ''' first button of a pair is checked decides both the icon shown and the stored boolean.
    ''' </summary>
    Private Sub NvmRadioChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim RadB As System.Windows.Forms.RadioButton = CType(sender, System.Windows.Forms.RadioButton)
        Dim butNum As Integer

        ' The sign icon is updated before the DoNotUpdateSettingsFromControls check, so the
        ' pictures follow the buttons even while settings are being loaded into them. butNum is a
        ' 1-based position turned into a 0-based image index: for example, Rad_NVM_Signs_Vc
        ' checked gives butNum 4 and shows imageListLarge.Images(3). The N, V and M pairs use
        ' entries 0 to 5 of the large list; the P/N pair uses entries 0 and 1 of the small list.
        Select Case RadB.Name
            Case "Rad_NVM_Signs_P", "Rad_NVM_Signs_N"
                If Rad_NVM_Signs_P.Checked Then
                    butNum = 1
                Else
                    butNum = 2
                End If
                Pic_signs_All.Image = imageListSmall.Images(butNum - 1)
            Case "Rad_NVM_Signs_Nn", "Rad_NVM_Signs_Nt"
                If Rad_NVM_Signs_Nn.Checked Then
                    butNum = 1
                Else
                    butNum = 2
                End If
                Pic_signs_N.Image = imageListLarge.Images(butNum - 1)
            Case "Rad_NVM_Signs_Vh", "Rad_NVM_Signs_Vc"
                If Rad_NVM_Signs_Vh.Checked Then
                    butNum = 3
                Else
                    butNum = 4
                End If
                Pic_signs_V.Image = imageListLarge.Images(butNum - 1)
            Case "Rad_NVM_Signs_Mt", "Rad_NVM_Signs_Mb"
                If Rad_NVM_Signs_Mt.Checked Then
                    butNum = 5
                Else
                    butNum = 6
                End If
                Pic_signs_M.Image = imageListLarge.Images(butNum - 1)
        End Select

        ' The setting write and the redraw happen only when the flag is clear. Each stored boolean
        ' is True when the first button of its pair is checked: for example, choosing
        ' Rad_NVM_Signs_Mb stores False in DrawNVM_MomentPositiveBottomFiberTension.
        If DoNotUpdateSettingsFromControls Then Exit Sub
        Select Case RadB.Name
            Case "Rad_NVM_Signs_P", "Rad_NVM_Signs_N" : AppSettings.Current2.DrawNVM_ALLPositiveDirectionBottomFiber = Rad_NVM_Signs_P.Checked
            Case "Rad_NVM_Signs_Nn", "Rad_NVM_Signs_Nt" : AppSettings.Current2.DrawNVM_AxialPositiveInTension = Rad_NVM_Signs_Nn.Checked
            Case "Rad_NVM_Signs_Vh", "Rad_NVM_Signs_Vc" : AppSettings.Current2.DrawNVM_ShearPositiveClockwise = Rad_NVM_Signs_Vh.Checked
            Case "Rad_NVM_Signs_Mt", "Rad_NVM_Signs_Mb" : AppSettings.Current2.DrawNVM_MomentPositiveBottomFiberTension = Rad_NVM_Signs_Mt.Checked
        End Select
        '----------------------------------
        Call ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
        '----------------------------------
    End Sub

    Private Sub ResetNvmDefaults(ByVal sender As Object, ByVal e As System.EventArgs)
        Call RestoreDefaultSettings(4)
        Call ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
        Call SetStatusBarItems()
    End Sub

    ''' <summary>
    ''' Opens a ColorDialog seeded with the swatch's current BackColor. That BackColor is then
    ''' copied into the setting chosen by the PictureBox Name. On Cancel the BackColor is unchanged,
    ''' so the same colour is written back and the drawing is still redrawn.
    ''' </summary>
    Private Sub ColorPickerClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ColorPicker As PictureBox = CType(sender, PictureBox)
        With New ColorDialog
            .Color = ColorPicker.BackColor
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ColorPicker.BackColor = .Color
            End If
        End With
        '---------------------------------------------------------
        ' SET THE TARGET VARIABLES AND SUBMIT
        '---------------------------------------------------------
        Select Case ColorPicker.Name
            Case "PicColor_Axes" : AppSettings.Current2.ColorsGeneral_Axes = ColorPicker.BackColor
            Case "PicColor_Background" : AppSettings.Current2.ColorsGeneral_Background = ColorPicker.BackColor
            Case "PicColor_Grid" : AppSettings.Current2.ColorsGeneral_Grid = ColorPicker.BackColor
            Case "PicColor_Nodes" : AppSettings.Current2.ColorsModel_Nodes = ColorPicker.BackColor
            Case "PicColor_Elements" : AppSettings.Current2.ColorsModel_Elements = ColorPicker.BackColor
            Case "PicColor_NodalLoads" : AppSettings.Current2.ColorsModel_NodalLoads = ColorPicker.BackColor
            Case "PicColor_ElementalLoads" : AppSettings.Current2.ColorsModel_ElementalLoads = ColorPicker.BackColor
            Case "PicColor_Acceleration" : AppSettings.Current2.ColorsModel_Acceleration = ColorPicker.BackColor
            Case "PicColors_M" : AppSettings.Current2.ColorsNVM_BendingMoment = ColorPicker.BackColor
            Case "PicColors_V" : AppSettings.Current2.ColorsNVM_ShearForce = ColorPicker.BackColor
            Case "PicColors_N" : AppSettings.Current2.ColorsNVM_AxialForce = ColorPicker.BackColor
            Case "PicColor_DeformedModel" : AppSettings.Current2.ColorsD_DeformedModel = ColorPicker.BackColor
            Case "PicColors_ActiveNode" : AppSettings.Current2.ColorsGUI_ActiveNode = ColorPicker.BackColor
            Case "PicColors_ActiveElement" : AppSettings.Current2.ColorsGUI_ActiveElement = ColorPicker.BackColor
            Case "PicColors_SnapRectangle" : AppSettings.Current2.ColorsGUI_SnapRectangle = ColorPicker.BackColor
            Case "PicColors_ZoomWindow" : AppSettings.Current2.ColorsGUI_ZoomWindow = ColorPicker.BackColor
            Case "PicColors_CursorValues" : AppSettings.Current2.ColorsGUI_CursorValues = ColorPicker.BackColor
            Case "PicColors_Forces" : AppSettings.Current2.ColorsF_SupportReactions = ColorPicker.BackColor
            Case "PicColors_Strains" : AppSettings.Current2.ColorsF_ElementEndForces = ColorPicker.BackColor
            Case "PicColors_Displacements" : AppSettings.Current2.ColorsF_EquilibriumCalculations = ColorPicker.BackColor
        End Select
        '----------------------------------
        Call ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
        '----------------------------------
    End Sub

    ''' <summary>
    ''' Same Enter-to-Tab behaviour as SuppressEnterKeyDown, for the controls attached to this
    ''' variant.
    ''' </summary>
    Private Sub SuppressEnterKeyDownAlt(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            '*** Suppress the Enter key behaviour by marking the event as handled
            e.SuppressKeyPress = True
            '*** Avoids NumericUpDown´s Text box automatic increasing to the next thousand when typing Enter.
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' Same effect as RestoreEmptyNumericOnLeave.
    ''' </summary>
    Private Sub RestoreEmptyNumericOnLeaveAlt(ByVal sender As Object, ByVal e As System.EventArgs)
        With CType(sender, System.Windows.Forms.NumericUpDown)
            If .Text = String.Empty Then
                .Text = .Minimum
                .Value = .Minimum
            End If
        End With
    End Sub

    ''' <summary>
    ''' Writes the Decimal value of one of the three fill transparency boxes into the matching NVM
    ''' transparency setting, chosen by the box's Name. The cast of sender runs before the
    ''' DoNotUpdateSettingsFromControls check, so it is evaluated even while settings are being
    ''' loaded.
    ''' </summary>
    Private Sub FillTransparencyChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim valueSetter As NumericUpDown = CType(sender, NumericUpDown)
        '-------------------------------------------------------
        If DoNotUpdateSettingsFromControls Then Exit Sub
        '-------------------------------------------------------
        Select Case valueSetter.Name
            Case "Num_ColorsFillTransparencyFa" : AppSettings.Current2.ColorsNVM_FillTransparencyAxialForce = valueSetter.Value
            Case "Num_ColorsFillTransparencyFv" : AppSettings.Current2.ColorsNVM_FillTransparencyShearForce = valueSetter.Value
            Case "Num_ColorsFillTransparencyMm" : AppSettings.Current2.ColorsNVM_FillTransparencyBendingMoment = valueSetter.Value
        End Select
        '----------------------------------
        Call ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
        '----------------------------------
    End Sub

#End Region

End Class
