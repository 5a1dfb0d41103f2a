Option Strict On
Option Explicit On

Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "17.0.0.0"), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Private Shared Sub AutoSaveSettings(sender As Global.System.Object, e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub
#End If
#End Region

        Public Shared ReadOnly Property [Default]() As MySettings
            Get

#If _MyType = "WindowsForms" Then
                If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property


        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("LightSalmon")> _
        Public Property App_ColorConstrainedDOF() As Global.System.Drawing.Color
            Get
                Return CType(Me("App_ColorConstrainedDOF"), Global.System.Drawing.Color)
            End Get
            Set
                Me("App_ColorConstrainedDOF") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("LightBlue")> _
        Public Property App_ColorHingeDOF() As Global.System.Drawing.Color
            Get
                Return CType(Me("App_ColorHingeDOF"), Global.System.Drawing.Color)
            End Get
            Set
                Me("App_ColorHingeDOF") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("LightGreen")> _
        Public Property App_ColorSpringDOF() As Global.System.Drawing.Color
            Get
                Return CType(Me("App_ColorSpringDOF"), Global.System.Drawing.Color)
            End Get
            Set
                Me("App_ColorSpringDOF") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8642/")> _
        Public Property App_CompanyRootURL() As String
            Get
                Return CType(Me("App_CompanyRootURL"), String)
            End Get
            Set
                Me("App_CompanyRootURL") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("PelsaNex.chm")> _
        Public Property App_HelpFile() As String
            Get
                Return CType(Me("App_HelpFile"), String)
            End Get
            Set
                Me("App_HelpFile") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property App_MustUpgradeSettings() As Boolean
            Get
                Return CType(Me("App_MustUpgradeSettings"), Boolean)
            End Get
            Set
                Me("App_MustUpgradeSettings") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("productinfo.txt")> _
        Public Property App_ProductInformationURL() As String
            Get
                Return CType(Me("App_ProductInformationURL"), String)
            End Get
            Set
                Me("App_ProductInformationURL") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Magenta")> _
        Public Property ColorsD_DeformedModel() As Global.System.Drawing.Color
            Get
                Return CType(Me("ColorsD_DeformedModel"), Global.System.Drawing.Color)
            End Get
            Set
                Me("ColorsD_DeformedModel") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Red")> _
        Public Property ColorsF_ElementEndForces() As Global.System.Drawing.Color
            Get
                Return CType(Me("ColorsF_ElementEndForces"), Global.System.Drawing.Color)
            End Get
            Set
                Me("ColorsF_ElementEndForces") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")> _
        Public Property ColorsF_EquilibriumCalculations() As Global.System.Drawing.Color
            Get
                Return CType(Me("ColorsF_EquilibriumCalculations"), Global.System.Drawing.Color)
            End Get
            Set
                Me("ColorsF_EquilibriumCalculations") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("DarkOrange")> _
        Public Property ColorsF_SupportReactions() As Global.System.Drawing.Color
            Get
                Return CType(Me("ColorsF_SupportReactions"), Global.System.Drawing.Color)
            End Get
            Set
                Me("ColorsF_SupportReactions") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Red")> _
        Public Property ColorsGUI_ActiveElement() As Global.System.Drawing.Color
            Get
                Return CType(Me("ColorsGUI_ActiveElement"), Global.System.Drawing.Color)
            End Get
            Set
                Me("ColorsGUI_ActiveElement") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Red")> _
        Public Property ColorsGUI_ActiveNode() As Global.System.Drawing.Color
            Get
                Return CType(Me("ColorsGUI_ActiveNode"), Global.System.Drawing.Color)
            End Get
            Set
                Me("ColorsGUI_ActiveNode") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")> _
        Public Property ColorsGUI_CursorValues() As Global.System.Drawing.Color
            Get
                Return CType(Me("ColorsGUI_CursorValues"), Global.System.Drawing.Color)
            End Get
            Set
                Me("ColorsGUI_CursorValues") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("OrangeRed")> _
        Public Property ColorsGUI_SnapRectangle() As Global.System.Drawing.Color
            Get
                Return CType(Me("ColorsGUI_SnapRectangle"), Global.System.Drawing.Color)
            End Get
            Set
                Me("ColorsGUI_SnapRectangle") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Gray")> _
        Public Property ColorsGUI_ZoomWindow() As Global.System.Drawing.Color
            Get
                Return CType(Me("ColorsGUI_ZoomWindow"), Global.System.Drawing.Color)
            End Get
            Set
                Me("ColorsGUI_ZoomWindow") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Gray")> _
        Public Property ColorsGeneral_Axes() As Global.System.Drawing.Color
            Get
                Return CType(Me("ColorsGeneral_Axes"), Global.System.Drawing.Color)
            End Get
            Set
                Me("ColorsGeneral_Axes") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("White")> _
        Public Property ColorsGeneral_Background() As Global.System.Drawing.Color
            Get
                Return CType(Me("ColorsGeneral_Background"), Global.System.Drawing.Color)
            End Get
            Set
                Me("ColorsGeneral_Background") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Gainsboro")> _
        Public Property ColorsGeneral_Grid() As Global.System.Drawing.Color
            Get
                Return CType(Me("ColorsGeneral_Grid"), Global.System.Drawing.Color)
            End Get
            Set
                Me("ColorsGeneral_Grid") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Coral")> _
        Public Property ColorsModel_Acceleration() As Global.System.Drawing.Color
            Get
                Return CType(Me("ColorsModel_Acceleration"), Global.System.Drawing.Color)
            End Get
            Set
                Me("ColorsModel_Acceleration") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("DarkGreen")> _
        Public Property ColorsModel_ElementalLoads() As Global.System.Drawing.Color
            Get
                Return CType(Me("ColorsModel_ElementalLoads"), Global.System.Drawing.Color)
            End Get
            Set
                Me("ColorsModel_ElementalLoads") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")> _
        Public Property ColorsModel_Elements() As Global.System.Drawing.Color
            Get
                Return CType(Me("ColorsModel_Elements"), Global.System.Drawing.Color)
            End Get
            Set
                Me("ColorsModel_Elements") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Green")> _
        Public Property ColorsModel_NodalLoads() As Global.System.Drawing.Color
            Get
                Return CType(Me("ColorsModel_NodalLoads"), Global.System.Drawing.Color)
            End Get
            Set
                Me("ColorsModel_NodalLoads") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Blue")> _
        Public Property ColorsModel_Nodes() As Global.System.Drawing.Color
            Get
                Return CType(Me("ColorsModel_Nodes"), Global.System.Drawing.Color)
            End Get
            Set
                Me("ColorsModel_Nodes") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Green")> _
        Public Property ColorsNVM_AxialForce() As Global.System.Drawing.Color
            Get
                Return CType(Me("ColorsNVM_AxialForce"), Global.System.Drawing.Color)
            End Get
            Set
                Me("ColorsNVM_AxialForce") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Red")> _
        Public Property ColorsNVM_BendingMoment() As Global.System.Drawing.Color
            Get
                Return CType(Me("ColorsNVM_BendingMoment"), Global.System.Drawing.Color)
            End Get
            Set
                Me("ColorsNVM_BendingMoment") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("80")> _
        Public Property ColorsNVM_FillTransparencyAxialForce() As Decimal
            Get
                Return CType(Me("ColorsNVM_FillTransparencyAxialForce"), Decimal)
            End Get
            Set
                Me("ColorsNVM_FillTransparencyAxialForce") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("80")> _
        Public Property ColorsNVM_FillTransparencyBendingMoment() As Decimal
            Get
                Return CType(Me("ColorsNVM_FillTransparencyBendingMoment"), Decimal)
            End Get
            Set
                Me("ColorsNVM_FillTransparencyBendingMoment") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("80")> _
        Public Property ColorsNVM_FillTransparencyShearForce() As Decimal
            Get
                Return CType(Me("ColorsNVM_FillTransparencyShearForce"), Decimal)
            End Get
            Set
                Me("ColorsNVM_FillTransparencyShearForce") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Blue")> _
        Public Property ColorsNVM_ShearForce() As Global.System.Drawing.Color
            Get
                Return CType(Me("ColorsNVM_ShearForce"), Global.System.Drawing.Color)
            End Get
            Set
                Me("ColorsNVM_ShearForce") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property DrawGeneral_GridSize() As String
            Get
                Return CType(Me("DrawGeneral_GridSize"), String)
            End Get
            Set
                Me("DrawGeneral_GridSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DrawGeneral_PanelShowElementProperties() As Boolean
            Get
                Return CType(Me("DrawGeneral_PanelShowElementProperties"), Boolean)
            End Get
            Set
                Me("DrawGeneral_PanelShowElementProperties") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DrawGeneral_PanelShowNodeProperties() As Boolean
            Get
                Return CType(Me("DrawGeneral_PanelShowNodeProperties"), Boolean)
            End Get
            Set
                Me("DrawGeneral_PanelShowNodeProperties") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DrawGeneral_ShowAxes() As Boolean
            Get
                Return CType(Me("DrawGeneral_ShowAxes"), Boolean)
            End Get
            Set
                Me("DrawGeneral_ShowAxes") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DrawGeneral_ShowFrame2DIcon() As Boolean
            Get
                Return CType(Me("DrawGeneral_ShowFrame2DIcon"), Boolean)
            End Get
            Set
                Me("DrawGeneral_ShowFrame2DIcon") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DrawGeneral_ShowGrid() As Boolean
            Get
                Return CType(Me("DrawGeneral_ShowGrid"), Boolean)
            End Get
            Set
                Me("DrawGeneral_ShowGrid") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DrawGeneral_SnapModeOption() As Boolean
            Get
                Return CType(Me("DrawGeneral_SnapModeOption"), Boolean)
            End Get
            Set
                Me("DrawGeneral_SnapModeOption") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0.5")> _
        Public Property DrawGeneral_SnapSize() As String
            Get
                Return CType(Me("DrawGeneral_SnapSize"), String)
            End Get
            Set
                Me("DrawGeneral_SnapSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DrawGeneral_SnapToNodeOption() As Boolean
            Get
                Return CType(Me("DrawGeneral_SnapToNodeOption"), Boolean)
            End Get
            Set
                Me("DrawGeneral_SnapToNodeOption") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DrawModel_AccelShowValues() As Boolean
            Get
                Return CType(Me("DrawModel_AccelShowValues"), Boolean)
            End Get
            Set
                Me("DrawModel_AccelShowValues") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DrawModel_AccelShowVectors() As Boolean
            Get
                Return CType(Me("DrawModel_AccelShowVectors"), Boolean)
            End Get
            Set
                Me("DrawModel_AccelShowVectors") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property DrawModel_EleABCNumbering() As Boolean
            Get
                Return CType(Me("DrawModel_EleABCNumbering"), Boolean)
            End Get
            Set
                Me("DrawModel_EleABCNumbering") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property DrawModel_EleShowAngles() As Boolean
            Get
                Return CType(Me("DrawModel_EleShowAngles"), Boolean)
            End Get
            Set
                Me("DrawModel_EleShowAngles") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DrawModel_EleShowHinges() As Boolean
            Get
                Return CType(Me("DrawModel_EleShowHinges"), Boolean)
            End Get
            Set
                Me("DrawModel_EleShowHinges") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property DrawModel_EleShowLengths() As Boolean
            Get
                Return CType(Me("DrawModel_EleShowLengths"), Boolean)
            End Get
            Set
                Me("DrawModel_EleShowLengths") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DrawModel_EleShowLines() As Boolean
            Get
                Return CType(Me("DrawModel_EleShowLines"), Boolean)
            End Get
            Set
                Me("DrawModel_EleShowLines") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property DrawModel_EleShowMaterials() As Boolean
            Get
                Return CType(Me("DrawModel_EleShowMaterials"), Boolean)
            End Get
            Set
                Me("DrawModel_EleShowMaterials") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DrawModel_EleShowNum() As Boolean
            Get
                Return CType(Me("DrawModel_EleShowNum"), Boolean)
            End Get
            Set
                Me("DrawModel_EleShowNum") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property DrawModel_EleShowOrientation() As Boolean
            Get
                Return CType(Me("DrawModel_EleShowOrientation"), Boolean)
            End Get
            Set
                Me("DrawModel_EleShowOrientation") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property DrawModel_EleShowSections() As Boolean
            Get
                Return CType(Me("DrawModel_EleShowSections"), Boolean)
            End Get
            Set
                Me("DrawModel_EleShowSections") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("2")> _
        Public Property DrawModel_EleWidth() As Integer
            Get
                Return CType(Me("DrawModel_EleWidth"), Integer)
            End Get
            Set
                Me("DrawModel_EleWidth") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property DrawModel_LoadsResultantForcesOption() As Boolean
            Get
                Return CType(Me("DrawModel_LoadsResultantForcesOption"), Boolean)
            End Get
            Set
                Me("DrawModel_LoadsResultantForcesOption") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DrawModel_LoadsShowElemental() As Boolean
            Get
                Return CType(Me("DrawModel_LoadsShowElemental"), Boolean)
            End Get
            Set
                Me("DrawModel_LoadsShowElemental") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DrawModel_LoadsShowElementalValues() As Boolean
            Get
                Return CType(Me("DrawModel_LoadsShowElementalValues"), Boolean)
            End Get
            Set
                Me("DrawModel_LoadsShowElementalValues") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DrawModel_LoadsShowNodal() As Boolean
            Get
                Return CType(Me("DrawModel_LoadsShowNodal"), Boolean)
            End Get
            Set
                Me("DrawModel_LoadsShowNodal") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DrawModel_LoadsShowNodalValues() As Boolean
            Get
                Return CType(Me("DrawModel_LoadsShowNodalValues"), Boolean)
            End Get
            Set
                Me("DrawModel_LoadsShowNodalValues") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property DrawModel_NodABCNumbering() As Boolean
            Get
                Return CType(Me("DrawModel_NodABCNumbering"), Boolean)
            End Get
            Set
                Me("DrawModel_NodABCNumbering") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DrawModel_NodShowConstraints() As Boolean
            Get
                Return CType(Me("DrawModel_NodShowConstraints"), Boolean)
            End Get
            Set
                Me("DrawModel_NodShowConstraints") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DrawModel_NodShowNodes() As Boolean
            Get
                Return CType(Me("DrawModel_NodShowNodes"), Boolean)
            End Get
            Set
                Me("DrawModel_NodShowNodes") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DrawModel_NodShowNum() As Boolean
            Get
                Return CType(Me("DrawModel_NodShowNum"), Boolean)
            End Get
            Set
                Me("DrawModel_NodShowNum") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DrawModel_NodShowSpringValues() As Boolean
            Get
                Return CType(Me("DrawModel_NodShowSpringValues"), Boolean)
            End Get
            Set
                Me("DrawModel_NodShowSpringValues") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DrawModel_NodShowSprings() As Boolean
            Get
                Return CType(Me("DrawModel_NodShowSprings"), Boolean)
            End Get
            Set
                Me("DrawModel_NodShowSprings") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property DrawModel_NodShowXCoord() As Boolean
            Get
                Return CType(Me("DrawModel_NodShowXCoord"), Boolean)
            End Get
            Set
                Me("DrawModel_NodShowXCoord") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property DrawModel_NodShowYCoord() As Boolean
            Get
                Return CType(Me("DrawModel_NodShowYCoord"), Boolean)
            End Get
            Set
                Me("DrawModel_NodShowYCoord") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DrawModel_ShowUnitsOnDrawing() As Boolean
            Get
                Return CType(Me("DrawModel_ShowUnitsOnDrawing"), Boolean)
            End Get
            Set
                Me("DrawModel_ShowUnitsOnDrawing") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property DrawNVM_ALLPositiveDirectionBottomFiber() As Boolean
            Get
                Return CType(Me("DrawNVM_ALLPositiveDirectionBottomFiber"), Boolean)
            End Get
            Set
                Me("DrawNVM_ALLPositiveDirectionBottomFiber") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DrawNVM_AxialPositiveInTension() As Boolean
            Get
                Return CType(Me("DrawNVM_AxialPositiveInTension"), Boolean)
            End Get
            Set
                Me("DrawNVM_AxialPositiveInTension") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DrawNVM_MomentPositiveBottomFiberTension() As Boolean
            Get
                Return CType(Me("DrawNVM_MomentPositiveBottomFiberTension"), Boolean)
            End Get
            Set
                Me("DrawNVM_MomentPositiveBottomFiberTension") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DrawNVM_ShearPositiveClockwise() As Boolean
            Get
                Return CType(Me("DrawNVM_ShearPositiveClockwise"), Boolean)
            End Get
            Set
                Me("DrawNVM_ShearPositiveClockwise") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DrawNVM_ShowFill() As Boolean
            Get
                Return CType(Me("DrawNVM_ShowFill"), Boolean)
            End Get
            Set
                Me("DrawNVM_ShowFill") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DrawNVM_ShowIntermediateLines() As Boolean
            Get
                Return CType(Me("DrawNVM_ShowIntermediateLines"), Boolean)
            End Get
            Set
                Me("DrawNVM_ShowIntermediateLines") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DrawNVM_ShowIntermediateValues() As Boolean
            Get
                Return CType(Me("DrawNVM_ShowIntermediateValues"), Boolean)
            End Get
            Set
                Me("DrawNVM_ShowIntermediateValues") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DrawNVM_ShowMinMaxValues() As Boolean
            Get
                Return CType(Me("DrawNVM_ShowMinMaxValues"), Boolean)
            End Get
            Set
                Me("DrawNVM_ShowMinMaxValues") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DrawNVM_ShowNodalValues() As Boolean
            Get
                Return CType(Me("DrawNVM_ShowNodalValues"), Boolean)
            End Get
            Set
                Me("DrawNVM_ShowNodalValues") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property DrawNVM_ShowZeroValues() As Boolean
            Get
                Return CType(Me("DrawNVM_ShowZeroValues"), Boolean)
            End Get
            Set
                Me("DrawNVM_ShowZeroValues") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("8")> _
        Public Property FontSize_Acceleration() As Decimal
            Get
                Return CType(Me("FontSize_Acceleration"), Decimal)
            End Get
            Set
                Me("FontSize_Acceleration") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("8")> _
        Public Property FontSize_Axes() As Decimal
            Get
                Return CType(Me("FontSize_Axes"), Decimal)
            End Get
            Set
                Me("FontSize_Axes") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("8")> _
        Public Property FontSize_ElementalLoads() As Decimal
            Get
                Return CType(Me("FontSize_ElementalLoads"), Decimal)
            End Get
            Set
                Me("FontSize_ElementalLoads") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("8")> _
        Public Property FontSize_Elements() As Decimal
            Get
                Return CType(Me("FontSize_Elements"), Decimal)
            End Get
            Set
                Me("FontSize_Elements") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("8")> _
        Public Property FontSize_FElementEndForces() As Decimal
            Get
                Return CType(Me("FontSize_FElementEndForces"), Decimal)
            End Get
            Set
                Me("FontSize_FElementEndForces") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("8")> _
        Public Property FontSize_FEquilibriumCalculations() As Decimal
            Get
                Return CType(Me("FontSize_FEquilibriumCalculations"), Decimal)
            End Get
            Set
                Me("FontSize_FEquilibriumCalculations") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("8")> _
        Public Property FontSize_FSupportReactions() As Decimal
            Get
                Return CType(Me("FontSize_FSupportReactions"), Decimal)
            End Get
            Set
                Me("FontSize_FSupportReactions") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("8")> _
        Public Property FontSize_NVMDFCursorPositions() As Decimal
            Get
                Return CType(Me("FontSize_NVMDFCursorPositions"), Decimal)
            End Get
            Set
                Me("FontSize_NVMDFCursorPositions") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("8")> _
        Public Property FontSize_NVMDFCursorValues() As Decimal
            Get
                Return CType(Me("FontSize_NVMDFCursorValues"), Decimal)
            End Get
            Set
                Me("FontSize_NVMDFCursorValues") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("8")> _
        Public Property FontSize_NVMIntermediateValues() As Decimal
            Get
                Return CType(Me("FontSize_NVMIntermediateValues"), Decimal)
            End Get
            Set
                Me("FontSize_NVMIntermediateValues") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("8")> _
        Public Property FontSize_NVMNodalValues() As Decimal
            Get
                Return CType(Me("FontSize_NVMNodalValues"), Decimal)
            End Get
            Set
                Me("FontSize_NVMNodalValues") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("8")> _
        Public Property FontSize_NodalLoads() As Decimal
            Get
                Return CType(Me("FontSize_NodalLoads"), Decimal)
            End Get
            Set
                Me("FontSize_NodalLoads") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("8")> _
        Public Property FontSize_Nodes() As Decimal
            Get
                Return CType(Me("FontSize_Nodes"), Decimal)
            End Get
            Set
                Me("FontSize_Nodes") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public Property FontSize_PictureTitle() As Decimal
            Get
                Return CType(Me("FontSize_PictureTitle"), Decimal)
            End Get
            Set
                Me("FontSize_PictureTitle") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")> _
        Public Property HiddenMainForm_Location() As Global.System.Drawing.Size
            Get
                Return CType(Me("HiddenMainForm_Location"), Global.System.Drawing.Size)
            End Get
            Set
                Me("HiddenMainForm_Location") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1024, 720")> _
        Public Property HiddenMainForm_Size() As Global.System.Drawing.Size
            Get
                Return CType(Me("HiddenMainForm_Size"), Global.System.Drawing.Size)
            End Get
            Set
                Me("HiddenMainForm_Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")> _
        Public Property HiddenMainForm_WindowState() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("HiddenMainForm_WindowState"), Global.System.Windows.Forms.FormWindowState)
            End Get
            Set
                Me("HiddenMainForm_WindowState") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property Program_AllowToCheckForUpdates() As Boolean
            Get
                Return CType(Me("Program_AllowToCheckForUpdates"), Boolean)
            End Get
            Set
                Me("Program_AllowToCheckForUpdates") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Program_ShowInfoPanel() As Boolean
            Get
                Return CType(Me("Program_ShowInfoPanel"), Boolean)
            End Get
            Set
                Me("Program_ShowInfoPanel") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Registration_RegistrationName() As String
            Get
                Return CType(Me("Registration_RegistrationName"), String)
            End Get
            Set
                Me("Registration_RegistrationName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Results_AnalysisReportUseColors() As Boolean
            Get
                Return CType(Me("Results_AnalysisReportUseColors"), Boolean)
            End Get
            Set
                Me("Results_AnalysisReportUseColors") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Results_ConstrReactions_Checked() As Boolean
            Get
                Return CType(Me("Results_ConstrReactions_Checked"), Boolean)
            End Get
            Set
                Me("Results_ConstrReactions_Checked") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Results_D_Checked() As Boolean
            Get
                Return CType(Me("Results_D_Checked"), Boolean)
            End Get
            Set
                Me("Results_D_Checked") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Results_Displacements_Checked() As Boolean
            Get
                Return CType(Me("Results_Displacements_Checked"), Boolean)
            End Get
            Set
                Me("Results_Displacements_Checked") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Results_ElemForces_Checked() As Boolean
            Get
                Return CType(Me("Results_ElemForces_Checked"), Boolean)
            End Get
            Set
                Me("Results_ElemForces_Checked") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property Results_ElementLocalForcesAsDiagrams() As Boolean
            Get
                Return CType(Me("Results_ElementLocalForcesAsDiagrams"), Boolean)
            End Get
            Set
                Me("Results_ElementLocalForcesAsDiagrams") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Results_FBD_Checked() As Boolean
            Get
                Return CType(Me("Results_FBD_Checked"), Boolean)
            End Get
            Set
                Me("Results_FBD_Checked") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Results_M_Checked() As Boolean
            Get
                Return CType(Me("Results_M_Checked"), Boolean)
            End Get
            Set
                Me("Results_M_Checked") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Results_Model_Checked() As Boolean
            Get
                Return CType(Me("Results_Model_Checked"), Boolean)
            End Get
            Set
                Me("Results_Model_Checked") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Results_N_Checked() As Boolean
            Get
                Return CType(Me("Results_N_Checked"), Boolean)
            End Get
            Set
                Me("Results_N_Checked") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("600")> _
        Public Property Results_PictSize() As Integer
            Get
                Return CType(Me("Results_PictSize"), Integer)
            End Get
            Set
                Me("Results_PictSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Results_V_Checked() As Boolean
            Get
                Return CType(Me("Results_V_Checked"), Boolean)
            End Get
            Set
                Me("Results_V_Checked") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.PelsaNex.My.MySettings
            Get
                Return Global.PelsaNex.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
