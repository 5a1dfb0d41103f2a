' Restores application settings to their declared defaults, either for one settings tab or for all
' of them, and then refreshes the form's controls to match. RestoreDefaultSettings looks up each
' setting in AppSettings.Current2.Properties, using a name returned by ResourceStrings.Lookup. It
' takes that entry's DefaultValue, converts it to the target type and writes it to the matching
' typed property on the same AppSettings.Current2 object. Each tab's group of assignments ends
' with a call to ApplySettingsToControls that passes the same tab number. The settings object
' therefore already holds every default for that tab when the controls read it back.
Partial Public Class FrmMain
    Inherits Form

#Region "FILE - OPEN, SAVE, PRINT ..."
#Region "Program settings"


    ''' <summary>
    ''' TabID selects which group to reset: 1, 2, 3, 4, 6 or 7 resets that tab alone, and 0 runs
    ''' every group in turn (1, 2, 3, 4, 6, then 7). Any other value matches no block, so nothing is
    ''' changed and no controls are refreshed. For example, TabID = 3 enters only the NVM block and
    ''' calls ApplySettingsToControls(3) once, while TabID = 0 makes six ApplySettingsToControls
    ''' calls. This method only assigns the in-memory property values and does not itself call any
    ''' save method.
    ''' </summary>
    Public Sub RestoreDefaultSettings(ByVal TabID As Integer)

        ' VB's Or evaluates both comparisons here, which is harmless because they are plain
        ' integer tests with no side effects. Each block uses the same "this tab or 0" pattern, so
        ' the reset-all case reuses exactly the same code as a single-tab reset.
        If TabID = 1 Or TabID = 0 Then
            'Drawing - Page 1 - General
            AppSettings.Current2.DrawGeneral_ShowAxes = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418964282)).DefaultValue)
            AppSettings.Current2.DrawGeneral_ShowGrid = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418964311)).DefaultValue)
            ' GridSize receives the default through CStr, so it is kept as text rather than as a
            ' number. Any numeric interpretation is left to whoever reads the property. SnapSize
            ' below is handled the same way.
            AppSettings.Current2.DrawGeneral_GridSize = CStr(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418964340)).DefaultValue)
            AppSettings.Current2.DrawGeneral_SnapModeOption = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418964105)).DefaultValue)
            AppSettings.Current2.DrawGeneral_SnapToNodeOption = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418964144)).DefaultValue)
            AppSettings.Current2.DrawGeneral_SnapSize = CStr(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418964173)).DefaultValue)
            ' Settings prefixed Program_ are reset together with the first drawing page, so
            ' choosing tab 1 also restores the info-panel and update-check options.
            AppSettings.Current2.Program_ShowInfoPanel = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418964202)).DefaultValue)
            AppSettings.Current2.DrawGeneral_PanelShowNodeProperties = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418963974)).DefaultValue)
            AppSettings.Current2.DrawGeneral_PanelShowElementProperties = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418964020)).DefaultValue)
            AppSettings.Current2.DrawGeneral_ShowFrame2DIcon = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418964063)).DefaultValue)
            AppSettings.Current2.Program_AllowToCheckForUpdates = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418964093)).DefaultValue)
            ' The refresh comes after all the tab-1 assignments so the controls read a complete
            ' set of defaults. Calling it earlier would show a mix of old and new values.
            ApplySettingsToControls(1)
        End If

        If TabID = 2 Or TabID = 0 Then
            'Drawing - Page 2 - Model
            AppSettings.Current2.DrawModel_NodShowNodes = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418963880)).DefaultValue)
            AppSettings.Current2.DrawModel_NodShowNum = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418963907)).DefaultValue)
            AppSettings.Current2.DrawModel_NodABCNumbering = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418963936)).DefaultValue)
            AppSettings.Current2.DrawModel_NodShowConstraints = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418963968)).DefaultValue)
            AppSettings.Current2.DrawModel_NodShowXCoord = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418963741)).DefaultValue)
            AppSettings.Current2.DrawModel_NodShowYCoord = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418963775)).DefaultValue)
            AppSettings.Current2.DrawModel_NodShowSprings = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418963801)).DefaultValue)
            AppSettings.Current2.DrawModel_NodShowSpringValues = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418963834)).DefaultValue)
            AppSettings.Current2.DrawModel_EleShowLines = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418963614)).DefaultValue)
            AppSettings.Current2.DrawModel_EleShowNum = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418963641)).DefaultValue)
            AppSettings.Current2.DrawModel_EleABCNumbering = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418963670)).DefaultValue)
            AppSettings.Current2.DrawModel_EleShowHinges = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418963702)).DefaultValue)
            AppSettings.Current2.DrawModel_EleShowOrientation = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418963480)).DefaultValue)
            AppSettings.Current2.DrawModel_EleShowMaterials = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418963509)).DefaultValue)
            AppSettings.Current2.DrawModel_EleShowSections = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418963548)).DefaultValue)
            AppSettings.Current2.DrawModel_EleShowLengths = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418963580)).DefaultValue)
            AppSettings.Current2.DrawModel_EleShowAngles = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418965397)).DefaultValue)
            ' Element width is the only integer on this page, so CInt is used. CInt rounds to the
            ' nearest even integer on a halfway value, so a default of "2.5" would become 2 and
            ' "3.5" would become 4.
            AppSettings.Current2.DrawModel_EleWidth = CInt(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418965431)).DefaultValue)
            AppSettings.Current2.DrawModel_LoadsShowNodal = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418965454)).DefaultValue)
            AppSettings.Current2.DrawModel_LoadsShowNodalValues = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418965487)).DefaultValue)
            AppSettings.Current2.DrawModel_LoadsResultantForcesOption = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418965266)).DefaultValue)
            AppSettings.Current2.DrawModel_LoadsShowElemental = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418965311)).DefaultValue)
            AppSettings.Current2.DrawModel_LoadsShowElementalValues = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418965348)).DefaultValue)
            AppSettings.Current2.DrawModel_AccelShowValues = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418965131)).DefaultValue)
            AppSettings.Current2.DrawModel_AccelShowVectors = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418965163)).DefaultValue)
            AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418965194)).DefaultValue)
            ' Refreshes the model-page controls only after all of its switches and the width hold
            ' their defaults.
            ApplySettingsToControls(2)
        End If

        If TabID = 3 Or TabID = 0 Then
            'Drawing - Page 3 - NVM
            AppSettings.Current2.DrawNVM_ShowNodalValues = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418965231)).DefaultValue)
            AppSettings.Current2.DrawNVM_ShowMinMaxValues = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418965001)).DefaultValue)
            AppSettings.Current2.DrawNVM_ShowZeroValues = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418965034)).DefaultValue)
            AppSettings.Current2.DrawNVM_ShowIntermediateValues = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418965061)).DefaultValue)
            AppSettings.Current2.DrawNVM_ShowIntermediateLines = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418965104)).DefaultValue)
            AppSettings.Current2.DrawNVM_ShowFill = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418964884)).DefaultValue)
            AppSettings.Current2.DrawNVM_ALLPositiveDirectionBottomFiber = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418964901)).DefaultValue)
            AppSettings.Current2.DrawNVM_AxialPositiveInTension = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418964951)).DefaultValue)
            AppSettings.Current2.DrawNVM_ShearPositiveClockwise = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418964986)).DefaultValue)
            AppSettings.Current2.DrawNVM_MomentPositiveBottomFiberTension = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418964765)).DefaultValue)
            ' As with the other tabs, the controls for page 3 are updated after every NVM flag has
            ' been assigned.
            ApplySettingsToControls(3)
        End If

        If TabID = 4 Or TabID = 0 Then
            'Colors
            AppSettings.Current2.ColorsGeneral_Axes = Color.FromName(CStr(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418964814)).DefaultValue))
            AppSettings.Current2.ColorsGeneral_Background = Color.FromName(CStr(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418964837)).DefaultValue))
            AppSettings.Current2.ColorsGeneral_Grid = Color.FromName(CStr(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418964614)).DefaultValue))
            AppSettings.Current2.ColorsModel_Acceleration = Color.FromName(CStr(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418964637)).DefaultValue))
            AppSettings.Current2.ColorsModel_ElementalLoads = Color.FromName(CStr(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418964670)).DefaultValue))
            AppSettings.Current2.ColorsModel_Elements = Color.FromName(CStr(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418964701)).DefaultValue))
            AppSettings.Current2.ColorsModel_NodalLoads = Color.FromName(CStr(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418964730)).DefaultValue))
            AppSettings.Current2.ColorsModel_Nodes = Color.FromName(CStr(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418964501)).DefaultValue))
            AppSettings.Current2.ColorsGUI_ActiveElement = Color.FromName(CStr(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418964525)).DefaultValue))
            AppSettings.Current2.ColorsGUI_ActiveNode = Color.FromName(CStr(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418964559)).DefaultValue))
            AppSettings.Current2.ColorsGUI_CursorValues = Color.FromName(CStr(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418964588)).DefaultValue))
            AppSettings.Current2.ColorsGUI_SnapRectangle = Color.FromName(CStr(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418962311)).DefaultValue))
            AppSettings.Current2.ColorsGUI_ZoomWindow = Color.FromName(CStr(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418962337)).DefaultValue))
            AppSettings.Current2.ColorsNVM_AxialForce = Color.FromName(CStr(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418962366)).DefaultValue))
            AppSettings.Current2.ColorsNVM_BendingMoment = Color.FromName(CStr(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418962395)).DefaultValue))
            AppSettings.Current2.ColorsNVM_ShearForce = Color.FromName(CStr(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418962421)).DefaultValue))
            ' The three fill transparencies are numeric, not colours, so they go through CDec
            ' instead of Color.FromName. They sit in the colour block, so they are reset whenever
            ' tab 4 or 0 is chosen.
            AppSettings.Current2.ColorsNVM_FillTransparencyAxialForce = CDec(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418962194)).DefaultValue)
            AppSettings.Current2.ColorsNVM_FillTransparencyBendingMoment = CDec(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418962239)).DefaultValue)
            AppSettings.Current2.ColorsNVM_FillTransparencyShearForce = CDec(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418962281)).DefaultValue)
            'Deformations
            AppSettings.Current2.ColorsD_DeformedModel = Color.FromName(CStr(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418962070)).DefaultValue))
            'Forces
            AppSettings.Current2.ColorsF_ElementEndForces = Color.FromName(CStr(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418962098)).DefaultValue))
            AppSettings.Current2.ColorsF_EquilibriumCalculations = Color.FromName(CStr(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418962131)).DefaultValue))
            AppSettings.Current2.ColorsF_SupportReactions = Color.FromName(CStr(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418962165)).DefaultValue))
            ' A single refresh covers every colour and transparency assigned above, including the
            ' deformation and force entries.
            ApplySettingsToControls(4)
        End If

        ' Font sizes use tab number 6. Most of them are converted with CDec, so a default written
        ' as text must parse as a decimal number.
        If TabID = 6 Or TabID = 0 Then            'Font Size

            AppSettings.Current2.FontSize_PictureTitle = CDec(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418961942)).DefaultValue)
            AppSettings.Current2.FontSize_Axes = CDec(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418961970)).DefaultValue)
            AppSettings.Current2.FontSize_Nodes = CDec(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418961990)).DefaultValue)
            AppSettings.Current2.FontSize_Elements = CDec(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418962009)).DefaultValue)
            AppSettings.Current2.FontSize_NodalLoads = CDec(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418962033)).DefaultValue)
            AppSettings.Current2.FontSize_ElementalLoads = CDec(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418961807)).DefaultValue)
            AppSettings.Current2.FontSize_Acceleration = CDec(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418961833)).DefaultValue)
            AppSettings.Current2.FontSize_NVMNodalValues = CDec(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418961861)).DefaultValue)
            AppSettings.Current2.FontSize_NVMIntermediateValues = CDec(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418961895)).DefaultValue)
            ' This entry and FElementEndForces below are converted with CStr, unlike their
            ' neighbours, so these two properties hold text while the other font sizes hold
            ' decimals.
            AppSettings.Current2.FontSize_NVMDFCursorPositions = CStr(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418961674)).DefaultValue)
            AppSettings.Current2.FontSize_NVMDFCursorValues = CDec(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418961710)).DefaultValue)
            AppSettings.Current2.FontSize_FSupportReactions = CDec(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418961741)).DefaultValue)
            AppSettings.Current2.FontSize_FElementEndForces = CStr(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418961780)).DefaultValue)
            AppSettings.Current2.FontSize_FEquilibriumCalculations = CDec(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418961555)).DefaultValue)
            ' Controls for the font-size tab are refreshed once, after all fourteen size values
            ' have been restored.
            ApplySettingsToControls(6)
        End If

        If TabID = 7 Or TabID = 0 Then
            'Results-Display
            AppSettings.Current2.Results_ElementLocalForcesAsDiagrams = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418961595)).DefaultValue)
            AppSettings.Current2.Results_AnalysisReportUseColors = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418961640)).DefaultValue)
            ' The *_Checked properties hold whether each result view is selected. Resetting them
            ' changes which result views are marked as shown once the controls are refreshed.
            AppSettings.Current2.Results_Displacements_Checked = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418961418)).DefaultValue)
            AppSettings.Current2.Results_ElemForces_Checked = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418961454)).DefaultValue)
            AppSettings.Current2.Results_ConstrReactions_Checked = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418961485)).DefaultValue)
            AppSettings.Current2.Results_Model_Checked = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418961527)).DefaultValue)
            AppSettings.Current2.Results_N_Checked = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418963347)).DefaultValue)
            AppSettings.Current2.Results_V_Checked = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418963371)).DefaultValue)
            AppSettings.Current2.Results_M_Checked = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418963395)).DefaultValue)
            AppSettings.Current2.Results_D_Checked = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418963419)).DefaultValue)
            AppSettings.Current2.Results_FBD_Checked = CBool(AppSettings.Current2.Properties(ResourceStrings.Lookup(-418963443)).DefaultValue)
            ' This is the last refresh in the reset-all sequence. When TabID is 0, it runs only if
            ' every earlier conversion succeeded.
            ApplySettingsToControls(7)
        End If
    End Sub

#End Region
#End Region

End Class
