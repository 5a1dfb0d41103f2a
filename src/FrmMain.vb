' Builds the main window's state and decides which commands it offers. The constructor fills the
' controls from saved settings, shows a welcome line and sets the program title. The launch
' helpers upgrade settings carried over from an earlier install, greet the registered user and
' close the splash screen. SetToolStripItems reads the current model's material, section, node and
' element counts, its analysis flag, the load-case position and the history index to enable
' commands and pick their tooltips. Command states change only when SetToolStripItems runs, so it
' must be called again after any of those values change.
Imports PelsaNex.MathGeometry
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    Private _isBatchUpdating As Boolean = False
    Private _isDragging As Boolean
    Private _dragOffsetX As Integer
    Private _dragOffsetY As Integer
    ''' <summary>
    ''' Public, so code outside this form can read and set it; the code shown here never uses it.
    ''' </summary>
    Public OPMovedLeft As Integer
    Public OPMovedTop As Integer
    ''' <summary>
    ''' Public flag that the constructor raises while the controls are created and filled from
    ''' My.Settings. It is lowered only after both steps, so code that reads it can tell a
    ''' settings-driven fill from a user edit.
    ''' </summary>
    Public DoNotUpdateSettingsFromControls As Boolean
    ''' <summary>
    ''' ReadOnly, so it can only be assigned in a constructor; the constructor shown leaves it
    ''' False.
    ''' </summary>
    Private ReadOnly _isPanningEnabled As Boolean = False
    Private _closeRequested As Boolean
    Private _canvasFocusPending As Boolean = False
    Private _lastMousePoint As Point
    Private _canvasSize As Size
    ''' <summary>
    ''' The colour is read from My.Settings once, when the form is created. Later changes to the
    ''' setting reach this pen only if the field is given a new Pen, which is allowed because the
    ''' field is not ReadOnly.
    ''' </summary>
    Private _zoomWindowPen As New Pen(My.Settings.ColorsGUI_ZoomWindow, 2.0F)
    Private ReadOnly _labelFormat As New StringFormat()
    ''' <summary>
    ''' ReadOnly and built once from the snap colour setting, so it keeps the colour that was saved
    ''' when the form was created.
    ''' </summary>
    Private ReadOnly _snapPen As New Pen(My.Settings.ColorsGUI_SnapRectangle)
    ''' <summary>
    ''' The force, selection and brush colours are fixed to red here rather than read from settings.
    ''' </summary>
    Private ReadOnly _forcePen As New Pen(Color.Red, 2.0F)
    Private ReadOnly _forceLinePen As New Pen(Color.Red, 3.0F)
    Private ReadOnly _selectionPen As New Pen(Color.Red, 3.0F)
    Private ReadOnly _redBrush As New SolidBrush(Color.Red)
    Private ReadOnly _bottomFormat As New StringFormat()
    Private _dragStartX As Integer
    Private _dragStartY As Integer
    Private _mouseDownX As Integer
    Private _mouseDownY As Integer
    Private _hasSelectedNode As Boolean
    Private _selectedIndex As Integer
    Private _isDimensioning As Boolean = False
    Private _isZoomWindowDragging As Boolean = False
    Private _startNodeNumber As Integer
    ''' <summary>
    ''' Integer pairs such as these hold whole-number positions, while the Double pairs further down
    ''' hold fractional coordinates. Code that moves values between them has to convert and round.
    ''' </summary>
    Private _pointerScreenX As Integer
    Private _pointerScreenY As Integer
    Private _hasDimensionEnd As Boolean
    Private _canvasHovered As Boolean
    Private _anchorScreenX As Integer
    Private _anchorScreenY As Integer
    Private _dimensionEndX As Integer
    Private _dimensionEndY As Integer
    Private _anchorWorldX As Double
    Private _anchorWorldY As Double
    Private _worldCursorX As Double
    Private _worldCursorY As Double
    Private _selectedElementNumber As Integer
    Private _hasSelectedElement As Boolean
    Private _cursorValueText As String
    Private _equilibriumText As String
    Private _worldOrigin As TwoDPoint
    Private _anchorPoint As Point
    Private _forceTextPoint As TwoDPoint
    Private _equilibriumPoint As TwoDPoint
    Private _cursorPoint As Point
    Private _worldSelectionEnd As TwoDPoint
    ''' <summary>
    ''' Not ReadOnly and not initialised, so it is Nothing until some code assigns it.
    ''' </summary>
    Private _defaultStringFormat As StringFormat
    Private _tolerance As Double
    Private _positionText As String
    Private _components As IContainer
    ''' <summary>
    ''' The control references from here on are declared without WithEvents. Handles clauses
    ''' therefore cannot bind to them, and any event wiring for them must use AddHandler.
    ''' </summary>
    Private _mainMenu As MenuStrip
    Private _fileMenu As ToolStripMenuItem
    Private _editMenu As ToolStripMenuItem
    Private _viewMenu As ToolStripMenuItem
    Private _toolsMenu As ToolStripMenuItem
    Private _helpMenu As ToolStripMenuItem
    Private _fileMenuSeparator1 As ToolStripSeparator
    Private _openMenuItem As ToolStripMenuItem
    Private _fileMenuSeparator2 As ToolStripSeparator
    Private _saveMenuItem As ToolStripMenuItem
    Private _saveAsMenuItem As ToolStripMenuItem
    Private _exitMenuItem As ToolStripMenuItem
    Private _undoMenuItem As ToolStripMenuItem
    Private _redoMenuItem As ToolStripMenuItem
    Private _cutMenuItem As ToolStripMenuItem
    Private _copyMenuItem As ToolStripMenuItem
    Private _pasteMenuItem As ToolStripMenuItem
    Private _deleteMenuItem As ToolStripMenuItem
    Private _selectAllMenuItem As ToolStripMenuItem
    Private _findMenuItem As ToolStripMenuItem
    Private _editMenuSeparator As ToolStripSeparator
    Private _zoomInMenuItem As ToolStripMenuItem
    Private _zoomOutMenuItem As ToolStripMenuItem
    Private _zoomExtentsMenuItem As ToolStripMenuItem
    Private _zoomWindowMenuItem As ToolStripMenuItem
    Private _viewMenuSeparator As ToolStripSeparator
    Private _showGridMenuItem As ToolStripMenuItem
    Private _showLabelsMenuItem As ToolStripMenuItem
    Private _settingsMenuItem As ToolStripMenuItem
    Private _aboutMenuItem As ToolStripMenuItem
    Private _toolsMenuSeparator As ToolStripSeparator
    Private _registerMenuItem As ToolStripMenuItem
    Private _mainToolStrip As ToolStrip
    Private _openButton As ToolStripButton
    Private _saveButton As ToolStripButton
    Private _printButton As ToolStripButton
    Private _toolbarSeparator1 As ToolStripSeparator
    Private _zoomInButton As ToolStripButton
    Private _zoomOutButton As ToolStripButton
    Private _zoomExtentsButton As ToolStripButton
    Private _zoomWindowButton As ToolStripButton
    Private _panButton As ToolStripButton
    Private _toolbarSeparator2 As ToolStripSeparator
    Private _selectButton As ToolStripButton
    Private _moveButton As ToolStripButton
    Private _rotateButton As ToolStripButton
    Private _mirrorButton As ToolStripButton
    Private _toolbarSeparator3 As ToolStripSeparator
    Private _runAnalysisButton As ToolStripButton
    Private _stopAnalysisButton As ToolStripButton
    Private _toolbarSeparator4 As ToolStripSeparator
    Private _showResultsButton As ToolStripButton
    Private _exportResultsButton As ToolStripButton
    Private _printPreviewButton As ToolStripButton
    Private _helpButton As ToolStripButton
    Private _aboutButton As ToolStripButton
    Private _toolbarSeparator5 As ToolStripSeparator
    Private _undoToolButton As ToolStripButton
    Private _toolbarSeparator6 As ToolStripSeparator
    Private _redoToolButton As ToolStripButton
    Private _statusStrip As StatusStrip
    Private _openFileDialog As OpenFileDialog
    Private _nextPageButton As Button
    Private _previousPageButton As Button
    Private _statusSeparator As ToolStripSeparator
    Private _toolbarImages As ImageList
    Private _statusLabelMain As ToolStripStatusLabel
    Private _statusLabelCoords As ToolStripStatusLabel
    Private _coordinatesLabel As Label
    Private _statusLabelUnits As ToolStripStatusLabel
    Private _statusLabelZoom As ToolStripStatusLabel
    Private _copyButton As ToolStripButton
    Private _pasteButton As ToolStripButton
    Private _toolbarSeparator7 As ToolStripSeparator
    Private _fileRecentMenuItem As ToolStripMenuItem
    Private _okButton As Button
    Private _cancelButton As Button
    Private _applyButton As Button
    Private _statusLabelProgress As ToolStripStatusLabel
    Private _logoPictureBox As PictureBox
    Private _statusLabelSelection As ToolStripStatusLabel
    Private _errorProvider As ErrorProvider
    Private _titleLabel As Label
    Private _canvasContextMenu As ContextMenuStrip
    Private _deleteToolButton As ToolStripButton
    Private _canvasSeparator1 As ToolStripSeparator
    Private _canvasSeparator2 As ToolStripSeparator
    Private _canvasSeparator3 As ToolStripSeparator
    Private _canvasDeleteMenuItem As ToolStripMenuItem
    Private _canvasSeparator4 As ToolStripSeparator
    Private _helpProvider As HelpProvider
    Private _treeContextMenu As ContextMenuStrip
    Private _treeExpandMenuItem As ToolStripMenuItem
    Private _treeCollapseMenuItem As ToolStripMenuItem
    Private _treeRenameMenuItem As ToolStripMenuItem
    Private _treeDeleteMenuItem As ToolStripMenuItem
    Private _treeRefreshMenuItem As ToolStripMenuItem
    Private _treeSeparator1 As ToolStripSeparator
    Private _treeSeparator2 As ToolStripSeparator
    Private _treeMoveUpMenuItem As ToolStripMenuItem
    Private _treeMoveDownMenuItem As ToolStripMenuItem
    Private _treeSeparator3 As ToolStripSeparator
    Private _toolTip As ToolTip
    Private _exportMenuItem As ToolStripMenuItem
    Private _exportButton As Button
    Private _printToolButton As ToolStripButton
    Private _printMenuItem As ToolStripMenuItem
    Private _mainSplitContainer As SplitContainer
    Private _panelToggleButton As Button
    Private _resetButton As Button
    Private _gridSettingsGroup As GroupBox
    Private _gridVisibleCheck As CheckBox
    Private _gridSnapCheck As CheckBox
    Private _gridSpacingTextBox As TextBox
    Private _gridSpacingLabel As Label
    Private _labelSettingsGroup As GroupBox
    Private _labelVisibleCheck As CheckBox
    Private _labelBoldCheck As CheckBox
    Private _labelSizeTextBox As TextBox
    Private _labelSizeLabel As Label
    Private _settingsTabControl As TabControl
    Private _displayTabPage As TabPage
    Private _displayResetButton As Button
    Private _displayApplyButton As Button
    Private _unitsTabPage As TabPage
    Private _metricUnitsRadio As RadioButton
    Private _imperialUnitsRadio As RadioButton
    Private _unitsResetButton As Button
    Private _unitsApplyButton As Button
    Private _displayOptionsGroup As GroupBox
    Private _showNodesCheck As CheckBox
    Private _showElementsCheck As CheckBox
    Private _showSupportsCheck As CheckBox
    Private _showLoadsCheck As CheckBox
    Private _showDimensionsCheck As CheckBox
    Private _showLegendCheck As CheckBox
    Private _colorOptionsGroup As GroupBox
    Private _colorByStressCheck As CheckBox
    Private _colorByDisplacementCheck As CheckBox
    Private _colorByStrainCheck As CheckBox
    Private _colorByTempCheck As CheckBox
    Private _colorByForceCheck As CheckBox
    Private _colorByMomentCheck As CheckBox
    Private _colorByMaterialCheck As CheckBox
    Private _lineOptionsGroup As GroupBox
    Private _showLineNumbersCheck As CheckBox
    Private _showLineWeightsCheck As CheckBox
    Private _showCenterlinesCheck As CheckBox
    Private _dashedLinesCheck As CheckBox
    Private _showHiddenLinesCheck As CheckBox
    Private _antialiasLinesCheck As CheckBox
    Private _colorsTabPage As TabPage
    Private _colorsResetButton As Button
    Private _colorsApplyButton As Button
    Private _backgroundColorGroup As GroupBox
    Private _backgroundColorPreview As PictureBox
    Private _paperDetailLabel As Label
    Private _dimensionIconLabel As Label
    Private _helpMenuSeparator As ToolStripSeparator
    Private _helpContentsMenuItem As ToolStripMenuItem
    Private _helpIndexMenuItem As ToolStripMenuItem
    Private _helpSearchMenuItem As ToolStripMenuItem
    Private _helpTutorialMenuItem As ToolStripMenuItem
    Private _helpExamplesMenuItem As ToolStripMenuItem
    Private _helpFaqMenuItem As ToolStripMenuItem
    Private _helpSupportMenuItem As ToolStripMenuItem
    Private _helpUpdateMenuItem As ToolStripMenuItem
    Private _helpLicenseMenuItem As ToolStripMenuItem
    Private _helpPrivacyMenuItem As ToolStripMenuItem
    Private _helpFeedbackMenuItem As ToolStripMenuItem
    Private _helpWebsiteMenuItem As ToolStripMenuItem
    Private _helpForumMenuItem As ToolStripMenuItem
    Private _helpReleaseNotesMenuItem As ToolStripMenuItem
    Private _helpCheckUpdatesMenuItem As ToolStripMenuItem
    Private _menuImages As ImageList
    Private _autoRefreshCheck As CheckBox
    Private _viewToolbarMenuItem As ToolStripMenuItem
    Private _viewStatusBarMenuItem As ToolStripMenuItem
    Private _showRulersCheck As CheckBox
    Private _showAxesCheck As CheckBox
    Private _showOriginCheck As CheckBox
    Private _originLabel As Label
    Private _showScaleCheck As CheckBox
    Private _showNorthArrowCheck As CheckBox
    Private _showBoundingBoxCheck As CheckBox
    Private _showMarkersCheck As CheckBox
    Private _showCursorCheck As CheckBox
    Private _showTitleCheck As CheckBox
    Private _titleTextBox As TextBox
    Private _titleCaptionLabel As Label
    Private _fullScreenMenuItem As ToolStripMenuItem
    Private _statusLabelPage As ToolStripStatusLabel
    Private _statusLabelModel As ToolStripStatusLabel
    Private _verboseCheckBox As CheckBox

    Public Sub New()
        ' Raised before InitializeComponent so that the flag is already set while controls are
        ' created and their initial values are set.
        DoNotUpdateSettingsFromControls = True
        InitializeComponent()
        ' Copies saved settings into the freshly built controls. It must run after
        ' InitializeComponent, because the controls do not exist before it.
        ApplySettingsToControls(0)
        ' Lowered only once the controls hold the saved values, so later changes count as user
        ' edits.
        DoNotUpdateSettingsFromControls = False
        ' The welcome text is two looked-up pieces with the assembly title between them, shown in
        ' LblMessages.
        AnalysisController.ShowMessage(LblMessages, ResourceStrings.Lookup(-418971454) & My.Application.Info.Title & ResourceStrings.Lookup(-418971491), AnalysisController.MessageKind.Welcome, 10.0F)
        ' ProgramTitle is built once, from the assembly title plus a looked-up suffix.
        AppState.ProgramTitle = My.Application.Info.Title & ResourceStrings.Lookup(-418971296)
    End Sub

#Region "Launching Functions"
    ''' <summary>
    ''' Upgrades the saved settings from a previous version of the program when required and applies them to the controls.
    ''' </summary>
    Public Sub UpgradeMySetings()
        ' The flag is stored with the settings themselves, so the upgrade runs once per install
        ' until it is cleared below.
        If My.Settings.App_MustUpgradeSettings Then
            ' My.Settings.Upgrade copies the values saved by the previous version of the
            ' application into the current settings.
            My.Settings.Upgrade()
            ' Cleared and saved straight away so the next launch does not copy the old values
            ' again over newer ones.
            My.Settings.App_MustUpgradeSettings = False
            My.Settings.Save()
            ' The constructor has already filled the controls from the pre-upgrade values, so they
            ' are refilled here from the upgraded ones. This call is not wrapped in
            ' DoNotUpdateSettingsFromControls.
            ApplySettingsToControls(0)
        End If
    End Sub
    ''' <summary>
    ''' Reads the registration name from My.Settings on each call, so the greeting uses whatever
    ''' name is saved at that moment.
    ''' </summary>
    Public Sub ShowRegistrationWelcome()
        'Show Welcome message with the registration name
        AnalysisController.ShowMessage(LblMessages, ResourceStrings.Lookup(-418971308) & My.Settings.Registration_RegistrationName, AnalysisController.MessageKind.Welcome, 6.0F)
    End Sub
    ''' <summary>
    ''' Hides the splash screen
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub HideSplashScreen()
        ' SplashScreen is Nothing when the application has no splash screen, and then this method
        ' does nothing.
        If My.Application.SplashScreen IsNot Nothing Then
            ' The delegate binds Dispose to the splash form instance that exists at this moment.
            Dim method As New DisposeCallback(AddressOf My.Application.SplashScreen.Dispose)
            ' Invoke runs Dispose on the thread that owns the splash form and waits for it to
            ' finish. The splash screen of the Visual Basic application framework runs on its own
            ' thread, and a form must be disposed on its owning thread.
            My.Application.SplashScreen.Invoke(method)
        End If
    End Sub
#End Region

#Region "Display Helpers"
    ''' <summary>
    ''' Sets the appropriate enable propability of the necessary toolstrip items depending on the current state of the software
    ''' </summary>
    Public Sub SetToolStripItems()
        ' OrElse stops at the first zero. A model with 2 materials and 0 sections still disables
        ' both add commands, because nodes and members need at least one of each. Only the node
        ' command gets an explanatory tooltip; the members command keeps its current tooltip.
        If ModelAndAnalysis.CurrentModel.NumMATERIALS = 0 OrElse ModelAndAnalysis.CurrentModel.NumSECTIONS = 0 Then
            Me.cmdAddNodes.Enabled = False
            Me.cmdAddNodes.ToolTipText = ResourceStrings.Lookup(-418971338)
            Me.cmdAddMembers.Enabled = False
        Else
            Me.cmdAddNodes.Enabled = True
            Me.cmdAddNodes.ToolTipText = ResourceStrings.Lookup(-418944933)
            Me.cmdAddMembers.Enabled = True
        End If
        ' Supports, joint loads, node deactivation and node modification all need at least one
        ' node. With NodeCount() = 0, all four are disabled and two of them get tooltips that
        ' explain why.
        If ModelAndAnalysis.CurrentModel.NodeCount() = 0 Then
            Me.cmdAddSupports.Enabled = False
            Me.cmdAddSupports.ToolTipText = ResourceStrings.Lookup(-418971173)
            Me.cmdDeActivateNode.Enabled = False
            Me.cmdAddJointLoads.Enabled = False
            Me.cmdModifyNodes.Enabled = False
            Me.cmdAddJointLoads.ToolTipText = ResourceStrings.Lookup(-418971249)
        Else
            Me.cmdAddSupports.Enabled = True
            Me.cmdDeActivateNode.Enabled = True
            Me.cmdAddSupports.ToolTipText = ResourceStrings.Lookup(-418971070)
            Me.cmdAddJointLoads.Enabled = True
            Me.cmdModifyNodes.Enabled = True
            Me.cmdAddJointLoads.ToolTipText = ResourceStrings.Lookup(-418971092)
        End If
        ' Member loads and member activation need at least one element. The tooltip is switched
        ' only on the member-load command.
        If ModelAndAnalysis.CurrentModel.NumELEMENTS = 0 Then
            Me.cmdAddMemberLoads.Enabled = False
            Me.cmdActivateMembers.Enabled = False
            Me.cmdAddMemberLoads.ToolTipText = ResourceStrings.Lookup(-418971116)
        Else
            Me.cmdAddMemberLoads.Enabled = True
            Me.cmdActivateMembers.Enabled = True
            Me.cmdAddMemberLoads.ToolTipText = ResourceStrings.Lookup(-418947368)
        End If

        ' Every result command below follows CurrentModel.Analyzed directly. So does the save
        ' colour-bar button and the results-table menu item. They are
        ' refreshed only when SetToolStripItems runs, so it must be called again after the model
        ' or its analysis state changes.
        Me.cmdComputeAndShowreactions.Enabled = ModelAndAnalysis.CurrentModel.Analyzed
        Me.cmdAnalysisSummary.Enabled = ModelAndAnalysis.CurrentModel.Analyzed
        Me.cmdLoadCombinationsAnalysisSummary.Enabled = ModelAndAnalysis.CurrentModel.Analyzed
        Me.cmdEndShearsAllLoads.Enabled = ModelAndAnalysis.CurrentModel.Analyzed
        Me.cmdEndBMsAllLoads.Enabled = ModelAndAnalysis.CurrentModel.Analyzed
        Me.cmdPrintJRA.Enabled = ModelAndAnalysis.CurrentModel.Analyzed
        BtnColorBar.Enabled = ModelAndAnalysis.CurrentModel.Analyzed
        Me.cmdShowDispatSelectedNodeMonitor.Enabled = ModelAndAnalysis.CurrentModel.Analyzed
        Me.cmdPrintJDR.Enabled = ModelAndAnalysis.CurrentModel.Analyzed
        Me.cmdPrintMPZM.Enabled = ModelAndAnalysis.CurrentModel.Analyzed
        Me.cmdPrintStabilityAnalysisSummary.Enabled = ModelAndAnalysis.CurrentModel.Analyzed
        Me.cmdEndStressesAllLoads.Enabled = ModelAndAnalysis.CurrentModel.Analyzed
        Me.cmdResultsExtra.Enabled = ModelAndAnalysis.CurrentModel.Analyzed
        MnuResultsTable.Enabled = ModelAndAnalysis.CurrentModel.Analyzed
        ' Only seven of the result commands above have their tooltips switched by the analysis
        ' state. The others keep their tooltips whatever the state.
        If Not ModelAndAnalysis.CurrentModel.Analyzed Then
            Me.cmdComputeAndShowreactions.ToolTipText = ResourceStrings.Lookup(-418970937)
            Me.cmdAnalysisSummary.ToolTipText = ResourceStrings.Lookup(-418970758)
            Me.cmdLoadCombinationsAnalysisSummary.ToolTipText = ResourceStrings.Lookup(-418970835)
            Me.cmdEndShearsAllLoads.ToolTipText = ResourceStrings.Lookup(-418970653)
            Me.cmdEndBMsAllLoads.ToolTipText = ResourceStrings.Lookup(-418970722)
            Me.cmdPrintJRA.ToolTipText = ResourceStrings.Lookup(-418968489)
            BtnColorBar.ToolTipText = ResourceStrings.Lookup(-418968561)
        Else
            Me.cmdComputeAndShowreactions.ToolTipText = ResourceStrings.Lookup(-418968382)
            Me.cmdAnalysisSummary.ToolTipText = ResourceStrings.Lookup(-418968412)
            Me.cmdLoadCombinationsAnalysisSummary.ToolTipText = ResourceStrings.Lookup(-418968434)
            Me.cmdEndShearsAllLoads.ToolTipText = ResourceStrings.Lookup(-418968205)
            Me.cmdEndBMsAllLoads.ToolTipText = ResourceStrings.Lookup(-418954380)
            Me.cmdPrintJRA.ToolTipText = ResourceStrings.Lookup(-418968227)
            BtnColorBar.ToolTipText = ResourceStrings.Lookup(-418968252)
        End If
        ' LoadCaseCount is used here as a position in LoadCaseList rather than as a total.
        ' Position 0 disables Previous, and any later position enables it.
        If AppState.LoadCaseCount >= 1 Then
            Me.cmdPreviousLoadCase.Enabled = True
        Else
            Me.cmdPreviousLoadCase.Enabled = False
        End If
        ' With a LoadCaseList of length 3, Next is enabled at positions 0 and 1 and disabled at
        ' position 2, the last entry.
        If AppState.LoadCaseCount < AppState.LoadCaseList.Length - 1 Then
            Me.cmdNextLoadCase.Enabled = True
        Else
            Me.cmdNextLoadCase.Enabled = False
        End If
        ' Undo needs an earlier step of the model history, and redo a later one.
        BtnUndo.Enabled = AppState.HistoryIndex >= 1
        ' With a History of length 4, HistoryIndex 3 disables redo, and HistoryIndex 0 disables
        ' undo while leaving redo enabled.
        BtnRedo.Enabled = AppState.HistoryIndex < AppState.History.Length - 1
    End Sub
    ''' <summary>
    ''' Shows a notice in the lite version of the software. Calls to it are only compiled into the lite version.
    ''' </summary>
    <System.Diagnostics.Conditional("IsLiteVersion")>
    Private Sub ShowLiteNotice()
        ' The same looked-up string is passed as both the message text and the caption.
        MessageBox.Show(ResourceStrings.Lookup(-418968274), ResourceStrings.Lookup(-418968274), MessageBoxButtons.OK)
    End Sub
#End Region

End Class
