Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ' Settings panel of the left side: one TabPage per settings group in the TabControl TabSettings.
    ' Each control's Name is the string its change handler matches on (FrmMain.SettingsControls, .DrawingOptions and .SettingsAndHelp), so
    ' ApplySettingsToControls, the handlers and RestoreDefaultSettings all reach the same control.

    Friend WithEvents TabSettingsGeneral As System.Windows.Forms.TabPage
    Friend WithEvents TabSettingsModel As System.Windows.Forms.TabPage
    Friend WithEvents TabSettingsNVM As System.Windows.Forms.TabPage
    Friend WithEvents TabSettingsColors As System.Windows.Forms.TabPage
    Friend WithEvents TabSettingsFonts As System.Windows.Forms.TabPage
    Friend WithEvents TabSettingsResults As System.Windows.Forms.TabPage
    Friend WithEvents ErrorProvider_FrmMain As System.Windows.Forms.ErrorProvider

    'General (group 1); DebugCheckBox is declared in FrmMain.CanvasControls.vb
    Friend WithEvents CheckBox_GeneralShowAxes As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_GeneralShowGrid As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox_GeneralGridSize As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox_GeneralSnapToGrid As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox_GeneralSnapSize As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox_GeneralSnapToNode As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_GeneralPanelShowNodeProperties As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_GeneralPanelShowElementProperties As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_GeneralShowFrame2DIcon As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_GeneralProgramAllowToCheckForUpdates As System.Windows.Forms.CheckBox
    Friend WithEvents Button_GeneralDefaults As System.Windows.Forms.Button

    'Model (group 2)
    Friend WithEvents Chk_ShowNodes As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_ShowNodeNumber As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_NodeABCNum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_ShowNodeConst As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_ShowNodeX As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_ShowNodeY As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_ShowNodeSpr As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_ShowNodeSprValue As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_ShowELines As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_ShowENum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_ElemABCNum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_ShowEHinges As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_ShowEOrientation As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_ShowEMaterials As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_ShowESections As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_ShowELengths As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_ShowEAngles As System.Windows.Forms.CheckBox
    Friend WithEvents NumericUpDown_D2MEleWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents Chk_ShowLNodal As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_ShowLnodalValues As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_ActResForces As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox_D2MLoadsNodalDecomposedForces As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_ShowLElementals As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_ShowLelementalValues As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_ShowAcceleration As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_ShowAccelerationValue As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_ShowUnits As System.Windows.Forms.CheckBox
    Friend WithEvents Button_ModelDefaults As System.Windows.Forms.Button

    'N V M diagrams (group 3); imageListSmall and imageListLarge are declared in FrmMain.OptionControls.Designer.vb
    Friend WithEvents Chk_NVMShowLabels As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_NVMShowExtremes As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_NVMShowZeroes As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_NVMShowIntermediatePoints As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_NVMShowIntermediateLines As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_NVMShowFill As System.Windows.Forms.CheckBox
    Friend WithEvents Rad_NVM_Signs_P As System.Windows.Forms.RadioButton
    Friend WithEvents Rad_NVM_Signs_N As System.Windows.Forms.RadioButton
    Friend WithEvents Rad_NVM_Signs_Nn As System.Windows.Forms.RadioButton
    Friend WithEvents Rad_NVM_Signs_Nt As System.Windows.Forms.RadioButton
    Friend WithEvents Rad_NVM_Signs_Vh As System.Windows.Forms.RadioButton
    Friend WithEvents Rad_NVM_Signs_Vc As System.Windows.Forms.RadioButton
    Friend WithEvents Rad_NVM_Signs_Mt As System.Windows.Forms.RadioButton
    Friend WithEvents Rad_NVM_Signs_Mb As System.Windows.Forms.RadioButton
    Friend WithEvents Pic_signs_All As System.Windows.Forms.PictureBox
    Friend WithEvents Pic_signs_N As System.Windows.Forms.PictureBox
    Friend WithEvents Pic_signs_V As System.Windows.Forms.PictureBox
    Friend WithEvents Pic_signs_M As System.Windows.Forms.PictureBox
    Friend WithEvents Button_NVMDefaults As System.Windows.Forms.Button

    'Colours (group 4)
    Friend WithEvents PicColor_Axes As System.Windows.Forms.PictureBox
    Friend WithEvents PicColor_Background As System.Windows.Forms.PictureBox
    Friend WithEvents PicColor_Grid As System.Windows.Forms.PictureBox
    Friend WithEvents PicColor_Nodes As System.Windows.Forms.PictureBox
    Friend WithEvents PicColor_Elements As System.Windows.Forms.PictureBox
    Friend WithEvents PicColor_NodalLoads As System.Windows.Forms.PictureBox
    Friend WithEvents PicColor_ElementalLoads As System.Windows.Forms.PictureBox
    Friend WithEvents PicColor_Acceleration As System.Windows.Forms.PictureBox
    Friend WithEvents PicColors_N As System.Windows.Forms.PictureBox
    Friend WithEvents PicColors_V As System.Windows.Forms.PictureBox
    Friend WithEvents PicColors_M As System.Windows.Forms.PictureBox
    Friend WithEvents Num_ColorsFillTransparencyFa As System.Windows.Forms.NumericUpDown
    Friend WithEvents Num_ColorsFillTransparencyFv As System.Windows.Forms.NumericUpDown
    Friend WithEvents Num_ColorsFillTransparencyMm As System.Windows.Forms.NumericUpDown
    Friend WithEvents PicColor_DeformedModel As System.Windows.Forms.PictureBox
    Friend WithEvents PicColors_ActiveNode As System.Windows.Forms.PictureBox
    Friend WithEvents PicColors_ActiveElement As System.Windows.Forms.PictureBox
    Friend WithEvents PicColors_SnapRectangle As System.Windows.Forms.PictureBox
    Friend WithEvents PicColors_ZoomWindow As System.Windows.Forms.PictureBox
    Friend WithEvents PicColors_CursorValues As System.Windows.Forms.PictureBox
    Friend WithEvents PicColors_Forces As System.Windows.Forms.PictureBox
    Friend WithEvents PicColors_Strains As System.Windows.Forms.PictureBox
    Friend WithEvents PicColors_Displacements As System.Windows.Forms.PictureBox
    Friend WithEvents Button_ColorsDefaults As System.Windows.Forms.Button
    Friend WithEvents Button_ColorsDark As System.Windows.Forms.Button

    'Font sizes (group 6)
    Friend WithEvents NumericUpDownModelPictureTitle As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownModelAxes As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownModelNodes As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownModelElements As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownModelNodalLoads As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownModelElementalLoads As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownModelAcceleration As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownNvmNodalValues As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownNvmIntermediateValues As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownNvmCursorPositions As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownNvmCursorValues As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownFSupportReactions As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownFElementEndForces As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownFEquilibriumCalculations As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button_FontsSmaller As System.Windows.Forms.Button
    Friend WithEvents Button_FontsLarger As System.Windows.Forms.Button
    Friend WithEvents Button_FontsDefaults As System.Windows.Forms.Button

    'Results (group 7)
    Friend WithEvents RadioButton_ResultsElementLocalForcesAsDiagrams As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox_ResultsElementLocalForcesAsValues As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_ResultsReportUseColors As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_ResultsReportNoColors As System.Windows.Forms.RadioButton
    Friend WithEvents checkBoxResultsDisplacements As System.Windows.Forms.CheckBox
    Friend WithEvents checkBoxResultsElemForces As System.Windows.Forms.CheckBox
    Friend WithEvents checkBoxResultsConstrReactions As System.Windows.Forms.CheckBox
    Friend WithEvents checkBoxResultsModel As System.Windows.Forms.CheckBox
    Friend WithEvents checkBoxResultsN As System.Windows.Forms.CheckBox
    Friend WithEvents checkBoxResultsV As System.Windows.Forms.CheckBox
    Friend WithEvents checkBoxResultsM As System.Windows.Forms.CheckBox
    Friend WithEvents checkBoxResultsD As System.Windows.Forms.CheckBox
    Friend WithEvents checkBoxResultsFBD As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox_ResultsDRPPictSize As System.Windows.Forms.TextBox
    Friend WithEvents Button_ResultsDefaults As System.Windows.Forms.Button

    ''' <summary>
    ''' Creates the settings controls, adds one TabPage per group to TabSettings and joins every
    ''' control to its handler. Called at the end of InitializeComponent.
    ''' </summary>
    Private Sub InitializeSettingsPanel()
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.ErrorProvider_FrmMain = New System.Windows.Forms.ErrorProvider()
        Me.ErrorProvider_FrmMain.ContainerControl = Me
        Me.imageListSmall = New System.Windows.Forms.ImageList()
        Me.imageListSmall.ImageStream = CType(resources.GetObject("imageListSmall.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageListLarge = New System.Windows.Forms.ImageList()
        Me.imageListLarge.ImageStream = CType(resources.GetObject("imageListLarge.ImageStream"), System.Windows.Forms.ImageListStreamer)

        '---------------------------------------------------------------- General
        Dim page As FlowLayoutPanel = NewSettingsPage(Me.TabSettingsGeneral, "TabSettingsGeneral", "General")
        Me.CheckBox_GeneralShowAxes = NewSettingsCheckBox(page, ResourceStrings.Lookup(-418963209), "Show axes")
        Me.CheckBox_GeneralShowGrid = NewSettingsCheckBox(page, ResourceStrings.Lookup(-418963227), "Show grid")
        Me.TextBox_GeneralGridSize = NewSettingsTextBox(page, ResourceStrings.Lookup(-418963056), "Grid size")
        Me.CheckBox_GeneralSnapToGrid = NewSettingsCheckBox(page, ResourceStrings.Lookup(-418963237), "Snap to grid")
        Me.TextBox_GeneralSnapSize = NewSettingsTextBox(page, ResourceStrings.Lookup(-418963070), "Snap size")
        Me.CheckBox_GeneralSnapToNode = NewSettingsCheckBox(page, ResourceStrings.Lookup(-418963259), "Snap to node")
        Me.DebugCheckBox = NewSettingsCheckBox(page, ResourceStrings.Lookup(-418963279), "Show info panel")
        Me.CheckBox_GeneralPanelShowNodeProperties = NewSettingsCheckBox(page, ResourceStrings.Lookup(-418963304), "Info panel: node properties")
        Me.CheckBox_GeneralPanelShowElementProperties = NewSettingsCheckBox(page, ResourceStrings.Lookup(-418963328), "Info panel: element properties")
        Me.CheckBox_GeneralShowFrame2DIcon = NewSettingsCheckBox(page, ResourceStrings.Lookup(-418963093), "Show the frame icon")
        Me.CheckBox_GeneralProgramAllowToCheckForUpdates = NewSettingsCheckBox(page, ResourceStrings.Lookup(-418963131), "Allow checking for updates")
        Me.Button_GeneralDefaults = NewSettingsButton(page, "Button_GeneralDefaults", "Defaults")
        For Each box As CheckBox In New CheckBox() {CheckBox_GeneralShowAxes, CheckBox_GeneralShowGrid, CheckBox_GeneralSnapToGrid,
                CheckBox_GeneralSnapToNode, DebugCheckBox, CheckBox_GeneralPanelShowNodeProperties, CheckBox_GeneralPanelShowElementProperties,
                CheckBox_GeneralShowFrame2DIcon, CheckBox_GeneralProgramAllowToCheckForUpdates}
            AddHandler box.CheckedChanged, AddressOf OnOptionCheckedChanged
        Next
        For Each box As TextBox In New TextBox() {TextBox_GeneralGridSize, TextBox_GeneralSnapSize}
            AddHandler box.Validating, AddressOf ValidateFloatRange
        Next
        AddHandler Button_GeneralDefaults.Click, AddressOf ResetGeneralSettings_Click

        '---------------------------------------------------------------- Model
        page = NewSettingsPage(Me.TabSettingsModel, "TabSettingsModel", "Model")
        NewSettingsHeading(page, "Nodes")
        Me.Chk_ShowNodes = NewSettingsCheckBox(page, "Chk_ShowNodes", "Nodes")
        Me.Chk_ShowNodeNumber = NewSettingsCheckBox(page, "Chk_ShowNodeNumber", "Node numbers")
        Me.Chk_NodeABCNum = NewSettingsCheckBox(page, "Chk_NodeABCNum", "Node numbers as letters")
        Me.Chk_ShowNodeConst = NewSettingsCheckBox(page, "Chk_ShowNodeConst", "Supports")
        Me.Chk_ShowNodeX = NewSettingsCheckBox(page, "Chk_ShowNodeX", "X coordinates")
        Me.Chk_ShowNodeY = NewSettingsCheckBox(page, "Chk_ShowNodeY", "Y coordinates")
        Me.Chk_ShowNodeSpr = NewSettingsCheckBox(page, "Chk_ShowNodeSpr", "Springs")
        Me.Chk_ShowNodeSprValue = NewSettingsCheckBox(page, "Chk_ShowNodeSprValue", "Spring values")
        NewSettingsHeading(page, "Elements")
        Me.Chk_ShowELines = NewSettingsCheckBox(page, "Chk_ShowELines", "Element lines")
        Me.Chk_ShowENum = NewSettingsCheckBox(page, "Chk_ShowENum", "Element numbers")
        Me.Chk_ElemABCNum = NewSettingsCheckBox(page, "Chk_ElemABCNum", "Element numbers as letters")
        Me.Chk_ShowEHinges = NewSettingsCheckBox(page, "Chk_ShowEHinges", "Hinges")
        Me.Chk_ShowEOrientation = NewSettingsCheckBox(page, "Chk_ShowEOrientation", "Orientation")
        Me.Chk_ShowEMaterials = NewSettingsCheckBox(page, "Chk_ShowEMaterials", "Materials")
        Me.Chk_ShowESections = NewSettingsCheckBox(page, "Chk_ShowESections", "Sections")
        Me.Chk_ShowELengths = NewSettingsCheckBox(page, "Chk_ShowELengths", "Lengths")
        Me.Chk_ShowEAngles = NewSettingsCheckBox(page, "Chk_ShowEAngles", "Angles")
        Me.NumericUpDown_D2MEleWidth = NewSettingsNumeric(page, "NumericUpDown_D2MEleWidth", "Line width", 1, 10)
        NewSettingsHeading(page, "Loads")
        Me.Chk_ShowLNodal = NewSettingsCheckBox(page, "Chk_ShowLNodal", "Nodal loads")
        Me.Chk_ShowLnodalValues = NewSettingsCheckBox(page, "Chk_ShowLnodalValues", "Nodal load values")
        Dim pair As FlowLayoutPanel = NewSettingsGroup(page)
        Me.Chk_ActResForces = NewSettingsRadio(pair, "Chk_ActResForces", "Nodal loads as resultant forces")
        Me.CheckBox_D2MLoadsNodalDecomposedForces = NewSettingsRadio(pair, "CheckBox_D2MLoadsNodalDecomposedForces", "Nodal loads as components")
        Me.Chk_ShowLElementals = NewSettingsCheckBox(page, "Chk_ShowLElementals", "Elemental loads")
        Me.Chk_ShowLelementalValues = NewSettingsCheckBox(page, "Chk_ShowLelementalValues", "Elemental load values")
        Me.Chk_ShowAcceleration = NewSettingsCheckBox(page, "Chk_ShowAcceleration", "Acceleration vectors")
        Me.Chk_ShowAccelerationValue = NewSettingsCheckBox(page, "Chk_ShowAccelerationValue", "Acceleration values")
        Me.Chk_ShowUnits = NewSettingsCheckBox(page, "Chk_ShowUnits", "Units on the drawing")
        Me.Button_ModelDefaults = NewSettingsButton(page, "Button_ModelDefaults", "Defaults")
        For Each box As CheckBox In New CheckBox() {Chk_ShowNodes, Chk_ShowNodeNumber, Chk_NodeABCNum, Chk_ShowNodeConst, Chk_ShowNodeX,
                Chk_ShowNodeY, Chk_ShowNodeSpr, Chk_ShowNodeSprValue, Chk_ShowELines, Chk_ShowENum, Chk_ElemABCNum, Chk_ShowEHinges,
                Chk_ShowEOrientation, Chk_ShowEMaterials, Chk_ShowESections, Chk_ShowELengths, Chk_ShowEAngles, Chk_ShowLNodal,
                Chk_ShowLnodalValues, Chk_ShowLElementals, Chk_ShowLelementalValues, Chk_ShowAcceleration, Chk_ShowAccelerationValue, Chk_ShowUnits}
            AddHandler box.CheckedChanged, AddressOf DrawModelCheckChanged
        Next
        AddHandler NumericUpDown_D2MEleWidth.ValueChanged, AddressOf ElementWidthChanged
        AddHandler NumericUpDown_D2MEleWidth.KeyDown, AddressOf SuppressEnterKeyDown
        AddHandler NumericUpDown_D2MEleWidth.Leave, AddressOf RestoreEmptyNumericOnLeave
        AddHandler Chk_ActResForces.CheckedChanged, AddressOf ResultantForcesCheckChanged
        AddHandler Button_ModelDefaults.Click, AddressOf ResetModelSettings_Click

        '---------------------------------------------------------------- N V M diagrams
        page = NewSettingsPage(Me.TabSettingsNVM, "TabSettingsNVM", "N V M")
        Me.Chk_NVMShowLabels = NewSettingsCheckBox(page, "Chk_NVMShowLabels", "Nodal values")
        Me.Chk_NVMShowExtremes = NewSettingsCheckBox(page, "Chk_NVMShowExtremes", "Minimum and maximum values")
        Me.Chk_NVMShowZeroes = NewSettingsCheckBox(page, "Chk_NVMShowZeroes", "Zero values")
        Me.Chk_NVMShowIntermediatePoints = NewSettingsCheckBox(page, "Chk_NVMShowIntermediatePoints", "Intermediate values")
        Me.Chk_NVMShowIntermediateLines = NewSettingsCheckBox(page, "Chk_NVMShowIntermediateLines", "Intermediate lines")
        Me.Chk_NVMShowFill = NewSettingsCheckBox(page, "Chk_NVMShowFill", "Fill")
        pair = NewSettingsGroup(page)
        Me.Rad_NVM_Signs_P = NewSettingsRadio(pair, "Rad_NVM_Signs_P", "All: positive towards the bottom fibre")
        Me.Rad_NVM_Signs_N = NewSettingsRadio(pair, "Rad_NVM_Signs_N", "All: the other direction")
        Me.Pic_signs_All = NewSettingsPicture(pair, "Pic_signs_All")
        pair = NewSettingsGroup(page)
        Me.Rad_NVM_Signs_Nn = NewSettingsRadio(pair, "Rad_NVM_Signs_Nn", "N positive in tension")
        Me.Rad_NVM_Signs_Nt = NewSettingsRadio(pair, "Rad_NVM_Signs_Nt", "N positive in compression")
        Me.Pic_signs_N = NewSettingsPicture(pair, "Pic_signs_N")
        pair = NewSettingsGroup(page)
        Me.Rad_NVM_Signs_Vh = NewSettingsRadio(pair, "Rad_NVM_Signs_Vh", "V positive clockwise")
        Me.Rad_NVM_Signs_Vc = NewSettingsRadio(pair, "Rad_NVM_Signs_Vc", "V positive counter-clockwise")
        Me.Pic_signs_V = NewSettingsPicture(pair, "Pic_signs_V")
        pair = NewSettingsGroup(page)
        Me.Rad_NVM_Signs_Mt = NewSettingsRadio(pair, "Rad_NVM_Signs_Mt", "M positive with the bottom fibre in tension")
        Me.Rad_NVM_Signs_Mb = NewSettingsRadio(pair, "Rad_NVM_Signs_Mb", "M positive with the top fibre in tension")
        Me.Pic_signs_M = NewSettingsPicture(pair, "Pic_signs_M")
        Me.Button_NVMDefaults = NewSettingsButton(page, "Button_NVMDefaults", "Defaults")
        For Each box As CheckBox In New CheckBox() {Chk_NVMShowLabels, Chk_NVMShowExtremes, Chk_NVMShowZeroes,
                Chk_NVMShowIntermediatePoints, Chk_NVMShowIntermediateLines, Chk_NVMShowFill}
            AddHandler box.CheckedChanged, AddressOf NvmDisplayCheckChanged
        Next
        For Each radio As RadioButton In New RadioButton() {Rad_NVM_Signs_P, Rad_NVM_Signs_N, Rad_NVM_Signs_Nn, Rad_NVM_Signs_Nt,
                Rad_NVM_Signs_Vh, Rad_NVM_Signs_Vc, Rad_NVM_Signs_Mt, Rad_NVM_Signs_Mb}
            AddHandler radio.CheckedChanged, AddressOf NvmRadioChanged
        Next
        AddHandler Button_NVMDefaults.Click, AddressOf ResetModelDefaults

        '---------------------------------------------------------------- Colours
        page = NewSettingsPage(Me.TabSettingsColors, "TabSettingsColors", "Colours")
        Me.PicColor_Background = NewSettingsSwatch(page, "PicColor_Background", "Background")
        Me.PicColor_Axes = NewSettingsSwatch(page, "PicColor_Axes", "Axes")
        Me.PicColor_Grid = NewSettingsSwatch(page, "PicColor_Grid", "Grid")
        Me.PicColor_Nodes = NewSettingsSwatch(page, "PicColor_Nodes", "Nodes")
        Me.PicColor_Elements = NewSettingsSwatch(page, "PicColor_Elements", "Elements")
        Me.PicColor_NodalLoads = NewSettingsSwatch(page, "PicColor_NodalLoads", "Nodal loads")
        Me.PicColor_ElementalLoads = NewSettingsSwatch(page, "PicColor_ElementalLoads", "Elemental loads")
        Me.PicColor_Acceleration = NewSettingsSwatch(page, "PicColor_Acceleration", "Acceleration")
        Me.PicColors_N = NewSettingsSwatch(page, "PicColors_N", "Axial force N")
        Me.PicColors_V = NewSettingsSwatch(page, "PicColors_V", "Shear force V")
        Me.PicColors_M = NewSettingsSwatch(page, "PicColors_M", "Bending moment M")
        Me.Num_ColorsFillTransparencyFa = NewSettingsNumeric(page, "Num_ColorsFillTransparencyFa", "N fill transparency %", 0, 100)
        Me.Num_ColorsFillTransparencyFv = NewSettingsNumeric(page, "Num_ColorsFillTransparencyFv", "V fill transparency %", 0, 100)
        Me.Num_ColorsFillTransparencyMm = NewSettingsNumeric(page, "Num_ColorsFillTransparencyMm", "M fill transparency %", 0, 100)
        Me.PicColor_DeformedModel = NewSettingsSwatch(page, "PicColor_DeformedModel", "Deformed model")
        Me.PicColors_Forces = NewSettingsSwatch(page, "PicColors_Forces", "Support reactions")
        Me.PicColors_Strains = NewSettingsSwatch(page, "PicColors_Strains", "Element end forces")
        Me.PicColors_Displacements = NewSettingsSwatch(page, "PicColors_Displacements", "Equilibrium calculations")
        Me.PicColors_ActiveNode = NewSettingsSwatch(page, "PicColors_ActiveNode", "Active node")
        Me.PicColors_ActiveElement = NewSettingsSwatch(page, "PicColors_ActiveElement", "Active element")
        Me.PicColors_SnapRectangle = NewSettingsSwatch(page, "PicColors_SnapRectangle", "Snap rectangle")
        Me.PicColors_ZoomWindow = NewSettingsSwatch(page, "PicColors_ZoomWindow", "Zoom window")
        Me.PicColors_CursorValues = NewSettingsSwatch(page, "PicColors_CursorValues", "Cursor values")
        Me.Button_ColorsDefaults = NewSettingsButton(page, "Button_ColorsDefaults", "Defaults")
        Me.Button_ColorsDark = NewSettingsButton(page, "Button_ColorsDark", "Dark colours")
        For Each swatch As PictureBox In New PictureBox() {PicColor_Background, PicColor_Axes, PicColor_Grid, PicColor_Nodes, PicColor_Elements,
                PicColor_NodalLoads, PicColor_ElementalLoads, PicColor_Acceleration, PicColors_N, PicColors_V, PicColors_M, PicColor_DeformedModel,
                PicColors_Forces, PicColors_Strains, PicColors_Displacements, PicColors_ActiveNode, PicColors_ActiveElement,
                PicColors_SnapRectangle, PicColors_ZoomWindow, PicColors_CursorValues}
            AddHandler swatch.Click, AddressOf ColorPickerClick
        Next
        For Each box As NumericUpDown In New NumericUpDown() {Num_ColorsFillTransparencyFa, Num_ColorsFillTransparencyFv, Num_ColorsFillTransparencyMm}
            AddHandler box.ValueChanged, AddressOf FillTransparencyChanged
            AddHandler box.KeyDown, AddressOf SuppressEnterKeyDownAlt
            AddHandler box.Leave, AddressOf RestoreEmptyNumericOnLeaveAlt
        Next
        AddHandler Button_ColorsDefaults.Click, AddressOf ResetNvmDefaults
        AddHandler Button_ColorsDark.Click, AddressOf ResetColorsToDefaults

        '---------------------------------------------------------------- Font sizes
        page = NewSettingsPage(Me.TabSettingsFonts, "TabSettingsFonts", "Fonts")
        Me.NumericUpDownModelPictureTitle = NewSettingsNumeric(page, "NumericUpDownModelPictureTitle", "Picture title", 4, 72)
        Me.NumericUpDownModelAxes = NewSettingsNumeric(page, "NumericUpDownModelAxes", "Axes", 4, 72)
        Me.NumericUpDownModelNodes = NewSettingsNumeric(page, "NumericUpDownModelNodes", "Nodes", 4, 72)
        Me.NumericUpDownModelElements = NewSettingsNumeric(page, "NumericUpDownModelElements", "Elements", 4, 72)
        Me.NumericUpDownModelNodalLoads = NewSettingsNumeric(page, "NumericUpDownModelNodalLoads", "Nodal loads", 4, 72)
        Me.NumericUpDownModelElementalLoads = NewSettingsNumeric(page, "NumericUpDownModelElementalLoads", "Elemental loads", 4, 72)
        Me.NumericUpDownModelAcceleration = NewSettingsNumeric(page, "NumericUpDownModelAcceleration", "Acceleration", 4, 72)
        Me.NumericUpDownNvmNodalValues = NewSettingsNumeric(page, "NumericUpDownNvmNodalValues", "Diagram nodal values", 4, 72)
        Me.NumericUpDownNvmIntermediateValues = NewSettingsNumeric(page, "NumericUpDownNvmIntermediateValues", "Diagram intermediate values", 4, 72)
        Me.NumericUpDownNvmCursorPositions = NewSettingsNumeric(page, "NumericUpDownNvmCursorPositions", "Cursor positions", 4, 72)
        Me.NumericUpDownNvmCursorValues = NewSettingsNumeric(page, "NumericUpDownNvmCursorValues", "Cursor values", 4, 72)
        Me.NumericUpDownFSupportReactions = NewSettingsNumeric(page, "NumericUpDownFSupportReactions", "Support reactions", 4, 72)
        Me.NumericUpDownFElementEndForces = NewSettingsNumeric(page, "NumericUpDownFElementEndForces", "Element end forces", 4, 72)
        Me.NumericUpDownFEquilibriumCalculations = NewSettingsNumeric(page, "NumericUpDownFEquilibriumCalculations", "Equilibrium calculations", 4, 72)
        Me.Button_FontsSmaller = NewSettingsButton(page, "Button_FontsSmaller", "All smaller")
        Me.Button_FontsLarger = NewSettingsButton(page, "Button_FontsLarger", "All larger")
        Me.Button_FontsDefaults = NewSettingsButton(page, "Button_FontsDefaults", "Defaults")
        For Each box As NumericUpDown In New NumericUpDown() {NumericUpDownModelPictureTitle, NumericUpDownModelAxes, NumericUpDownModelNodes,
                NumericUpDownModelElements, NumericUpDownModelNodalLoads, NumericUpDownModelElementalLoads, NumericUpDownModelAcceleration,
                NumericUpDownNvmNodalValues, NumericUpDownNvmIntermediateValues, NumericUpDownNvmCursorPositions, NumericUpDownNvmCursorValues,
                NumericUpDownFSupportReactions, NumericUpDownFElementEndForces, NumericUpDownFEquilibriumCalculations}
            AddHandler box.ValueChanged, AddressOf OnFontSizeChanged
            AddHandler box.KeyDown, AddressOf OnEnterKeyPressed
            AddHandler box.Leave, AddressOf ValidateEmptyNumericInput
        Next
        AddHandler Button_FontsSmaller.Click, AddressOf MoveAllItemsDown
        AddHandler Button_FontsLarger.Click, AddressOf MoveAllItemsUp
        AddHandler Button_FontsDefaults.Click, AddressOf RestoreSettingsGroupSix

        '---------------------------------------------------------------- Results
        page = NewSettingsPage(Me.TabSettingsResults, "TabSettingsResults", "Results")
        pair = NewSettingsGroup(page)
        Me.RadioButton_ResultsElementLocalForcesAsDiagrams = NewSettingsRadio(pair, "RadioButton_ResultsElementLocalForcesAsDiagrams", "Element forces as diagrams")
        Me.CheckBox_ResultsElementLocalForcesAsValues = NewSettingsRadio(pair, "CheckBox_ResultsElementLocalForcesAsValues", "Element forces as values")
        pair = NewSettingsGroup(page)
        Me.RadioButton_ResultsReportUseColors = NewSettingsRadio(pair, "RadioButton_ResultsReportUseColors", "Report in colour")
        Me.RadioButton_ResultsReportNoColors = NewSettingsRadio(pair, "RadioButton_ResultsReportNoColors", "Report in black and white")
        NewSettingsHeading(page, "Report")
        Me.checkBoxResultsModel = NewSettingsCheckBox(page, "checkBoxResultsModel", "Model")
        Me.checkBoxResultsDisplacements = NewSettingsCheckBox(page, "checkBoxResultsDisplacements", "Displacements")
        Me.checkBoxResultsElemForces = NewSettingsCheckBox(page, "checkBoxResultsElemForces", "Element forces")
        Me.checkBoxResultsConstrReactions = NewSettingsCheckBox(page, "checkBoxResultsConstrReactions", "Support reactions")
        Me.checkBoxResultsN = NewSettingsCheckBox(page, "checkBoxResultsN", "N diagram")
        Me.checkBoxResultsV = NewSettingsCheckBox(page, "checkBoxResultsV", "V diagram")
        Me.checkBoxResultsM = NewSettingsCheckBox(page, "checkBoxResultsM", "M diagram")
        Me.checkBoxResultsD = NewSettingsCheckBox(page, "checkBoxResultsD", "Deformed shape")
        Me.checkBoxResultsFBD = NewSettingsCheckBox(page, "checkBoxResultsFBD", "Free body diagram")
        Me.TextBox_ResultsDRPPictSize = NewSettingsTextBox(page, ResourceStrings.Lookup(-418962836), "Picture size (pixels)")
        Me.Button_ResultsDefaults = NewSettingsButton(page, "Button_ResultsDefaults", "Defaults")
        AddHandler Button_ResultsDefaults.Click, AddressOf RestoreSettingsGroupSeven
        AddHandler RadioButton_ResultsElementLocalForcesAsDiagrams.CheckedChanged, AddressOf OnElementLocalForcesAsDiagramsChanged
        AddHandler RadioButton_ResultsReportUseColors.CheckedChanged, AddressOf OnAnalysisReportUseColorsChanged
        For Each box As CheckBox In New CheckBox() {checkBoxResultsModel, checkBoxResultsDisplacements, checkBoxResultsElemForces,
                checkBoxResultsConstrReactions, checkBoxResultsN, checkBoxResultsV, checkBoxResultsM, checkBoxResultsD, checkBoxResultsFBD}
            AddHandler box.CheckedChanged, AddressOf OnResultsCheckBoxChanged
        Next
        AddHandler TextBox_ResultsDRPPictSize.Validating, AddressOf ValidatePictureSize

        ' The three text boxes share the comma fixer, the key handler and the store, which runs
        ' once the box has passed its validation.
        For Each box As TextBox In New TextBox() {TextBox_GeneralGridSize, TextBox_GeneralSnapSize, TextBox_ResultsDRPPictSize}
            AddHandler box.TextChanged, AddressOf OnDecimalTextChanged
            AddHandler box.KeyDown, AddressOf OnTextBoxKeyDown
            AddHandler box.Validated, AddressOf OnSettingTextBoxLeave
        Next
    End Sub

    ''' <summary>Adds a TabPage to TabSettings and returns the column its controls go into.</summary>
    Private Function NewSettingsPage(ByRef tab As TabPage, ByVal name As String, ByVal caption As String) As FlowLayoutPanel
        tab = New TabPage With {.Name = name, .Text = caption, .UseVisualStyleBackColor = True}
        Dim column As New FlowLayoutPanel With {.Name = name & "Column", .Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown,
            .WrapContents = False, .AutoScroll = True}
        tab.Controls.Add(column)
        TabSettings.TabPages.Add(tab)
        Return column
    End Function

    ''' <summary>A box of its own, so the radio buttons inside form one group.</summary>
    Private Function NewSettingsGroup(ByVal column As FlowLayoutPanel) As FlowLayoutPanel
        Dim group As New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .WrapContents = False, .AutoSize = True,
            .BorderStyle = BorderStyle.FixedSingle}
        column.Controls.Add(group)
        Return group
    End Function

    ''' <summary>A caption and a control side by side.</summary>
    Private Sub AddSettingsRow(ByVal column As FlowLayoutPanel, ByVal caption As String, ByVal item As Control)
        Dim row As New FlowLayoutPanel With {.FlowDirection = FlowDirection.LeftToRight, .WrapContents = False, .AutoSize = True}
        item.Margin = New Padding(3, 0, 3, 0)
        row.Controls.Add(item)
        row.Controls.Add(New Label With {.Text = caption, .AutoSize = True, .Margin = New Padding(3, 3, 3, 0)})
        column.Controls.Add(row)
    End Sub

    Private Sub NewSettingsHeading(ByVal column As FlowLayoutPanel, ByVal caption As String)
        column.Controls.Add(New Label With {.Text = caption, .AutoSize = True, .Font = New Font(Font, FontStyle.Bold)})
    End Sub

    Private Function NewSettingsCheckBox(ByVal column As FlowLayoutPanel, ByVal name As String, ByVal caption As String) As CheckBox
        Dim box As New CheckBox With {.Name = name, .Text = caption, .AutoSize = True}
        column.Controls.Add(box)
        Return box
    End Function

    Private Function NewSettingsRadio(ByVal group As FlowLayoutPanel, ByVal name As String, ByVal caption As String) As RadioButton
        Dim radio As New RadioButton With {.Name = name, .Text = caption, .AutoSize = True}
        group.Controls.Add(radio)
        Return radio
    End Function

    Private Function NewSettingsPicture(ByVal group As FlowLayoutPanel, ByVal name As String) As PictureBox
        Dim picture As New PictureBox With {.Name = name, .SizeMode = PictureBoxSizeMode.AutoSize}
        group.Controls.Add(picture)
        Return picture
    End Function

    Private Function NewSettingsSwatch(ByVal column As FlowLayoutPanel, ByVal name As String, ByVal caption As String) As PictureBox
        Dim swatch As New PictureBox With {.Name = name, .Size = New Size(40, 18), .BorderStyle = BorderStyle.FixedSingle, .Cursor = Cursors.Hand}
        AddSettingsRow(column, caption, swatch)
        Return swatch
    End Function

    Private Function NewSettingsNumeric(ByVal column As FlowLayoutPanel, ByVal name As String, ByVal caption As String,
                                        ByVal minimum As Decimal, ByVal maximum As Decimal) As NumericUpDown
        Dim box As New NumericUpDown With {.Name = name, .Minimum = minimum, .Maximum = maximum, .Width = 60}
        AddSettingsRow(column, caption, box)
        Return box
    End Function

    Private Function NewSettingsTextBox(ByVal column As FlowLayoutPanel, ByVal name As String, ByVal caption As String) As TextBox
        Dim box As New TextBox With {.Name = name, .Width = 70}
        AddSettingsRow(column, caption, box)
        Return box
    End Function

    Private Function NewSettingsButton(ByVal column As FlowLayoutPanel, ByVal name As String, ByVal caption As String) As Button
        Dim button As New Button With {.Name = name, .Text = caption, .AutoSize = True}
        column.Controls.Add(button)
        Return button
    End Function

End Class
