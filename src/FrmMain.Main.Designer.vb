Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    ' The main window: menu strip, tool strip and status strip, and a split container with the
    ' drawing (Panel1, with the movable info panel over it) and the side panel (Panel2: message
    ' label, diagram scale buttons, the settings tabs and the message log). Panel2 is the panel
    ' that ToggleSecondaryPanel and RefreshPanelToggleButton show and hide.

    Private components As System.ComponentModel.IContainer

    Friend WithEvents MenuStripMain As System.Windows.Forms.MenuStrip
    Friend WithEvents MnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuFileNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuFileOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuFileImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuFileSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuFileSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuFileSaveImage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuFileExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuEditCopyImage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuEditAssignProperties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuEditCleanModel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuEditDeleteAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuViewZoomIn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuViewZoomOut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuViewZoomExtents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuShowAxes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuShowGrid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuSnapMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuSnapToNode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuViewPreviousView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuViewRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuViewLeftPanel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuViewMessages As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuResults As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuResultsAnalyse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuResultsTable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuResultsColorBar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuHelpContents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuHelpExamples As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuHelpWebsite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuHelpRegister As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents ToolStripMain As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnUndo As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnRedo As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnZoomIn As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnZoomOut As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnZoomExtents As System.Windows.Forms.ToolStripButton
    Friend WithEvents BTTOOL_UNDO As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnSelect As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnAddNode As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdAddMembers As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnAddSupport As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdAddNodes As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdAddSupports As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdAddMemberLoads As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnViewModel As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdComputeAndShowreactions As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdAnalysisSummary As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdLoadCombinationsAnalysisSummary As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdEndShearsAllLoads As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdEndBMsAllLoads As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdPrintJRA As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnColorBar As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnShowHideLeftPanel As System.Windows.Forms.ToolStripButton
    ' Commands of features this version does not have (node/member activation, joint loads as a
    ' table, node changes, result monitors, stability, stresses, load cases). SetToolStripItems
    ' keeps their Enabled state up to date; they are not shown.
    Friend WithEvents cmdDeActivateNode As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdAddJointLoads As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdModifyNodes As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdActivateMembers As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdShowDispatSelectedNodeMonitor As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdPrintJDR As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdPrintMPZM As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdPrintStabilityAnalysisSummary As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdEndStressesAllLoads As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdResultsExtra As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdPreviousLoadCase As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdNextLoadCase As System.Windows.Forms.ToolStripButton

    Friend WithEvents StatusStripMain As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LblUnits As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LblDefaultMaterial As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LblDefaultSection As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LblAxes As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LblGrid As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LblSnapMode As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LblSnapToNode As System.Windows.Forms.ToolStripStatusLabel

    Friend WithEvents SplitMain As System.Windows.Forms.SplitContainer
    Friend WithEvents PbxDrawing As System.Windows.Forms.PictureBox
    Friend WithEvents PnlInfo As System.Windows.Forms.Panel
    Friend WithEvents LblInfoTitle As System.Windows.Forms.Label
    Friend WithEvents LblInfoCaptions As System.Windows.Forms.Label
    Friend WithEvents LblInfoValues As System.Windows.Forms.Label
    Friend WithEvents CmsInfoPanel As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MnuInfoPanelHide As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LblMessages As System.Windows.Forms.Label
    Friend WithEvents PnlScale As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents BtnScaleDown As System.Windows.Forms.Button
    Friend WithEvents BtnScaleUp As System.Windows.Forms.Button
    Friend WithEvents TabSettings As System.Windows.Forms.TabControl
    Friend WithEvents MessageLog As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents SupportImageList As System.Windows.Forms.ImageList

    ' Canvas menu in the zoom, select and window-zoom modes.
    Friend WithEvents CMSPaintCanvas As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MnuCtxZoomIn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCtxZoomOut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCtxZoomExtents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCtxCopyImage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCtxSaveImage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCtxSave As System.Windows.Forms.ToolStripMenuItem
    ' Canvas menu in the drawing mode, for the node and the element under the cursor.
    Friend WithEvents CMSPaintCanvasWhileDrawingLines As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MnuCtxNodeProperties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NodeMove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NodeCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NodeRotate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NodeDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SupportEditSupport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SupportDeleteSupport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCtxNodalLoad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCtxClearNodalLoad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCtxElementProperties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BarMove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BarCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BarRotate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BarDivide As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BarDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCtxFlipElement As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Hinge_Release_Displacement As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Hinge_Release_Displacement2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCtxElementalLoad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCtxClearElementalLoad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NumberingChange As System.Windows.Forms.ToolStripMenuItem

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))

        Me.MenuStripMain = New System.Windows.Forms.MenuStrip()
        Me.MnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuFileImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuFileSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuFileSaveImage = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuEditCopyImage = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuEditAssignProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuEditCleanModel = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuEditDeleteAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuViewZoomIn = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuViewZoomOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuViewZoomExtents = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuShowAxes = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuShowGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuSnapMode = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuSnapToNode = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuViewPreviousView = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuViewRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me._zoomWindowMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._aboutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuViewLeftPanel = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuViewMessages = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuResults = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuResultsAnalyse = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuResultsTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuResultsColorBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuHelpContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuHelpExamples = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuHelpWebsite = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuHelpRegister = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMain = New System.Windows.Forms.ToolStrip()
        Me.BtnNew = New System.Windows.Forms.ToolStripButton()
        Me.BtnOpen = New System.Windows.Forms.ToolStripButton()
        Me.BtnSave = New System.Windows.Forms.ToolStripButton()
        Me.BtnUndo = New System.Windows.Forms.ToolStripButton()
        Me.BtnRedo = New System.Windows.Forms.ToolStripButton()
        Me.BtnZoomIn = New System.Windows.Forms.ToolStripButton()
        Me.BtnZoomOut = New System.Windows.Forms.ToolStripButton()
        Me.BtnZoomExtents = New System.Windows.Forms.ToolStripButton()
        Me.BTTOOL_UNDO = New System.Windows.Forms.ToolStripButton()
        Me._zoomWindowButton = New System.Windows.Forms.ToolStripButton()
        Me._panButton = New System.Windows.Forms.ToolStripButton()
        Me._runAnalysisButton = New System.Windows.Forms.ToolStripButton()
        Me.BtnSelect = New System.Windows.Forms.ToolStripButton()
        Me.BtnAddNode = New System.Windows.Forms.ToolStripButton()
        Me.cmdAddMembers = New System.Windows.Forms.ToolStripButton()
        Me.BtnAddSupport = New System.Windows.Forms.ToolStripButton()
        Me.cmdAddNodes = New System.Windows.Forms.ToolStripButton()
        Me.cmdAddSupports = New System.Windows.Forms.ToolStripButton()
        Me.cmdAddMemberLoads = New System.Windows.Forms.ToolStripButton()
        Me.BtnViewModel = New System.Windows.Forms.ToolStripButton()
        Me.cmdComputeAndShowreactions = New System.Windows.Forms.ToolStripButton()
        Me.cmdAnalysisSummary = New System.Windows.Forms.ToolStripButton()
        Me.cmdLoadCombinationsAnalysisSummary = New System.Windows.Forms.ToolStripButton()
        Me.cmdEndShearsAllLoads = New System.Windows.Forms.ToolStripButton()
        Me.cmdEndBMsAllLoads = New System.Windows.Forms.ToolStripButton()
        Me.cmdPrintJRA = New System.Windows.Forms.ToolStripButton()
        Me.BtnColorBar = New System.Windows.Forms.ToolStripButton()
        Me.BtnShowHideLeftPanel = New System.Windows.Forms.ToolStripButton()
        Me.cmdDeActivateNode = New System.Windows.Forms.ToolStripButton()
        Me.cmdAddJointLoads = New System.Windows.Forms.ToolStripButton()
        Me.cmdModifyNodes = New System.Windows.Forms.ToolStripButton()
        Me.cmdActivateMembers = New System.Windows.Forms.ToolStripButton()
        Me.cmdShowDispatSelectedNodeMonitor = New System.Windows.Forms.ToolStripButton()
        Me.cmdPrintJDR = New System.Windows.Forms.ToolStripButton()
        Me.cmdPrintMPZM = New System.Windows.Forms.ToolStripButton()
        Me.cmdPrintStabilityAnalysisSummary = New System.Windows.Forms.ToolStripButton()
        Me.cmdEndStressesAllLoads = New System.Windows.Forms.ToolStripButton()
        Me.cmdResultsExtra = New System.Windows.Forms.ToolStripButton()
        Me.cmdPreviousLoadCase = New System.Windows.Forms.ToolStripButton()
        Me.cmdNextLoadCase = New System.Windows.Forms.ToolStripButton()
        Me.StatusStripMain = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblUnits = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblDefaultMaterial = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblDefaultSection = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblAxes = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblGrid = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblSnapMode = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblSnapToNode = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SplitMain = New System.Windows.Forms.SplitContainer()
        Me.PbxDrawing = New System.Windows.Forms.PictureBox()
        Me.PnlInfo = New System.Windows.Forms.Panel()
        Me.LblInfoTitle = New System.Windows.Forms.Label()
        Me.LblInfoCaptions = New System.Windows.Forms.Label()
        Me.LblInfoValues = New System.Windows.Forms.Label()
        Me.CmsInfoPanel = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MnuInfoPanelHide = New System.Windows.Forms.ToolStripMenuItem()
        Me.LblMessages = New System.Windows.Forms.Label()
        Me.PnlScale = New System.Windows.Forms.FlowLayoutPanel()
        Me.BtnScaleDown = New System.Windows.Forms.Button()
        Me.BtnScaleUp = New System.Windows.Forms.Button()
        Me.TabSettings = New System.Windows.Forms.TabControl()
        Me.MessageLog = New System.Windows.Forms.TextBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SupportImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.CMSPaintCanvas = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MnuCtxZoomIn = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuCtxZoomOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuCtxZoomExtents = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuCtxCopyImage = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuCtxSaveImage = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuCtxSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMSPaintCanvasWhileDrawingLines = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MnuCtxNodeProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.NodeMove = New System.Windows.Forms.ToolStripMenuItem()
        Me.NodeCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.NodeRotate = New System.Windows.Forms.ToolStripMenuItem()
        Me.NodeDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupportEditSupport = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupportDeleteSupport = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuCtxNodalLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuCtxClearNodalLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuCtxElementProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.BarMove = New System.Windows.Forms.ToolStripMenuItem()
        Me.BarCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.BarRotate = New System.Windows.Forms.ToolStripMenuItem()
        Me.BarDivide = New System.Windows.Forms.ToolStripMenuItem()
        Me.BarDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuCtxFlipElement = New System.Windows.Forms.ToolStripMenuItem()
        Me.Hinge_Release_Displacement = New System.Windows.Forms.ToolStripMenuItem()
        Me.Hinge_Release_Displacement2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuCtxElementalLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuCtxClearElementalLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me.NumberingChange = New System.Windows.Forms.ToolStripMenuItem()

        Me.MenuStripMain.SuspendLayout()
        Me.ToolStripMain.SuspendLayout()
        Me.StatusStripMain.SuspendLayout()
        Me.SplitMain.Panel1.SuspendLayout()
        Me.SplitMain.Panel2.SuspendLayout()
        Me.SplitMain.SuspendLayout()
        CType(Me.PbxDrawing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlInfo.SuspendLayout()
        Me.PnlScale.SuspendLayout()
        Me.CmsInfoPanel.SuspendLayout()
        Me.CMSPaintCanvas.SuspendLayout()
        Me.CMSPaintCanvasWhileDrawingLines.SuspendLayout()
        Me.SuspendLayout()

        '
        'ImageList1: the two images of the side-panel button (0 while the panel is hidden, 1 while shown)
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'SupportImageList: support icons 1 to 8 and spring icons 9 to 11, each 71 x 71 (ViewRenderer reads Images(icon - 1))
        '
        Me.SupportImageList.ImageStream = CType(resources.GetObject("SupportImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.SupportImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.SupportImageList.Images.SetKeyName(0, "")
        Me.SupportImageList.Images.SetKeyName(1, "")
        Me.SupportImageList.Images.SetKeyName(2, "")
        Me.SupportImageList.Images.SetKeyName(3, "")
        Me.SupportImageList.Images.SetKeyName(4, "")
        Me.SupportImageList.Images.SetKeyName(5, "")
        Me.SupportImageList.Images.SetKeyName(6, "")
        Me.SupportImageList.Images.SetKeyName(7, "")
        Me.SupportImageList.Images.SetKeyName(8, "")
        Me.SupportImageList.Images.SetKeyName(9, "")
        Me.SupportImageList.Images.SetKeyName(10, "")

        '
        'MenuStripMain
        '
        Me.MenuStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuFile, Me.MnuEdit, Me.MnuView, Me.MnuResults, Me.MnuHelp})
        Me.MenuStripMain.Location = New System.Drawing.Point(0, 0)
        Me.MenuStripMain.Name = "MenuStripMain"
        Me.MenuStripMain.Size = New System.Drawing.Size(1000, 24)
        Me.MenuStripMain.TabIndex = 0
        Me.MnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuFileNew, Me.MnuFileOpen, Me.MnuFileImport, New System.Windows.Forms.ToolStripSeparator(), Me.MnuFileSave, Me.MnuFileSaveAs, Me.MnuFileSaveImage, New System.Windows.Forms.ToolStripSeparator(), Me.MnuFileExit})
        Me.MnuFile.Name = "MnuFile"
        Me.MnuFile.Text = "&File"
        Me.MnuFileNew.Name = "MnuFileNew"
        Me.MnuFileNew.Text = "&New"
        Me.MnuFileOpen.Name = "MnuFileOpen"
        Me.MnuFileOpen.Text = "&Open..."
        Me.MnuFileImport.Name = "MnuFileImport"
        Me.MnuFileImport.Text = "&Import materials and sections..."
        Me.MnuFileSave.Name = "MnuFileSave"
        Me.MnuFileSave.Text = "&Save"
        Me.MnuFileSaveAs.Name = "MnuFileSaveAs"
        Me.MnuFileSaveAs.Text = "Save &As..."
        Me.MnuFileSaveImage.Name = "MnuFileSaveImage"
        Me.MnuFileSaveImage.Text = "Save &image..."
        Me.MnuFileExit.Name = "MnuFileExit"
        Me.MnuFileExit.Text = "E&xit"
        Me.MnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuEditCopyImage, New System.Windows.Forms.ToolStripSeparator(), Me.MnuEditAssignProperties, Me.MnuEditCleanModel, Me.MnuEditDeleteAll})
        Me.MnuEdit.Name = "MnuEdit"
        Me.MnuEdit.Text = "&Edit"
        Me.MnuEditCopyImage.Name = "MnuEditCopyImage"
        Me.MnuEditCopyImage.Text = "&Copy image"
        Me.MnuEditAssignProperties.Name = "MnuEditAssignProperties"
        Me.MnuEditAssignProperties.Text = "&Assign properties..."
        Me.MnuEditCleanModel.Name = "MnuEditCleanModel"
        Me.MnuEditCleanModel.Text = "C&lean model and analyse"
        Me.MnuEditDeleteAll.Name = "MnuEditDeleteAll"
        Me.MnuEditDeleteAll.Text = "&Delete all"
        Me.MnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuViewZoomIn, Me.MnuViewZoomOut, Me.MnuViewZoomExtents, Me._zoomWindowMenuItem, Me.MnuViewPreviousView, Me.MnuViewRefresh, New System.Windows.Forms.ToolStripSeparator(), Me.MnuShowAxes, Me.MnuShowGrid, Me.MnuSnapMode, Me.MnuSnapToNode, New System.Windows.Forms.ToolStripSeparator(), Me.MnuViewLeftPanel, Me.MnuViewMessages})
        Me.MnuView.Name = "MnuView"
        Me.MnuView.Text = "&View"
        Me.MnuViewZoomIn.Name = "MnuViewZoomIn"
        Me.MnuViewZoomIn.Text = "Zoom &in"
        Me.MnuViewZoomOut.Name = "MnuViewZoomOut"
        Me.MnuViewZoomOut.Text = "Zoom &out"
        Me.MnuViewZoomExtents.Name = "MnuViewZoomExtents"
        Me.MnuViewZoomExtents.Text = "Zoom &extents"
        Me._zoomWindowMenuItem.Name = "MnuViewZoomWindow"
        Me._zoomWindowMenuItem.Text = "Zoom &window"
        Me.MnuViewPreviousView.Name = "MnuViewPreviousView"
        Me.MnuViewPreviousView.Text = "&Previous view"
        Me.MnuViewRefresh.Name = "MnuViewRefresh"
        Me.MnuViewRefresh.Text = "Re&fresh"
        Me.MnuViewRefresh.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.MnuShowAxes.Name = "MnuShowAxes"
        Me.MnuShowAxes.Text = "Show a&xes"
        Me.MnuShowGrid.Name = "MnuShowGrid"
        Me.MnuShowGrid.Text = "Show &grid"
        Me.MnuSnapMode.Name = "MnuSnapMode"
        Me.MnuSnapMode.Text = "Snap to g&rid"
        Me.MnuSnapToNode.Name = "MnuSnapToNode"
        Me.MnuSnapToNode.Text = "Snap to &node"
        Me.MnuViewLeftPanel.Name = "MnuViewLeftPanel"
        Me.MnuViewLeftPanel.Text = "Side &panel"
        Me.MnuViewMessages.Name = "MnuViewMessages"
        Me.MnuViewMessages.Text = "&Messages..."
        Me.MnuResults.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuResultsAnalyse, New System.Windows.Forms.ToolStripSeparator(), Me.MnuResultsTable, Me.MnuResultsColorBar})
        Me.MnuResults.Name = "MnuResults"
        Me.MnuResults.Text = "&Results"
        Me.MnuResultsAnalyse.Name = "MnuResultsAnalyse"
        Me.MnuResultsAnalyse.Text = "&Analyse"
        Me.MnuResultsTable.Name = "MnuResultsTable"
        Me.MnuResultsTable.Text = "Results &tables..."
        Me.MnuResultsColorBar.Name = "MnuResultsColorBar"
        Me.MnuResultsColorBar.Text = "&Colour bar..."
        Me.MnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuHelpContents, Me.MnuHelpExamples, Me.MnuHelpWebsite, New System.Windows.Forms.ToolStripSeparator(), Me.MnuHelpRegister, Me._aboutMenuItem})
        Me.MnuHelp.Name = "MnuHelp"
        Me.MnuHelp.Text = "&Help"
        Me.MnuHelpContents.Name = "MnuHelpContents"
        Me.MnuHelpContents.Text = "&Contents"
        Me.MnuHelpExamples.Name = "MnuHelpExamples"
        Me.MnuHelpExamples.Text = "Open an &example..."
        Me.MnuHelpWebsite.Name = "MnuHelpWebsite"
        Me.MnuHelpWebsite.Text = "&Website"
        Me.MnuHelpRegister.Name = "MnuHelpRegister"
        Me.MnuHelpRegister.Text = "&Registration..."
        Me._aboutMenuItem.Name = "MnuHelpAbout"
        Me._aboutMenuItem.Text = "&About..."

        '
        'ToolStripMain
        '
        Me.ToolStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnNew, Me.BtnOpen, Me.BtnSave, New System.Windows.Forms.ToolStripSeparator(), Me.BtnUndo, Me.BtnRedo, New System.Windows.Forms.ToolStripSeparator(), Me.BtnZoomIn, Me.BtnZoomOut, Me.BtnZoomExtents, Me._zoomWindowButton, Me._panButton, Me.BTTOOL_UNDO, Me.BtnSelect, New System.Windows.Forms.ToolStripSeparator(), Me.BtnAddNode, Me.cmdAddMembers, Me.BtnAddSupport, New System.Windows.Forms.ToolStripSeparator(), Me.cmdAddNodes, Me.cmdAddSupports, Me.cmdAddMemberLoads, New System.Windows.Forms.ToolStripSeparator(), Me._runAnalysisButton, Me.BtnViewModel, Me.cmdComputeAndShowreactions, Me.cmdAnalysisSummary, Me.cmdLoadCombinationsAnalysisSummary, Me.cmdEndShearsAllLoads, Me.cmdEndBMsAllLoads, Me.cmdPrintJRA, Me.BtnColorBar, New System.Windows.Forms.ToolStripSeparator(), Me.BtnShowHideLeftPanel, Me.cmdDeActivateNode, Me.cmdAddJointLoads, Me.cmdModifyNodes, Me.cmdActivateMembers, Me.cmdShowDispatSelectedNodeMonitor, Me.cmdPrintJDR, Me.cmdPrintMPZM, Me.cmdPrintStabilityAnalysisSummary, Me.cmdEndStressesAllLoads, Me.cmdResultsExtra, Me.cmdPreviousLoadCase, Me.cmdNextLoadCase})
        Me.ToolStripMain.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStripMain.Location = New System.Drawing.Point(0, 24)
        Me.ToolStripMain.Name = "ToolStripMain"
        Me.ToolStripMain.Size = New System.Drawing.Size(1000, 25)
        Me.ToolStripMain.TabIndex = 1
        SetToolButton(Me.BtnNew, "BtnNew", "New")
        SetToolButton(Me.BtnOpen, "BtnOpen", "Open")
        SetToolButton(Me.BtnSave, "BtnSave", "Save")
        SetToolButton(Me.BtnUndo, "BtnUndo", "Undo")
        SetToolButton(Me.BtnRedo, "BtnRedo", "Redo")
        SetToolButton(Me.BtnZoomIn, "BtnZoomIn", "Zoom in")
        SetToolButton(Me.BtnZoomOut, "BtnZoomOut", "Zoom out")
        SetToolButton(Me.BtnZoomExtents, "BtnZoomExtents", "Extents")
        SetToolButton(Me._zoomWindowButton, "BtnZoomWindow", "Window")
        SetToolButton(Me._panButton, "BtnPan", "Pan")
        SetToolButton(Me.BTTOOL_UNDO, "BTTOOL_UNDO", "Previous view")
        Me.BTTOOL_UNDO.Enabled = False
        SetToolButton(Me.BtnSelect, "BtnSelect", "Select")
        SetToolButton(Me.BtnAddNode, "BtnAddNode", "Node")
        SetToolButton(Me.cmdAddMembers, "cmdAddMembers", "Element")
        SetToolButton(Me.BtnAddSupport, "BtnAddSupport", "Support")
        SetToolButton(Me.cmdAddNodes, "cmdAddNodes", "Elements...")
        SetToolButton(Me.cmdAddSupports, "cmdAddSupports", "Supports...")
        SetToolButton(Me.cmdAddMemberLoads, "cmdAddMemberLoads", "Loads...")
        SetToolButton(Me._runAnalysisButton, "BtnAnalyse", "Analyse")
        SetToolButton(Me.BtnViewModel, "BtnViewModel", "Model")
        SetToolButton(Me.cmdComputeAndShowreactions, "cmdComputeAndShowreactions", "N")
        SetToolButton(Me.cmdAnalysisSummary, "cmdAnalysisSummary", "V")
        SetToolButton(Me.cmdLoadCombinationsAnalysisSummary, "cmdLoadCombinationsAnalysisSummary", "M")
        SetToolButton(Me.cmdEndShearsAllLoads, "cmdEndShearsAllLoads", "Deflection")
        SetToolButton(Me.cmdEndBMsAllLoads, "cmdEndBMsAllLoads", "Reactions")
        SetToolButton(Me.cmdPrintJRA, "cmdPrintJRA", "Results...")
        SetToolButton(Me.BtnColorBar, "BtnColorBar", "Colour bar")
        SetToolButton(Me.BtnShowHideLeftPanel, "BtnShowHideLeftPanel", "Panel")
        Me.BtnShowHideLeftPanel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        SetToolButton(Me.cmdDeActivateNode, "cmdDeActivateNode", "Deactivate node")
        SetToolButton(Me.cmdAddJointLoads, "cmdAddJointLoads", "Joint loads")
        SetToolButton(Me.cmdModifyNodes, "cmdModifyNodes", "Modify nodes")
        SetToolButton(Me.cmdActivateMembers, "cmdActivateMembers", "Activate members")
        SetToolButton(Me.cmdShowDispatSelectedNodeMonitor, "cmdShowDispatSelectedNodeMonitor", "Node monitor")
        SetToolButton(Me.cmdPrintJDR, "cmdPrintJDR", "JDR")
        SetToolButton(Me.cmdPrintMPZM, "cmdPrintMPZM", "MPZM")
        SetToolButton(Me.cmdPrintStabilityAnalysisSummary, "cmdPrintStabilityAnalysisSummary", "Stability")
        SetToolButton(Me.cmdEndStressesAllLoads, "cmdEndStressesAllLoads", "Stresses")
        SetToolButton(Me.cmdResultsExtra, "cmdResultsExtra", "Extra results")
        SetToolButton(Me.cmdPreviousLoadCase, "cmdPreviousLoadCase", "Previous load case")
        SetToolButton(Me.cmdNextLoadCase, "cmdNextLoadCase", "Next load case")
        For Each hidden As System.Windows.Forms.ToolStripItem In New System.Windows.Forms.ToolStripItem() {Me.cmdDeActivateNode, Me.cmdAddJointLoads, Me.cmdModifyNodes, Me.cmdActivateMembers, Me.cmdShowDispatSelectedNodeMonitor, Me.cmdPrintJDR, Me.cmdPrintMPZM, Me.cmdPrintStabilityAnalysisSummary, Me.cmdEndStressesAllLoads, Me.cmdResultsExtra, Me.cmdPreviousLoadCase, Me.cmdNextLoadCase}
            hidden.Visible = False
        Next

        '
        'StatusStripMain
        '
        Me.StatusStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel, Me.LblUnits, Me.LblDefaultMaterial, Me.LblDefaultSection, Me.LblAxes, Me.LblGrid, Me.LblSnapMode, Me.LblSnapToNode})
        Me.StatusStripMain.Location = New System.Drawing.Point(0, 628)
        Me.StatusStripMain.Name = "StatusStripMain"
        Me.StatusStripMain.Size = New System.Drawing.Size(1000, 22)
        Me.StatusStripMain.TabIndex = 3
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Spring = True
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblUnits.Name = "LblUnits"
        Me.LblDefaultMaterial.Name = "LblDefaultMaterial"
        Me.LblDefaultSection.Name = "LblDefaultSection"
        Me.LblAxes.Name = "LblAxes"
        Me.LblAxes.Text = "AXES"
        Me.LblGrid.Name = "LblGrid"
        Me.LblGrid.Text = "GRID"
        Me.LblSnapMode.Name = "LblSnapMode"
        Me.LblSnapMode.Text = "SNAP"
        Me.LblSnapToNode.Name = "LblSnapToNode"
        Me.LblSnapToNode.Text = "NODE"
        For Each label As System.Windows.Forms.ToolStripStatusLabel In New System.Windows.Forms.ToolStripStatusLabel() {Me.LblUnits, Me.LblDefaultMaterial, Me.LblDefaultSection, Me.LblAxes, Me.LblGrid, Me.LblSnapMode, Me.LblSnapToNode}
            label.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Next

        '
        'SplitMain: Panel1 the drawing, Panel2 the side panel
        '
        Me.SplitMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitMain.Location = New System.Drawing.Point(0, 49)
        Me.SplitMain.Name = "SplitMain"
        Me.SplitMain.Panel1.Controls.Add(Me.PnlInfo)
        Me.SplitMain.Panel1.Controls.Add(Me.PbxDrawing)
        Me.SplitMain.Panel2.Controls.Add(Me.TabSettings)
        Me.SplitMain.Panel2.Controls.Add(Me.MessageLog)
        Me.SplitMain.Panel2.Controls.Add(Me.PnlScale)
        Me.SplitMain.Panel2.Controls.Add(Me.LblMessages)
        Me.SplitMain.Size = New System.Drawing.Size(1000, 579)
        Me.SplitMain.SplitterDistance = 680
        Me.SplitMain.TabIndex = 2
        '
        'PbxDrawing
        '
        Me.PbxDrawing.BackColor = System.Drawing.Color.White
        Me.PbxDrawing.Cursor = System.Windows.Forms.Cursors.Cross
        Me.PbxDrawing.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PbxDrawing.Location = New System.Drawing.Point(0, 0)
        Me.PbxDrawing.Name = "PbxDrawing"
        Me.PbxDrawing.Size = New System.Drawing.Size(680, 579)
        Me.PbxDrawing.TabIndex = 0
        Me.PbxDrawing.TabStop = False
        '
        'PnlInfo: the info panel over the drawing, moved with the mouse
        '
        Me.PnlInfo.BackColor = System.Drawing.SystemColors.Window
        Me.PnlInfo.ContextMenuStrip = Me.CmsInfoPanel
        Me.PnlInfo.Controls.Add(Me.LblInfoValues)
        Me.PnlInfo.Controls.Add(Me.LblInfoCaptions)
        Me.PnlInfo.Controls.Add(Me.LblInfoTitle)
        Me.PnlInfo.Location = New System.Drawing.Point(30, 300)
        Me.PnlInfo.Name = "PnlInfo"
        Me.PnlInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.PnlInfo.Size = New System.Drawing.Size(280, 170)
        Me.PnlInfo.TabIndex = 1
        Me.LblInfoTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblInfoTitle.Name = "LblInfoTitle"
        Me.LblInfoTitle.Size = New System.Drawing.Size(274, 18)
        Me.LblInfoCaptions.Dock = System.Windows.Forms.DockStyle.Left
        Me.LblInfoCaptions.Name = "LblInfoCaptions"
        Me.LblInfoCaptions.Size = New System.Drawing.Size(110, 146)
        Me.LblInfoValues.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblInfoValues.Name = "LblInfoValues"
        Me.LblInfoValues.Size = New System.Drawing.Size(164, 146)
        For Each label As System.Windows.Forms.Label In New System.Windows.Forms.Label() {Me.LblInfoTitle, Me.LblInfoCaptions, Me.LblInfoValues}
            label.ContextMenuStrip = Me.CmsInfoPanel
            AddHandler label.MouseDown, AddressOf InfoPanelMouseDown
            AddHandler label.MouseMove, AddressOf InfoPanelMouseMove
            AddHandler label.MouseUp, AddressOf InfoPanelMouseUp
        Next
        Me.CmsInfoPanel.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuInfoPanelHide})
        Me.CmsInfoPanel.Name = "CmsInfoPanel"
        Me.MnuInfoPanelHide.Name = "MnuInfoPanelHide"
        Me.MnuInfoPanelHide.Text = "Hide"
        '
        'LblMessages
        '
        Me.LblMessages.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblMessages.Name = "LblMessages"
        Me.LblMessages.Padding = New System.Windows.Forms.Padding(3)
        Me.LblMessages.Size = New System.Drawing.Size(316, 48)
        Me.LblMessages.TabIndex = 0
        '
        'PnlScale: the buttons that shrink (left) and grow (right) the scale of the shown diagram
        '
        Me.PnlScale.Controls.Add(Me.BtnScaleDown)
        Me.PnlScale.Controls.Add(Me.BtnScaleUp)
        Me.PnlScale.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlScale.Name = "PnlScale"
        Me.PnlScale.Size = New System.Drawing.Size(316, 32)
        Me.PnlScale.TabIndex = 1
        Me.BtnScaleDown.Name = ResourceStrings.Lookup(-418967613)
        Me.BtnScaleDown.Size = New System.Drawing.Size(40, 24)
        Me.BtnScaleDown.Text = "-"
        Me.BtnScaleUp.Name = ResourceStrings.Lookup(-418967603)
        Me.BtnScaleUp.Size = New System.Drawing.Size(40, 24)
        Me.BtnScaleUp.Text = "+"
        '
        'TabSettings: filled by InitializeSettingsPanel
        '
        Me.TabSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabSettings.Name = "TabSettings"
        Me.TabSettings.TabIndex = 2
        '
        'MessageLog
        '
        Me.MessageLog.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.MessageLog.Multiline = True
        Me.MessageLog.Name = "MessageLog"
        Me.MessageLog.ReadOnly = True
        Me.MessageLog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MessageLog.Size = New System.Drawing.Size(316, 90)
        Me.MessageLog.TabIndex = 3

        '
        'CMSPaintCanvas
        '
        Me.CMSPaintCanvas.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuCtxZoomIn, Me.MnuCtxZoomOut, Me.MnuCtxZoomExtents, New System.Windows.Forms.ToolStripSeparator(), Me.MnuCtxCopyImage, Me.MnuCtxSaveImage, Me.MnuCtxSave})
        Me.CMSPaintCanvas.Name = "CMSPaintCanvas"
        Me.MnuCtxZoomIn.Name = "MnuCtxZoomIn"
        Me.MnuCtxZoomIn.Text = "Zoom in"
        Me.MnuCtxZoomOut.Name = "MnuCtxZoomOut"
        Me.MnuCtxZoomOut.Text = "Zoom out"
        Me.MnuCtxZoomExtents.Name = "MnuCtxZoomExtents"
        Me.MnuCtxZoomExtents.Text = "Zoom extents"
        Me.MnuCtxCopyImage.Name = "MnuCtxCopyImage"
        Me.MnuCtxCopyImage.Text = "Copy image"
        Me.MnuCtxSaveImage.Name = "MnuCtxSaveImage"
        Me.MnuCtxSaveImage.Text = "Save image..."
        Me.MnuCtxSave.Name = "MnuCtxSave"
        Me.MnuCtxSave.Text = "Save"
        '
        'CMSPaintCanvasWhileDrawingLines: OnCanvasMouseDown sets the Text and Visible of the node and bar items
        '
        Me.CMSPaintCanvasWhileDrawingLines.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuCtxNodeProperties, Me.NodeMove, Me.NodeCopy, Me.NodeRotate, Me.NodeDelete, Me.SupportEditSupport, Me.SupportDeleteSupport, Me.MnuCtxNodalLoad, Me.MnuCtxClearNodalLoad, New System.Windows.Forms.ToolStripSeparator(), Me.MnuCtxElementProperties, Me.BarMove, Me.BarCopy, Me.BarRotate, Me.BarDivide, Me.BarDelete, Me.MnuCtxFlipElement, Me.Hinge_Release_Displacement, Me.Hinge_Release_Displacement2, Me.MnuCtxElementalLoad, Me.MnuCtxClearElementalLoad, New System.Windows.Forms.ToolStripSeparator(), Me.NumberingChange})
        Me.CMSPaintCanvasWhileDrawingLines.Name = "CMSPaintCanvasWhileDrawingLines"
        Me.MnuCtxNodeProperties.Name = "MnuCtxNodeProperties"
        Me.MnuCtxNodeProperties.Text = "Node properties..."
        Me.NodeMove.Name = "NodeMove"
        Me.NodeMove.Text = "Move"
        Me.NodeCopy.Name = "NodeCopy"
        Me.NodeCopy.Text = "Copy"
        Me.NodeRotate.Name = "NodeRotate"
        Me.NodeRotate.Text = "Rotate"
        Me.NodeDelete.Name = "NodeDelete"
        Me.NodeDelete.Text = "Delete"
        Me.SupportEditSupport.Name = "SupportEditSupport"
        Me.SupportEditSupport.Text = "Edit"
        Me.SupportDeleteSupport.Name = "SupportDeleteSupport"
        Me.SupportDeleteSupport.Text = "Delete support"
        Me.MnuCtxNodalLoad.Name = "MnuCtxNodalLoad"
        Me.MnuCtxNodalLoad.Text = "Nodal load..."
        Me.MnuCtxClearNodalLoad.Name = "MnuCtxClearNodalLoad"
        Me.MnuCtxClearNodalLoad.Text = "Clear nodal load"
        Me.MnuCtxElementProperties.Name = "MnuCtxElementProperties"
        Me.MnuCtxElementProperties.Text = "Element properties..."
        Me.BarMove.Name = "BarMove"
        Me.BarMove.Text = "Move"
        Me.BarCopy.Name = "BarCopy"
        Me.BarCopy.Text = "Copy"
        Me.BarRotate.Name = "BarRotate"
        Me.BarRotate.Text = "Rotate"
        Me.BarDivide.Name = "BarDivide"
        Me.BarDivide.Text = "Divide"
        Me.BarDelete.Name = "BarDelete"
        Me.BarDelete.Text = "Delete"
        Me.MnuCtxFlipElement.Name = "MnuCtxFlipElement"
        Me.MnuCtxFlipElement.Text = "Flip element"
        Me.Hinge_Release_Displacement.Name = "Hinge_Release_Displacement"
        Me.Hinge_Release_Displacement.Text = "Hinge..."
        Me.Hinge_Release_Displacement2.Name = "Hinge_Release_Displacement2"
        Me.Hinge_Release_Displacement2.Text = "Edit hinge"
        Me.MnuCtxElementalLoad.Name = "MnuCtxElementalLoad"
        Me.MnuCtxElementalLoad.Text = "Element load..."
        Me.MnuCtxClearElementalLoad.Name = "MnuCtxClearElementalLoad"
        Me.MnuCtxClearElementalLoad.Text = "Clear element load"
        Me.NumberingChange.Name = "NumberingChange"
        Me.NumberingChange.Text = "Change numbering"

        '
        'FrmMain
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 650)
        Me.Controls.Add(Me.SplitMain)
        Me.Controls.Add(Me.StatusStripMain)
        Me.Controls.Add(Me.ToolStripMain)
        Me.Controls.Add(Me.MenuStripMain)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStripMain
        Me.Name = "FrmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual

        '
        'Event wiring
        '
        AddHandler Me.MnuFileNew.Click, AddressOf OnViewMenuClick
        AddHandler Me.MnuFileOpen.Click, AddressOf OnClearClick
        AddHandler Me.MnuFileImport.Click, AddressOf ImportWithSavePrompt
        AddHandler Me.MnuFileSave.Click, AddressOf OnUndoClick
        AddHandler Me.MnuFileSaveAs.Click, AddressOf OnRedoClick
        AddHandler Me.MnuFileSaveImage.Click, AddressOf SaveImageClick
        AddHandler Me.MnuFileExit.Click, AddressOf OnExitClick
        AddHandler Me.MnuEditCopyImage.Click, AddressOf OnCopyImageClick
        AddHandler Me.MnuEditAssignProperties.Click, AddressOf CheckAndOpenAssignmentDialog
        AddHandler Me.MnuEditCleanModel.Click, AddressOf CleanupInvalidEntities
        AddHandler Me.MnuEditDeleteAll.Click, AddressOf DeleteAllWithSavePrompt
        AddHandler Me.MnuViewZoomIn.Click, AddressOf ZoomInClick
        AddHandler Me.MnuViewZoomOut.Click, AddressOf ZoomOutClick
        AddHandler Me.MnuViewZoomExtents.Click, AddressOf RefreshDrawingView
        AddHandler Me._zoomWindowMenuItem.Click, AddressOf StartZoomWindow
        AddHandler Me.MnuViewPreviousView.Click, AddressOf UndoLastStep
        AddHandler Me.MnuViewRefresh.Click, AddressOf RedrawDrawingArea
        AddHandler Me.MnuShowAxes.Click, AddressOf UpdateAxesMenuItem
        AddHandler Me.MnuShowGrid.Click, AddressOf UpdateGridMenuItem
        AddHandler Me.MnuSnapMode.Click, AddressOf UpdateSnapModeMenuItem
        AddHandler Me.MnuSnapToNode.Click, AddressOf UpdateSnapToNodeMenuItem
        AddHandler Me.MnuViewLeftPanel.Click, AddressOf ToggleSecondaryPanel
        AddHandler Me.MnuViewMessages.Click, AddressOf ShowUserMessagesDialog
        AddHandler Me.MnuResultsAnalyse.Click, AddressOf CleanupInvalidEntities
        AddHandler Me.MnuResultsTable.Click, AddressOf ShowResultsDialog
        AddHandler Me.MnuResultsColorBar.Click, AddressOf ShowColorBarDialog
        AddHandler Me.MnuHelpContents.Click, AddressOf ShowHelpContents
        AddHandler Me.MnuHelpExamples.Click, AddressOf OpenExampleModel
        AddHandler Me.MnuHelpWebsite.Click, AddressOf OpenWebsite
        AddHandler Me.MnuHelpRegister.Click, AddressOf ShowRegistrationDialog
        AddHandler Me._aboutMenuItem.Click, AddressOf ShowAboutBox

        AddHandler Me.BtnNew.Click, AddressOf NewModelWithSavePrompt
        AddHandler Me.BtnOpen.Click, AddressOf OpenModelWithSavePrompt
        AddHandler Me.BtnSave.Click, AddressOf SaveButtonClick
        AddHandler Me.BtnUndo.Click, AddressOf AppUtilities.Undo
        AddHandler Me.BtnRedo.Click, AddressOf AppUtilities.Redo
        AddHandler Me.BtnZoomIn.Click, AddressOf ZoomInClick
        AddHandler Me.BtnZoomOut.Click, AddressOf ZoomOutClick
        AddHandler Me.BtnZoomExtents.Click, AddressOf RefreshDrawingView
        AddHandler Me.BTTOOL_UNDO.Click, AddressOf UndoLastStep
        AddHandler Me._zoomWindowButton.Click, AddressOf StartZoomWindow
        AddHandler Me._panButton.Click, AddressOf StartPan
        AddHandler Me._runAnalysisButton.Click, AddressOf CleanupInvalidEntities
        AddHandler Me.BtnSelect.Click, AddressOf ResetCursorMode
        AddHandler Me.BtnAddNode.Click, AddressOf ToggleNodeTool
        AddHandler Me.cmdAddMembers.Click, AddressOf ToggleElementTool
        AddHandler Me.BtnAddSupport.Click, AddressOf ToggleSupportTool
        AddHandler Me.cmdAddNodes.Click, AddressOf CheckMaterialsAndSectionsAndOpenDialog
        AddHandler Me.cmdAddSupports.Click, AddressOf CheckNodesAndOpenDialog
        AddHandler Me.cmdAddMemberLoads.Click, AddressOf CheckElementsAndOpenDialog
        AddHandler Me.BtnViewModel.Click, AddressOf ShowModelView
        AddHandler Me.cmdComputeAndShowreactions.Click, AddressOf ShowAxialForces
        AddHandler Me.cmdAnalysisSummary.Click, AddressOf ShowShearForces
        AddHandler Me.cmdLoadCombinationsAnalysisSummary.Click, AddressOf ShowBendingMoments
        AddHandler Me.cmdEndShearsAllLoads.Click, AddressOf ShowDeflection
        AddHandler Me.cmdEndBMsAllLoads.Click, AddressOf ShowSupportReactions
        AddHandler Me.cmdPrintJRA.Click, AddressOf ShowResultsDialog
        AddHandler Me.BtnColorBar.Click, AddressOf ShowColorBarDialog
        AddHandler Me.BtnShowHideLeftPanel.Click, AddressOf ToggleSecondaryPanel

        AddHandler Me.LblDefaultMaterial.Click, AddressOf SetDefaultMaterial
        AddHandler Me.LblDefaultSection.Click, AddressOf AskDefaultSection
        AddHandler Me.LblAxes.Click, AddressOf UpdateAxesMenuItem
        AddHandler Me.LblGrid.Click, AddressOf UpdateGridMenuItem
        AddHandler Me.LblSnapMode.Click, AddressOf UpdateSnapModeMenuItem
        AddHandler Me.LblSnapToNode.Click, AddressOf UpdateSnapToNodeMenuItem

        AddHandler Me.PbxDrawing.MouseEnter, AddressOf OnCanvasEnter
        AddHandler Me.PbxDrawing.MouseLeave, AddressOf OnCanvasLeave
        ' OnCanvasViewChanging is joined first, so it keeps the view before the canvas handlers change it.
        AddHandler Me.PbxDrawing.MouseWheel, AddressOf OnCanvasViewChanging
        AddHandler Me.PbxDrawing.MouseDown, AddressOf OnCanvasViewChanging
        AddHandler Me.PbxDrawing.MouseWheel, AddressOf OnCanvasMouseMove
        AddHandler Me.PbxDrawing.MouseDown, AddressOf OnCanvasMouseDown
        AddHandler Me.PbxDrawing.MouseUp, AddressOf OnCanvasMouseUp
        AddHandler Me.PbxDrawing.Resize, AddressOf RedrawDrawingArea
        AddHandler Me.PbxDrawing.Paint, AddressOf PaintCanvas
        AddHandler Me.PnlInfo.MouseDown, AddressOf InfoPanelMouseDown
        AddHandler Me.PnlInfo.MouseMove, AddressOf InfoPanelMouseMove
        AddHandler Me.PnlInfo.MouseUp, AddressOf InfoPanelMouseUp
        AddHandler Me.PnlInfo.Paint, AddressOf InfoPanelPaint
        AddHandler Me.MnuInfoPanelHide.Click, AddressOf HideInfoPanelMenuClick
        AddHandler Me.BtnScaleDown.Click, AddressOf OnScaleButtonClick
        AddHandler Me.BtnScaleUp.Click, AddressOf OnScaleButtonClick

        AddHandler Me.MnuCtxZoomIn.Click, AddressOf ZoomInClick
        AddHandler Me.MnuCtxZoomOut.Click, AddressOf ZoomOutClick
        AddHandler Me.MnuCtxZoomExtents.Click, AddressOf RefreshDrawingView
        AddHandler Me.MnuCtxCopyImage.Click, AddressOf OnCopyImageClick
        AddHandler Me.MnuCtxSaveImage.Click, AddressOf SaveImageClick
        AddHandler Me.MnuCtxSave.Click, AddressOf SaveContextMenuClick
        AddHandler Me.MnuCtxNodeProperties.Click, AddressOf OnEditLayerClick
        AddHandler Me.NodeDelete.Click, AddressOf OnRemoveLayerClick
        AddHandler Me.SupportEditSupport.Click, AddressOf CycleNodeConstraint
        AddHandler Me.MnuCtxNodalLoad.Click, AddressOf OnEditSectionClick
        AddHandler Me.MnuCtxClearNodalLoad.Click, AddressOf OnRemoveSectionClick
        AddHandler Me.MnuCtxElementProperties.Click, AddressOf OnEditItemClick
        AddHandler Me.MnuCtxFlipElement.Click, AddressOf OnRemoveItemClick
        AddHandler Me.BarDelete.Click, AddressOf OnMoveItemUpClick
        AddHandler Me.MnuCtxElementalLoad.Click, AddressOf OnEditGroupClick
        AddHandler Me.MnuCtxClearElementalLoad.Click, AddressOf OnRemoveGroupClick

        Me.MenuStripMain.ResumeLayout(False)
        Me.MenuStripMain.PerformLayout()
        Me.ToolStripMain.ResumeLayout(False)
        Me.ToolStripMain.PerformLayout()
        Me.StatusStripMain.ResumeLayout(False)
        Me.StatusStripMain.PerformLayout()
        Me.PnlInfo.ResumeLayout(False)
        Me.PnlScale.ResumeLayout(False)
        Me.CmsInfoPanel.ResumeLayout(False)
        Me.CMSPaintCanvas.ResumeLayout(False)
        Me.CMSPaintCanvasWhileDrawingLines.ResumeLayout(False)
        CType(Me.PbxDrawing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitMain.Panel1.ResumeLayout(False)
        Me.SplitMain.Panel2.ResumeLayout(False)
        Me.SplitMain.Panel2.PerformLayout()
        Me.SplitMain.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

        ' The settings tabs are built by their own part of the form.
        InitializeSettingsPanel()
    End Sub

    ''' <summary>A text button of the main tool strip.</summary>
    Private Sub SetToolButton(ByVal button As System.Windows.Forms.ToolStripButton, ByVal name As String, ByVal text As String)
        button.Name = name
        button.Text = text
        button.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    End Sub

End Class
