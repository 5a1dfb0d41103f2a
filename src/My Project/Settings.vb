Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Mono writes an empty value for each setting not changed since the start, so every value is
        ''' set again before the settings are written.
        ''' </summary>
        Public Overrides Sub Save()
            For Each p As Global.System.Configuration.SettingsProperty In MyBase.Properties
                Me(p.Name) = Me(p.Name)
            Next
            MyBase.Save()
        End Sub

        ''' <summary>
        ''' The setting that RestoreDefaultSettings (FrmMain.7) asks for under each looked-up key,
        ''' paired as its lines pair them: the key on the line that restores the setting.
        ''' </summary>
        Private Shared ReadOnly _restoreKeys As New Global.System.Collections.Generic.Dictionary(Of String, String) From {
            {ResourceStrings.Lookup(-418964282), NameOf(DrawGeneral_ShowAxes)},
            {ResourceStrings.Lookup(-418964311), NameOf(DrawGeneral_ShowGrid)},
            {ResourceStrings.Lookup(-418964340), NameOf(DrawGeneral_GridSize)},
            {ResourceStrings.Lookup(-418964105), NameOf(DrawGeneral_SnapModeOption)},
            {ResourceStrings.Lookup(-418964144), NameOf(DrawGeneral_SnapToNodeOption)},
            {ResourceStrings.Lookup(-418964173), NameOf(DrawGeneral_SnapSize)},
            {ResourceStrings.Lookup(-418964202), NameOf(Program_ShowInfoPanel)},
            {ResourceStrings.Lookup(-418963974), NameOf(DrawGeneral_PanelShowNodeProperties)},
            {ResourceStrings.Lookup(-418964020), NameOf(DrawGeneral_PanelShowElementProperties)},
            {ResourceStrings.Lookup(-418964063), NameOf(DrawGeneral_ShowFrame2DIcon)},
            {ResourceStrings.Lookup(-418964093), NameOf(Program_AllowToCheckForUpdates)},
            {ResourceStrings.Lookup(-418963880), NameOf(DrawModel_NodShowNodes)},
            {ResourceStrings.Lookup(-418963907), NameOf(DrawModel_NodShowNum)},
            {ResourceStrings.Lookup(-418963936), NameOf(DrawModel_NodABCNumbering)},
            {ResourceStrings.Lookup(-418963968), NameOf(DrawModel_NodShowConstraints)},
            {ResourceStrings.Lookup(-418963741), NameOf(DrawModel_NodShowXCoord)},
            {ResourceStrings.Lookup(-418963775), NameOf(DrawModel_NodShowYCoord)},
            {ResourceStrings.Lookup(-418963801), NameOf(DrawModel_NodShowSprings)},
            {ResourceStrings.Lookup(-418963834), NameOf(DrawModel_NodShowSpringValues)},
            {ResourceStrings.Lookup(-418963614), NameOf(DrawModel_EleShowLines)},
            {ResourceStrings.Lookup(-418963641), NameOf(DrawModel_EleShowNum)},
            {ResourceStrings.Lookup(-418963670), NameOf(DrawModel_EleABCNumbering)},
            {ResourceStrings.Lookup(-418963702), NameOf(DrawModel_EleShowHinges)},
            {ResourceStrings.Lookup(-418963480), NameOf(DrawModel_EleShowOrientation)},
            {ResourceStrings.Lookup(-418963509), NameOf(DrawModel_EleShowMaterials)},
            {ResourceStrings.Lookup(-418963548), NameOf(DrawModel_EleShowSections)},
            {ResourceStrings.Lookup(-418963580), NameOf(DrawModel_EleShowLengths)},
            {ResourceStrings.Lookup(-418965397), NameOf(DrawModel_EleShowAngles)},
            {ResourceStrings.Lookup(-418965431), NameOf(DrawModel_EleWidth)},
            {ResourceStrings.Lookup(-418965454), NameOf(DrawModel_LoadsShowNodal)},
            {ResourceStrings.Lookup(-418965487), NameOf(DrawModel_LoadsShowNodalValues)},
            {ResourceStrings.Lookup(-418965266), NameOf(DrawModel_LoadsResultantForcesOption)},
            {ResourceStrings.Lookup(-418965311), NameOf(DrawModel_LoadsShowElemental)},
            {ResourceStrings.Lookup(-418965348), NameOf(DrawModel_LoadsShowElementalValues)},
            {ResourceStrings.Lookup(-418965131), NameOf(DrawModel_AccelShowValues)},
            {ResourceStrings.Lookup(-418965163), NameOf(DrawModel_AccelShowVectors)},
            {ResourceStrings.Lookup(-418965194), NameOf(DrawModel_ShowUnitsOnDrawing)},
            {ResourceStrings.Lookup(-418965231), NameOf(DrawNVM_ShowNodalValues)},
            {ResourceStrings.Lookup(-418965001), NameOf(DrawNVM_ShowMinMaxValues)},
            {ResourceStrings.Lookup(-418965034), NameOf(DrawNVM_ShowZeroValues)},
            {ResourceStrings.Lookup(-418965061), NameOf(DrawNVM_ShowIntermediateValues)},
            {ResourceStrings.Lookup(-418965104), NameOf(DrawNVM_ShowIntermediateLines)},
            {ResourceStrings.Lookup(-418964884), NameOf(DrawNVM_ShowFill)},
            {ResourceStrings.Lookup(-418964901), NameOf(DrawNVM_ALLPositiveDirectionBottomFiber)},
            {ResourceStrings.Lookup(-418964951), NameOf(DrawNVM_AxialPositiveInTension)},
            {ResourceStrings.Lookup(-418964986), NameOf(DrawNVM_ShearPositiveClockwise)},
            {ResourceStrings.Lookup(-418964765), NameOf(DrawNVM_MomentPositiveBottomFiberTension)},
            {ResourceStrings.Lookup(-418964814), NameOf(ColorsGeneral_Axes)},
            {ResourceStrings.Lookup(-418964837), NameOf(ColorsGeneral_Background)},
            {ResourceStrings.Lookup(-418964614), NameOf(ColorsGeneral_Grid)},
            {ResourceStrings.Lookup(-418964637), NameOf(ColorsModel_Acceleration)},
            {ResourceStrings.Lookup(-418964670), NameOf(ColorsModel_ElementalLoads)},
            {ResourceStrings.Lookup(-418964701), NameOf(ColorsModel_Elements)},
            {ResourceStrings.Lookup(-418964730), NameOf(ColorsModel_NodalLoads)},
            {ResourceStrings.Lookup(-418964501), NameOf(ColorsModel_Nodes)},
            {ResourceStrings.Lookup(-418964525), NameOf(ColorsGUI_ActiveElement)},
            {ResourceStrings.Lookup(-418964559), NameOf(ColorsGUI_ActiveNode)},
            {ResourceStrings.Lookup(-418964588), NameOf(ColorsGUI_CursorValues)},
            {ResourceStrings.Lookup(-418962311), NameOf(ColorsGUI_SnapRectangle)},
            {ResourceStrings.Lookup(-418962337), NameOf(ColorsGUI_ZoomWindow)},
            {ResourceStrings.Lookup(-418962366), NameOf(ColorsNVM_AxialForce)},
            {ResourceStrings.Lookup(-418962395), NameOf(ColorsNVM_BendingMoment)},
            {ResourceStrings.Lookup(-418962421), NameOf(ColorsNVM_ShearForce)},
            {ResourceStrings.Lookup(-418962194), NameOf(ColorsNVM_FillTransparencyAxialForce)},
            {ResourceStrings.Lookup(-418962239), NameOf(ColorsNVM_FillTransparencyBendingMoment)},
            {ResourceStrings.Lookup(-418962281), NameOf(ColorsNVM_FillTransparencyShearForce)},
            {ResourceStrings.Lookup(-418962070), NameOf(ColorsD_DeformedModel)},
            {ResourceStrings.Lookup(-418962098), NameOf(ColorsF_ElementEndForces)},
            {ResourceStrings.Lookup(-418962131), NameOf(ColorsF_EquilibriumCalculations)},
            {ResourceStrings.Lookup(-418962165), NameOf(ColorsF_SupportReactions)},
            {ResourceStrings.Lookup(-418961942), NameOf(FontSize_PictureTitle)},
            {ResourceStrings.Lookup(-418961970), NameOf(FontSize_Axes)},
            {ResourceStrings.Lookup(-418961990), NameOf(FontSize_Nodes)},
            {ResourceStrings.Lookup(-418962009), NameOf(FontSize_Elements)},
            {ResourceStrings.Lookup(-418962033), NameOf(FontSize_NodalLoads)},
            {ResourceStrings.Lookup(-418961807), NameOf(FontSize_ElementalLoads)},
            {ResourceStrings.Lookup(-418961833), NameOf(FontSize_Acceleration)},
            {ResourceStrings.Lookup(-418961861), NameOf(FontSize_NVMNodalValues)},
            {ResourceStrings.Lookup(-418961895), NameOf(FontSize_NVMIntermediateValues)},
            {ResourceStrings.Lookup(-418961674), NameOf(FontSize_NVMDFCursorPositions)},
            {ResourceStrings.Lookup(-418961710), NameOf(FontSize_NVMDFCursorValues)},
            {ResourceStrings.Lookup(-418961741), NameOf(FontSize_FSupportReactions)},
            {ResourceStrings.Lookup(-418961780), NameOf(FontSize_FElementEndForces)},
            {ResourceStrings.Lookup(-418961555), NameOf(FontSize_FEquilibriumCalculations)},
            {ResourceStrings.Lookup(-418961595), NameOf(Results_ElementLocalForcesAsDiagrams)},
            {ResourceStrings.Lookup(-418961640), NameOf(Results_AnalysisReportUseColors)},
            {ResourceStrings.Lookup(-418961418), NameOf(Results_Displacements_Checked)},
            {ResourceStrings.Lookup(-418961454), NameOf(Results_ElemForces_Checked)},
            {ResourceStrings.Lookup(-418961485), NameOf(Results_ConstrReactions_Checked)},
            {ResourceStrings.Lookup(-418961527), NameOf(Results_Model_Checked)},
            {ResourceStrings.Lookup(-418963347), NameOf(Results_N_Checked)},
            {ResourceStrings.Lookup(-418963371), NameOf(Results_V_Checked)},
            {ResourceStrings.Lookup(-418963395), NameOf(Results_M_Checked)},
            {ResourceStrings.Lookup(-418963419), NameOf(Results_D_Checked)},
            {ResourceStrings.Lookup(-418963443), NameOf(Results_FBD_Checked)}
        }

        ''' <summary>The property of a setting, found by its name or by the key RestoreDefaultSettings uses for it.</summary>
        Public Shadows ReadOnly Property Properties(ByVal name As String) As Global.System.Configuration.SettingsProperty
            Get
                Dim settingName As String = Nothing
                If Not _restoreKeys.TryGetValue(name, settingName) Then settingName = name
                Return MyBase.Properties(settingName)
            End Get
        End Property

    End Class

End Namespace
