Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "Load Section Families from .txt file"

    ''' <summary>
    ''' Reads the steel, concrete and spring section files from the data folder beside the
    ''' executable into AppState, skipping the first line of each file. It then builds the list
    ''' of family names for each kind. All three files share one Try, so a failure in one file
    ''' skips the files after it and sets NoInputData. Shapes already read stay in AppState.
    ''' </summary>
    Public Sub LoadSectionFamilies()

        Dim dataFolder As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & ResourceStrings.Lookup(-418968287)
        Dim steelFile As String = dataFolder & ResourceStrings.Lookup(-418968303) ' .txt file with steel shapes definitions
        Dim concreteFile As String = dataFolder & ResourceStrings.Lookup(-418968074) ' .txt file with concrete shapes definitions
        Dim springFile As String = dataFolder & ResourceStrings.Lookup(-418968103) ' .txt file with spring shapes definitions
        Dim steelPath As String
        Dim springPath As String
        Dim concretePath As String
        Dim line As String
        Dim reader As System.IO.StreamReader
        Dim count As Integer


        ' Load Steel Sections
        '*****************************
        steelPath = steelFile
        springPath = springFile
        concretePath = concreteFile

        Try
            ' Load Steel sections
            Using steelReader As New System.IO.StreamReader(steelPath)
                reader = steelReader

                ' ReadLine returns Nothing on an empty file, so Trim throws and the whole load
                ' goes to the Catch below.
                line = reader.ReadLine.Trim 'Skip first line
                count = 0
                Do While Not reader.EndOfStream
                    ' The array grows by one element per line, so its final length equals the
                    ' number of lines after the header. A file holding only the header line
                    ' never resizes it, and it keeps whatever length it had before.
                    ReDim Preserve AppState.SectionShapes(count)
                    line = reader.ReadLine.Trim
                    AppState.SectionShapes(count).ParseLine(line)
                    count += 1
                Loop

            End Using

            ' Load number of Shapes
            AppState.NumberOfSteelSections = AppState.SectionShapes.Length
            Dim familyCount As Integer = 0
            Dim familyIndex As Integer
            Dim familyName As String

            ' Find number of families
            Dim shapeIndex As Integer
            ' Families are the distinct TableName values in order of first appearance.
            ' TableNames IPE, IPE, HEA, IPE give {IPE, HEA} and a count of 2. The scan is
            ' shapes × families, and the inner loop does not stop at the first match.
            For shapeIndex = 1 To AppState.NumberOfSteelSections
                familyName = AppState.SectionShapes(shapeIndex - 1).TableName ' We start from 0
                Dim found As Boolean = False
                For familyIndex = 1 To familyCount
                    If AppState.NamesOfSteelSectionFamilies(familyIndex - 1) = familyName Then found = True
                Next
                If found = False Then
                    familyCount += 1
                    ReDim Preserve AppState.NamesOfSteelSectionFamilies(familyCount - 1)
                    AppState.NamesOfSteelSectionFamilies(familyCount - 1) = familyName ' We start from 0
                End If
            Next
            AppState.NumberOfSteelSectionFamilies = AppState.NamesOfSteelSectionFamilies.Length


            ' Load Concrete Sections
            '*************************
            Using concreteReader As New System.IO.StreamReader(concretePath)
                reader = concreteReader

                line = reader.ReadLine.Trim 'Skip first line
                count = 0
                Do While Not reader.EndOfStream
                    ReDim Preserve AppState.ConcreteSectionShapes(count)
                    line = reader.ReadLine.Trim
                    AppState.ConcreteSectionShapes(count).ParseLine(line)
                    count += 1
                Loop

            End Using

            ' Load number of Shapes
            AppState.NumberOfConcreteSections = AppState.ConcreteSectionShapes.Length
            ' familyCount is reset but the names array is not. Only the first familyCount
            ' entries are compared, so names left from earlier files are never matched, and
            ' each new family resizes the array to exactly familyCount. If no family is added,
            ' the array and the count taken from its Length keep their earlier values.
            familyCount = 0

            ' Find number of families
            For shapeIndex = 1 To AppState.NumberOfConcreteSections
                familyName = AppState.ConcreteSectionShapes(shapeIndex - 1).TableName ' We start from 0
                Dim found As Boolean = False
                For familyIndex = 1 To familyCount
                    If AppState.NamesOfConcreteSectionFamilies(familyIndex - 1) = familyName Then found = True
                Next
                If found = False Then
                    familyCount += 1
                    ReDim Preserve AppState.NamesOfConcreteSectionFamilies(familyCount - 1)
                    AppState.NamesOfConcreteSectionFamilies(familyCount - 1) = familyName ' We start from 0
                End If
            Next
            AppState.NumberOfConcreteSectionFamilies = AppState.NamesOfConcreteSectionFamilies.Length


            ' Load Spring Sections
            '*************************
            Using springReader As New System.IO.StreamReader(springPath)
                reader = springReader

                line = reader.ReadLine.Trim 'Skip first line
                count = 0
                Do While Not reader.EndOfStream
                    ReDim Preserve AppState.SpringSectionShapes(count)
                    line = reader.ReadLine.Trim
                    AppState.SpringSectionShapes(count).ParseLine(line)
                    count += 1
                Loop
            End Using

            ' Load number of Shapes
            AppState.NumberOfSpringSections = AppState.SpringSectionShapes.Length
            familyCount = 0

            ' Find number of families
            For shapeIndex = 1 To AppState.NumberOfSpringSections
                familyName = AppState.SpringSectionShapes(shapeIndex - 1).TableName ' We start from 0
                Dim found As Boolean = False
                For familyIndex = 1 To familyCount
                    If AppState.NamesOfSpringSectionFamilies(familyIndex - 1) = familyName Then found = True
                Next
                If found = False Then
                    familyCount += 1
                    ReDim Preserve AppState.NamesOfSpringSectionFamilies(familyCount - 1)
                    AppState.NamesOfSpringSectionFamilies(familyCount - 1) = familyName ' We start from 0
                End If
            Next
            AppState.NumberOfSpringSectionFamilies = AppState.NamesOfSpringSectionFamilies.Length


        Catch ex As Exception
            ' One message covers all three files, so ex.Message is what tells which file
            ' failed.
            MsgBox(ResourceStrings.Lookup(-418968123) & ex.Message, MsgBoxStyle.Critical, AppState.ProgramTitle)
            AnalysisController.ShowMessage(LblMessages, ResourceStrings.Lookup(-418968188), MessageKind.Error, 4)
            AppState.NoInputData = True ' No input data available

        End Try


    End Sub

#End Region ' Load Section Families from .txt file

#Region "Event Handlers"

    Private Sub OnFormLoad(sender As Object, e As System.EventArgs) Handles MyBase.Load

        PbxDrawing.Visible = False

        ' Set Operational parameters
        UpgradeMySetings()
        UnitConversion.InitializeTables()
        LoadSectionFamilies()

        ' CultureInfo(String.Empty) is the invariant culture, so from here on numbers are
        ' parsed and formatted with '.' as the decimal separator whatever the regional
        ' settings. LoadSectionFamilies runs above this line, so any culture-dependent parsing
        ' there still uses the user's culture.
        Application.CurrentCulture = New System.Globalization.CultureInfo(String.Empty)

        ' Format Strings
        '-----------------------------------------
        _defaultStringFormat = New StringFormat
        _bottomFormat.LineAlignment = StringAlignment.Far
        _zoomWindowPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash

        ' Set Timer
        AddHandler AppUtilities.ClockTimer.Tick, AddressOf AppUtilities.OnClockTick


        ' -----------------------------------------------------------------------
        ' Take Main Settings and size of the form from the last session
        '----------------------------------------------------------------------------
        ' Set the icon of the Form
        Me.Icon = LocalizedResources.GetIcon1()

        ' Set the size of the form from the last time
        Me.Size = My.Settings.HiddenMainForm_Size
        _canvasSize = Me.Size

        ' Set the Location of the Form from the last time
        Me.Location = CType(My.Settings.HiddenMainForm_Location, Point)

        ' Set the Window State of the form from the last time
        Me.WindowState = My.Settings.HiddenMainForm_WindowState

        ' A restored Minimized state would open the program with no visible window, so it is
        ' opened maximized instead.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Maximized
        End If

        ' CLEAR EVERYTHING WHEN RESIZING OR MOVING
        Me.ResizeRedraw = True
        ' Together with ResizeRedraw, painting happens only in WM_PAINT with no separate
        ' background erase, and the whole form repaints on every resize.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)

        SplitMain.Panel2Collapsed = False

        RefreshPanelToggleButton()

        ' Check if programm is launched by double-clicking a file
        ' Do not check for >0 because it returns the name of the executable
        If System.Environment.GetCommandLineArgs.Length > 1 AndAlso
            _closeRequested = False Then
            ' Load a file if the programm is launched by double-clicking a file
            If ModelFileIO.LoadModel(ModelAndAnalysis.CurrentModel, AppState.Scale, True, System.Environment.GetCommandLineArgs(1), False, String.Empty) = False Then
                ' Unsuccessful load of the file
                ModelAndAnalysis.CurrentModel.Reset()
                ' A failed command-line load ends in the same empty state as starting without
                ' a file: default scales and no current file name. The units shown are those
                ' left by Reset.
                LoadDefaultPictureScaleSettings()
                AppState.CurrentFilePath = String.Empty
                LblUnits.Text = ResourceStrings.Lookup(-418968034) &
                    ModelAndAnalysis.CurrentModel.Units.UnitSystemName()
            End If
        Else
            ' Set the default Picture scale settings
            LoadDefaultPictureScaleSettings()
            AppState.CurrentFilePath = String.Empty
            ModelAndAnalysis.CurrentModel.Units = ModelAndAnalysis.EmptyUnits
            ModelAndAnalysis.CurrentModel.Decimals = ModelAndAnalysis.DefaultDecimals
            LblUnits.Text = ResourceStrings.Lookup(-418968034) &
                         ModelAndAnalysis.CurrentModel.Units.UnitSystemName()
        End If

        ' This runs on every start-up path, including after a failed load.
        PrepareForNewFileOpenFile()
        ModelFileIO.CaptureModelState()

        ' -----------------------------------------------------------------------
        ' Check if the programm is supposed to check for updates
        ' -----------------------------------------------------------------------
        If My.Settings.Program_AllowToCheckForUpdates = True AndAlso
            _closeRequested = False Then
            ' A Nothing result means the product information could not be fetched, and the
            ' update check is skipped.
            Dim productInfo() As String = ModelFileIO.FetchProductInfoLines()

            ' Check if there is internet connection and able to connect
            ' in order to check for the current version available
            If productInfo IsNot Nothing Then
                Dim downloadUrl As String = AppUtilities.DecodeSetting(My.Settings.App_CompanyRootURL, ResourceStrings.Lookup(-418954714)) & productInfo(0).Trim
                Dim releaseNotesUrl As String = AppUtilities.DecodeSetting(My.Settings.App_CompanyRootURL, ResourceStrings.Lookup(-418954714)) & productInfo(1).Trim
                AppUtilities.WriteLog(ResourceStrings.Lookup(-418968052))
                Dim latestRoot As String = AppUtilities.DecodeSetting(My.Settings.App_CompanyRootURL, ResourceStrings.Lookup(-418954714))
                productInfo(2).Trim()
                Dim versionTexts As String()
                Dim versionCount As Integer = productInfo.Length - 3
                ReDim versionTexts(versionCount - 1)
                Dim index As Integer
                For index = 1 To versionCount
                    versionTexts(index - 1) = productInfo(index + 2).Trim
                Next

                Dim versions As Version()
                ReDim versions(versionCount - 1)
                For index = 1 To versionCount
                    versions(index - 1) = ModelFileIO.ParseVersion(versionTexts(index - 1))
                Next
                ' The first version string is taken as the latest.
                Dim latestVersion As Version = versions(0)

                Dim isNewer As Boolean
                isNewer = ModelFileIO.IsNewerVersion(latestVersion, My.Application.Info.Version)

                If isNewer = True Then
                    ' found new version, so display how the new version differs
                    Dim notesUrl As String
                    Dim messageText As String
                    Dim captionText As String

                    If Not _isPanningEnabled Then
                        HideSplashScreen()
                    End If
                    Me.Activate()

                    notesUrl = String.Empty

                    captionText = ResourceStrings.Lookup(-418967811) & latestVersion.ToString & ResourceStrings.Lookup(-418967831)
                    messageText = ResourceStrings.Lookup(-418967844) & My.Application.Info.Version.ToString & ResourceStrings.Lookup(-418967861) &
                           AppUtilities.VersionDescription(My.Application.Info.Version) & ResourceStrings.Lookup(-418967886) &
                           latestVersion.ToString & ResourceStrings.Lookup(-418967912) &
                           AppUtilities.VersionDescription(latestVersion) & ResourceStrings.Lookup(-418967934)

                    Dim dialog As New MessageDialog(ResourceStrings.Lookup(-418952415), messageText, ResourceStrings.Lookup(-418952312), ResourceStrings.Lookup(-418967795), ResourceStrings.Lookup(-418952385), True)
                    notesUrl = releaseNotesUrl
                    Dim result As DialogResult = dialog.ShowDialog
                    ' Yes shows the release notes, OK opens downloadUrl with the shell's
                    ' default handler, and Cancel does nothing.
                    If result = Windows.Forms.DialogResult.Yes Then
                        ' Pending messages are processed before the viewer is built, so the
                        ' closed dialog is cleared from the screen first.
                        System.Windows.Forms.Application.DoEvents()
                        Dim notesViewer As New ReportViewer(notesUrl, captionText)
                        Try
                            notesViewer.Show()
                        Catch ex As Exception
                            MessageBox.Show(ResourceStrings.Lookup(-418967556) & ex.Message, AppState.ProgramTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                        If AppState.DisposeDialogs Then
                            notesViewer.Dispose()
                        End If
                    ElseIf result = Windows.Forms.DialogResult.Cancel Then
                    ElseIf result = Windows.Forms.DialogResult.OK Then
                        Process.Start(downloadUrl)
                    End If
                End If

            End If

        End If

        ' Place the Info Panel
        PnlInfo.Left = 30
        ' The panel sits 30 px from the left edge and 140 px above the bottom of the form.
        ' With a form height of 900 and a panel height of 120, Top is 640.
        PnlInfo.Top = Me.Height - PnlInfo.Height - 140
        LblInfoCaptions.Text = String.Empty
        LblInfoValues.Text = String.Empty
        ' Show the Info Panel if the user chooses to do so
        If My.Settings.Program_ShowInfoPanel = True Then
            PnlInfo.Visible = True
        Else
            PnlInfo.Visible = False
        End If

        ' Close when requested, after the form load completes
        If _closeRequested = True Then
            ' Close is queued with BeginInvoke so it runs after Load returns. _closeRequested
            ' is also checked before the command-line file is opened and before the update
            ' check, so a requested close skips both.
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
            Exit Sub
        End If

    End Sub

    Private Sub OnFormShown(sender As Object, e As System.EventArgs) Handles Me.Shown

        PbxDrawing.Visible = True
        ' Now that the drawing has its size, the model (one given on the command line, or the
        ' empty one) is fitted to it.
        ViewRenderer.AnimateView(PbxDrawing, AppState.Scale, False, True, AppState.ResultKind)

    End Sub

    Private Sub OnInfoPanelMouseEnter(sender As Object, e As System.EventArgs) Handles Me.Activated

        ' True when the form is active
        ' -------------------------------------------------
        _canvasFocusPending = True

    End Sub

    Private Sub OnInfoPanelMouseLeave(sender As Object, e As System.EventArgs) Handles Me.Deactivate

        ' True when the form is NOT active
        '----------------------------------------
        _canvasFocusPending = False

    End Sub

    Private Sub OnInfoPanelLayout(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ' Make sure info Panel is not lost in the Drawing Field
        MakeSureInfoPanelIsInDrawing()

    End Sub

    ''' <summary>
    ''' Only sizes taken in the Normal state are kept, so closing while maximized still stores
    ''' the last normal size; until a resize, _canvasSize holds the size the form was loaded with.
    ''' </summary>
    Private Sub OnResizeSaveSize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd

        ' Read & Save Previous form Size
        '---------------------------------
        If Me.WindowState = FormWindowState.Normal Then
            _canvasSize = Me.Size
        End If

    End Sub

    ''' <summary>
    ''' This holds the form location, not a mouse point. Setting Me.Location in OnFormLoad
    ''' before WindowState is restored also fires this handler.
    ''' </summary>
    Private Sub OnMoveSaveLocation(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged

        ' Read & Save Previous form Position
        '--------------------------------------
        If Me.WindowState = FormWindowState.Normal Then
            _lastMousePoint = Me.Location
        End If

    End Sub

#End Region

    ''' <summary>
    ''' When CheckSaveAllOKToProceed returns False, closing is cancelled and the window settings
    ''' are left as they were.
    ''' </summary>
    Private Sub OnFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' If there is a previous file loaded, save it before the program closes
        '------------------------------------------------------------------------
        If Not CheckSaveAllOKToProceed() Then
            e.Cancel = True
            Exit Sub
        End If

        ' Save last Form state, location and size so that it opens
        ' the same way next time
        '--------------------------------------------
        My.Settings.HiddenMainForm_WindowState = Me.WindowState

        ' The location setting holds a Size. CType maps X to Width and Y to Height here, and
        ' OnFormLoad converts it back to a Point the same way.
        My.Settings.HiddenMainForm_Location = CType(_lastMousePoint, Size)
        My.Settings.HiddenMainForm_Size = _canvasSize

    End Sub


    ''' <summary>
    ''' LoadModel is handed CurrentModel itself, so the deep copy taken beforehand is what the
    ''' Else branch restores. PreviousModel is reset on both paths once the outcome is known.
    ''' </summary>
    Private Sub OnFileDragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop

        ' When the user drags the file and drops it
        ' Load the file to the programm

        ' Get the Path and File name
        '-----------------------------------------------------
        Dim fileName As String

        ' Only the first of several dropped files is opened. OnFileDragEnter accepts FileDrop
        ' data only, so the data is a string array.
        fileName = CType(e.Data.GetData(DataFormats.FileDrop), String())(0)

        ' If there is a previous file loaded, save it before opening the new one
        '-----------------------------------------------------------------------------------------
        If CheckSaveAllOKToProceed() = False Then Exit Sub

        '  Save the Model Structure before trying to open the file
        '----------------------------------------------------------------------
        AppState.PreviousModel = ModelAndAnalysis.DeepCopy(ModelAndAnalysis.CurrentModel)

        ' Open the dropped file
        '-------------------------------------------------------------------------------------------------------------
        If ModelFileIO.LoadModel(ModelAndAnalysis.CurrentModel, AppState.Scale, True, fileName, False, String.Empty) = True Then
            PrepareForNewFileOpenFile()
            ViewRenderer.AnimateView(PbxDrawing, AppState.Scale, False, True, AppState.ResultKind)
        Else
            ' Unsuccessful Load, restore the previous Model Structure
            '-----------------------------------------------------------------------------------------
            ModelAndAnalysis.CurrentModel = ModelAndAnalysis.DeepCopy(AppState.PreviousModel)
            ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
        End If

        ' RELEASE PREVIOUS MEMORY FOR GARBAGE COLLECTION
        '----------------------------------------------------------------------
        AppState.PreviousModel.Reset()

    End Sub

    ''' <summary>
    ''' A drop is refused unless Effect is set, so anything other than files never reaches
    ''' OnFileDragDrop.
    ''' </summary>
    Private Sub OnFileDragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter

        ' Accept dropped files
        '--------------------------------------------------------
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If

    End Sub

    Private Sub OnKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Handle KeyBoard Process
        '-----------------------------------------------
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.C
                    ' COPY IMAGE
                    CopyImageToClipboard()
                    e.Handled = True

                Case Keys.Y
                    ' REDO
                    If BtnRedo.Enabled = True Then
                        AppUtilities.Redo()
                    End If
                    e.Handled = True
                Case Keys.Z
                    ' UNDO
                    If BtnUndo.Enabled = True Then
                        AppUtilities.Undo()
                    End If
                    e.Handled = True

            End Select
        End If

        ' Keys pressed with Ctrl also arrive here. C, Y and Z are not listed, so they end in
        ' Case Else. Escape, F3, F7 and F9 act whether or not Ctrl is held.
        Select Case e.KeyValue

            Case Keys.Escape
                ' ESCAPE FROM ANY CURRENT ACTION
                AppState.SelectionMode = DrawMode.None
                _pendingMoveCopy = Nothing
                PbxDrawing.Cursor = Cursors.Cross
                e.Handled = True

            Case Keys.F3
                My.Settings.DrawGeneral_SnapToNodeOption = Not My.Settings.DrawGeneral_SnapToNodeOption
                If My.Settings.DrawGeneral_SnapToNodeOption = True Then
                    LblSnapToNode.ForeColor = SystemColors.ControlText
                Else
                    LblSnapToNode.ForeColor = SystemColors.InactiveCaption
                End If
                MnuSnapToNode.Checked = My.Settings.DrawGeneral_SnapToNodeOption
                ApplySettingsToControls(1)
                ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
                e.Handled = True
                Exit Sub

            Case Keys.F7
                My.Settings.DrawGeneral_ShowGrid = Not My.Settings.DrawGeneral_ShowGrid
                If My.Settings.DrawGeneral_ShowGrid = True Then
                    LblGrid.ForeColor = SystemColors.ControlText
                Else
                    LblGrid.ForeColor = SystemColors.InactiveCaption
                End If
                MnuShowGrid.Checked = My.Settings.DrawGeneral_ShowGrid
                ApplySettingsToControls(1)
                ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
                e.Handled = True
                Exit Sub

            Case Keys.F9
                My.Settings.DrawGeneral_SnapModeOption = Not My.Settings.DrawGeneral_SnapModeOption
                If My.Settings.DrawGeneral_SnapModeOption = True Then
                    LblSnapMode.ForeColor = SystemColors.ControlText
                Else
                    LblSnapMode.ForeColor = SystemColors.InactiveCaption
                End If
                MnuSnapMode.Checked = My.Settings.DrawGeneral_SnapModeOption
                ApplySettingsToControls(1)
                ' F9 changes the setting and its indicators, with no redraw, unlike F3
                ' and F7.
                e.Handled = True
                Exit Sub

            Case Else
                Exit Sub
        End Select
    End Sub

    ' Scale Level Handlers
    '-----------------------------------------
    Private Sub OnScaleButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim direction As Double
        Dim maxAxial As Double
        Dim maxShear As Double
        Dim maxMoment As Double
        Dim diagonal As Double
        Dim maxDisplacement As Double

        ' Any other button name leaves direction at 0, so the scale stays the same and the
        ' drawing is only redrawn.
        Select Case CType(sender, Button).Name
            Case ResourceStrings.Lookup(-418967603)
                direction = 1
            Case ResourceStrings.Lookup(-418967613)
                direction = -1
        End Select

        ' CALCULATE DIAGONAL OF DRAWING FIELD
        diagonal = Math.Sqrt(Math.Pow(PbxDrawing.Width, 2) + Math.Pow(PbxDrawing.Height, 2))

        ' CURRENT MAXIMUM FORCES
        If AppState.ResultKind <> ResultKind2.Model Then
            ' Index 0 is axial, 1 shear and 2 moment. These are read only when results are
            ' shown, so the maxima stay 0 in Model view.
            Dim maxForces As Double() = ModelAndAnalysis.CurrentModel.MaxForcesInUnits()
            maxAxial = maxForces(0)
            maxShear = maxForces(1)
            maxMoment = maxForces(2)
        End If

        ' Increase the Scale with the right button,
        ' decrease it with the left button
        '-------------------------------------------
        Select Case AppState.ResultKind

            Case ResultKind2.Model, ResultKind2.SupportReactions
                ' Model and Reactions change SymbolSize by 30 screen pixels per click. With
                ' View.Scale 80 that is 0.375 per click. Math.Max keeps every scale at zero
                ' or above.
                AppState.Scale.Scales.SymbolSize = Math.Max(0, AppState.Scale.Scales.SymbolSize + direction * 30 / AppState.Scale.View.Scale)

            Case ResultKind2.AxialForce
                If direction = 1 AndAlso maxAxial <> 0 Then
                    ' Each click moves the largest axial ordinate by 15 screen pixels. With
                    ' View.Scale 80 and maxAxial 200 the step is 15 / 80 / 200 = 0.0009375. A
                    ' zero maximum leaves the scale unchanged and avoids dividing by zero.
                    AppState.Scale.Scales.AxialScale = Math.Max(0, AppState.Scale.Scales.AxialScale + direction * 15 / AppState.Scale.View.Scale / maxAxial)
                ElseIf direction = -1 AndAlso maxAxial <> 0 Then
                    ' First see if the diagram still fits the drawing field
                    If (maxAxial * AppState.Scale.View.Scale * AppState.Scale.Scales.AxialScale) < diagonal Then
                        AppState.Scale.Scales.AxialScale = Math.Max(0, AppState.Scale.Scales.AxialScale + direction * 15 / AppState.Scale.View.Scale / maxAxial)
                    Else
                        ' Set the value automatically
                        AppState.Scale.Scales.AxialScale = diagonal / AppState.Scale.View.Scale / maxAxial
                    End If
                End If

            Case ResultKind2.ShearForce
                If direction = 1 AndAlso maxShear <> 0 Then
                    AppState.Scale.Scales.ShearScale = Math.Max(0, AppState.Scale.Scales.ShearScale + direction * 15 / AppState.Scale.View.Scale / maxShear)
                ElseIf direction = -1 AndAlso maxShear <> 0 Then
                    ' First see if the diagram still fits the drawing field
                    If (maxShear * AppState.Scale.View.Scale * AppState.Scale.Scales.ShearScale) < diagonal Then
                        AppState.Scale.Scales.ShearScale = Math.Max(0, AppState.Scale.Scales.ShearScale + direction * 15 / AppState.Scale.View.Scale / maxShear)
                    Else
                        ' Set the value automatically
                        AppState.Scale.Scales.ShearScale = diagonal / AppState.Scale.View.Scale / maxShear
                    End If
                End If

            Case ResultKind2.BendingMoment
                If direction = 1 AndAlso maxMoment <> 0 Then
                    AppState.Scale.Scales.MomentScale = Math.Max(0, AppState.Scale.Scales.MomentScale + direction * 15 / AppState.Scale.View.Scale / maxMoment)
                ElseIf direction = -1 AndAlso maxMoment <> 0 Then
                    ' First see if the diagram still fits the drawing field
                    If (maxMoment * AppState.Scale.View.Scale * AppState.Scale.Scales.MomentScale) < diagonal Then
                        AppState.Scale.Scales.MomentScale = Math.Max(0, AppState.Scale.Scales.MomentScale + direction * 15 / AppState.Scale.View.Scale / maxMoment)
                    Else
                        ' Set the value automatically
                        AppState.Scale.Scales.MomentScale = diagonal / AppState.Scale.View.Scale / maxMoment
                    End If
                End If

            Case ResultKind2.Deflection
                maxDisplacement = ModelAndAnalysis.CurrentModel.MaxDisplacementInUnits()
                If Not maxDisplacement = 0 Then
                    AppState.Scale.Scales.DeflectionScale = Math.Max(0, AppState.Scale.Scales.DeflectionScale + direction * 15 / AppState.Scale.View.Scale / maxDisplacement)
                End If

        End Select
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)

    End Sub


    ''' <summary>
    ''' Called at start-up and after a failed command-line load. It overwrites every diagram
    ''' scale set with the scale buttons.
    ''' </summary>
    Public Sub LoadDefaultPictureScaleSettings()

        ' Set the default picture scale settings
        '--------------------------------------------------------
        AppState.Scale.View.Scale = 80.0

        AppState.Scale.Scales.SymbolSize = 2.0
        AppState.Scale.Scales.MomentScale = 0.3
        AppState.Scale.Scales.ShearScale = 0.3
        AppState.Scale.Scales.AxialScale = 0.3
        AppState.Scale.Scales.DeflectionScale = 0.3

    End Sub


    ''' <summary>
    ''' The back buffer is rendered first so the clipboard gets the current view.
    ''' Clipboard.SetImage throws ExternalException when the clipboard cannot be opened. Buffer
    ''' is disposed after success or that failure, but any other exception skips the Dispose.
    ''' </summary>
    Private Sub CopyImageToClipboard()

        ' Write the drawing to the Clipboard (Ctrl+C)
        '----------------------------------------------
        ViewRenderer.RenderBackBuffer(PbxDrawing, AppState.Scale, AppState.ResultKind)

        Try
            Dim image As Bitmap = AppState.Canvas
            System.Windows.Forms.Clipboard.SetImage(image)
            AnalysisController.ShowMessage(LblMessages, ResourceStrings.Lookup(-418967630), MessageKind.Information, 4)
        Catch ex As System.Runtime.InteropServices.ExternalException
            AnalysisController.ShowMessage(LblMessages, ResourceStrings.Lookup(-418952797) & ex.Message, MessageKind.Error, 4)
        End Try

        ' Be able to dispose it in the garbage collection
        AppState.Buffer.Dispose()

    End Sub

    Public Sub SetMainFormText()

        Me.Text = AppUtilities.GetFileTitle() & ResourceStrings.Lookup(-418969474) & AppState.ProgramTitle

    End Sub

    Private Sub DrawBackgroundImage(ByVal graphics As System.Drawing.Graphics)

        If AppState.Canvas IsNot Nothing Then
            graphics.DrawImage(AppState.Canvas, 0, 0)
        End If

    End Sub

    Private Function SnapToGrid(ByVal value As Double) As Double

        ' SUBFUNCTION TO CALCULATE THE SNAP POINT
        SnapToGrid = NumericMath.RoundToMultiple(value, CDbl(My.Settings.DrawGeneral_SnapSize))

    End Function

    Private Function PromptSaveChanges() As DialogResult

        ' Display the Asking to save Dialog
        Dim answer As DialogResult
        ' Give the user the option to save the drawing
        answer = MessageBox.Show(ResourceStrings.Lookup(-418969488), AppState.ProgramTitle, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        Return answer

    End Function

    Private Sub OnEditLayerClick(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Node commands act on _selectedIndex and element commands on _selectedElementNumber, so those
        ' must be set before the menu is used. Edit dialogs neither redraw nor clear results
        ' here.
        AppState.SelectedNode = _selectedIndex
        My.Forms.FrmNodeProperties.NodeNumber = _selectedIndex
        My.Forms.FrmNodeProperties.ShowDialog()

    End Sub

    Private Sub OnRemoveLayerClick(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Commands that change the model redraw and then clear the analysis results.
        ModelAndAnalysis.CurrentModel.DeleteNode(_selectedIndex, False)
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
        AnalysisController.ClearResults()

    End Sub

    Private Sub OnEditSectionClick(ByVal sender As Object, ByVal e As System.EventArgs)

        AppState.SelectedNode = _selectedIndex
        My.Forms.FrmNodeProperties.NodeNumber = _selectedIndex
        My.Forms.FrmNodeProperties.ShowDialog()

    End Sub

    Private Sub OnRemoveSectionClick(ByVal sender As Object, ByVal e As System.EventArgs)

        ModelAndAnalysis.CurrentModel.ClearNodalLoad(_selectedIndex)
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
        AnalysisController.ClearResults()

    End Sub

    Private Sub OnEditItemClick(ByVal sender As Object, ByVal e As System.EventArgs)

        AppState.LastElementId = _selectedElementNumber
        My.Forms.FrmElements.ShowDialog()

    End Sub

    Private Sub OnRemoveItemClick(ByVal sender As Object, ByVal e As System.EventArgs)

        ModelAndAnalysis.CurrentModel.FlipElement(_selectedElementNumber)
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
        AnalysisController.ClearResults()

    End Sub

    Private Sub OnMoveItemUpClick(ByVal sender As Object, ByVal e As System.EventArgs)

        ModelAndAnalysis.CurrentModel.DeleteElement(_selectedElementNumber)
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
        AnalysisController.ClearResults()

    End Sub

    Private Sub OnEditGroupClick(ByVal sender As Object, ByVal e As System.EventArgs)

        AppState.SelectedElement = _selectedElementNumber
        My.Forms.FrmElementalLoad.ElementNumber = _selectedElementNumber
        My.Forms.FrmElementalLoad.ShowDialog()

    End Sub

    Private Sub OnRemoveGroupClick(ByVal sender As Object, ByVal e As System.EventArgs)

        ModelAndAnalysis.CurrentModel.ClearElementalLoad(_selectedElementNumber)
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
        AnalysisController.ClearResults()

    End Sub

    Private Sub OnExitClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Close()

    End Sub

    Private Sub OnViewMenuClick(ByVal sender As Object, ByVal e As System.EventArgs)

        NewModel()

    End Sub

    Private Sub OnClearClick(ByVal sender As Object, ByVal e As System.EventArgs)

        OpenModel(String.Empty)

    End Sub

    Private Sub OnUndoClick(ByVal sender As Object, ByVal e As System.EventArgs)

        SaveCurrentFile()

    End Sub

    Private Sub OnRedoClick(ByVal sender As Object, ByVal e As System.EventArgs)

        SaveFileAs()

    End Sub

    Private Sub OnCopyImageClick(ByVal sender As Object, ByVal e As System.EventArgs)

        CopyImageToClipboard()

    End Sub


End Class
