' Builds and runs the results window: on load it copies the stored settings into its check boxes,
' radio buttons and sign-convention pictures, keeps the grids' header texts, and clears
' JustLoadedForm so the change handlers start writing back to settings. On Shown it fills the
' displacement, element-force and reaction grids, builds the rich-text report and redraws the main
' form's drawing. BuildResultsReport does nothing until the Load handler has cleared
' JustLoadedForm. The report's text sections follow the check boxes, while its diagrams follow
' AppSettings.Current2() flags. On closing, FrmMain is asked to refresh two of its settings
' sections so that changes made here appear there.
Imports MathGeometry

Partial Public Class FrmResults
    Inherits Form

    ' Public Variables, Objects, and Events as Declarations

    ' The tabs of FrmMain's settings panel that ApplySettingsToControls refreshes.
    Private Enum WindowsSection
        Windows_FontsSizeBold = 6
        Windows_ResultPanels = 7
    End Enum

    ' Drawing and FormatRTF methods

    Private Sub BuildResultsReport()

        Try

            Dim FontSize1 As Integer = 9
            Dim FontSize2 As Integer = 8

            ' Two font families are used at size 9, with an 8-point variant of the first. The same
            ' font sizes are also passed to each table section.
            Dim TextBoxFont As New Font(ResourceStrings.Lookup(-418954743), FontSize1)
            Dim TextBoxFontBold As New Font(ResourceStrings.Lookup(-418954743), FontSize1, FontStyle.Bold)
            Dim TextBoxFontSmall_HighDPI As New Font(ResourceStrings.Lookup(-418954743), FontSize2)
            Dim TextBoxFont2 As New Font(ResourceStrings.Lookup(-418930853), FontSize1)
            Dim TextBoxFont2Underline As New Font(ResourceStrings.Lookup(-418930853), FontSize1, FontStyle.Underline)
            Dim TextBoxFont2Bold As New Font(ResourceStrings.Lookup(-418930853), FontSize1, FontStyle.Bold)
            Dim TextBoxFont2BoldUnderline As New Font(ResourceStrings.Lookup(-418930853), FontSize1, FontStyle.Underline Or FontStyle.Bold)

            Dim TBox As New RichTextBox

            Dim TextBoxFontColor As Color = Color.Black
            Dim TextBoxBackColor As Color = Color.Transparent

            If JustLoadedForm = True Then Exit Sub

            ' The wait cursor and the message are set, and Refresh is called, before the long work
            ' so that the form repaints them first.
            Cursor.Current = Cursors.WaitCursor
            AnalysisController.ShowMessage(Label209, ResourceStrings.Lookup(-418929287), AnalysisController.MessageKind.Information, 4.0F)
            Refresh()

            TBox.Text = String.Empty
            AlphabetLabel.AddTextToRichTextBox(TBox, ResourceStrings.Lookup(-418929337),
                     TextBoxFontBold, TextBoxFontColor, TextBoxBackColor, HorizontalAlignment.Left, False)
            AlphabetLabel.AddTextToRichTextBox(TBox, ResourceStrings.Lookup(-418929381) & AppUtilities.GetProductNameAndVersion() & ResourceStrings.Lookup(-418929398),
                     TextBoxFont, TextBoxFontColor, TextBoxBackColor, HorizontalAlignment.Left, True)
            AlphabetLabel.AddTextToRichTextBox(TBox, ResourceStrings.Lookup(-418929406) & Date.Today.ToString(ResourceStrings.Lookup(-418929175)) & ResourceStrings.Lookup(-418947107),
                     TextBoxFont, TextBoxFontColor, TextBoxBackColor, HorizontalAlignment.Left, True)
            AlphabetLabel.AddTextToRichTextBox(TBox, Now.ToLongTimeString & ResourceStrings.Lookup(-418953302), TextBoxFont,
                     TextBoxFontColor, TextBoxBackColor, HorizontalAlignment.Left, False)

            'Add results to TextBox
            If CheckBox31.Checked = True Then AddNodeDisplacementsToRichTextBox(TBox, FontSize1, FontSize2)
            If CheckBox29.Checked = True Then AddSupportReactionsToRichTextBox(TBox, FontSize1, FontSize2)
            If CheckBox30.Checked = True Then AddElementEndForcesToRichTextBox(TBox, FontSize1, FontSize2)
            ' The same resource string is appended three times here to separate the tables from
            ' the diagrams, and twice after each diagram.
            TBox.AppendText(ResourceStrings.Lookup(-418953302))
            TBox.AppendText(ResourceStrings.Lookup(-418953302))
            TBox.AppendText(ResourceStrings.Lookup(-418953302))

            'Draw and add diagrams to TextBox
            Dim ImageDrawingTarget As New PictureBox
            Dim ModelBounds As TwoDPoint() = ModelAndAnalysis.CurrentModel.BoundingBoxCorners()
            Dim Pt1 As TwoDPoint = ModelBounds(0), Pt2 As TwoDPoint = ModelBounds(1) 'Bounding box
            Dim dX As Double = Pt2.X - Pt1.X
            Dim dY As Double = Pt2.Y - Pt1.Y
            Dim PictureSize As Integer = AppSettings.Current2().Results_PictSize
            Dim BBoxRatio As Double
            ' A zero-width bounding box gives a square image and avoids dividing by zero.
            If dX = 0 Then
                ImageDrawingTarget.Width = PictureSize
                ImageDrawingTarget.Height = PictureSize
            Else 'bounding box ratio
                ' The longer side gets PictureSize and the shorter side is divided by the aspect
                ' ratio, capped at 2, so it is never below half of PictureSize. Example:
                ' PictureSize 600, dX 10, dY 30 gives ratio 3, height 600 and width 600/2 = 300.
                ' With dX 10 and dY 8 the ratio is 0.8, so width is 600 and height is 600/1.25 =
                ' 480. With dY 0, 1/0 is Infinity, the cap gives 2, and height is 300.
                BBoxRatio = dY / dX
                Select Case BBoxRatio
                    Case >= 1 'Height is Bigger than Width
                        ImageDrawingTarget.Height = PictureSize
                        ImageDrawingTarget.Width = PictureSize / Math.Min(2.0, BBoxRatio)
                    Case < 1 'Width is Bigger than Height
                        ImageDrawingTarget.Width = PictureSize
                        ImageDrawingTarget.Height = PictureSize / Math.Min(2.0, (1 / BBoxRatio))
                End Select
            End If
            Dim RView As New AppState.DiagramState 'Needed for Drawing
            ' Indexes 0 to 5 pick the diagram kind passed to AnimateView. Each one is skipped when
            ' its Results_*_Checked setting is False. One DiagramState is shared by every diagram
            ' drawn in this report.
            For DiagramIndex As Integer = 0 To 5
                Select Case DiagramIndex
                    Case 0 'Model
                        If AppSettings.Current2().Results_Model_Checked = False Then Continue For
                    Case 1 ' N Diagram
                        If AppSettings.Current2().Results_N_Checked = False Then Continue For
                    Case 2 ' V Diagram
                        If AppSettings.Current2().Results_V_Checked = False Then Continue For
                    Case 3 ' M Diagrams
                        If AppSettings.Current2().Results_M_Checked = False Then Continue For
                    Case 4 ' Deformed
                        If AppSettings.Current2().Results_D_Checked = False Then Continue For
                    Case 5 ' FBD Diagrams
                        If AppSettings.Current2().Results_FBD_Checked = False Then Continue For
                End Select
                Call ViewRenderer.AnimateView(ImageDrawingTarget, RView, False, False, DiagramIndex)
                ' The bitmap drawn into AppState.Canvas reaches the RichTextBox through the
                ' clipboard, since Paste inserts it as an embedded image. The clipboard is cleared
                ' after each diagram.
                Clipboard.SetImage(AppState.Canvas)
                TBox.Paste()
                TBox.AppendText(ResourceStrings.Lookup(-418953302))
                TBox.AppendText(ResourceStrings.Lookup(-418953302))
                Clipboard.Clear()
            Next
            Me.RichTextBox5.Rtf = TBox.Rtf

            TBox.Dispose()

            Cursor.Current = Cursors.Default
            Label209.Visible = False

        Catch ex As Exception
            MsgBox(ResourceStrings.Lookup(-418929183) & ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
            AnalysisController.ShowMessage(Label209, ResourceStrings.Lookup(-418929243) & ex.Message, AnalysisController.MessageKind.Error, 4.0F)
        End Try

        If ModelAndAnalysis.CurrentModel.NodeCount() > 10 Then MyBase.Dispose()

    End Sub

    Private Sub OnCloseClicked(sender As Object, e As EventArgs) Handles btnExit15.Click, btnExitJoint.Click, btnExitJointSection.Click, Button74.Click
        ' Close, not Dispose, so that FormClosed passes the settings back to the main window.
        Me.Close()
    End Sub

    ' Form Loading and Export to Clipboard methods

    Public Sub MakeControlsFromSettings()
        Label182.BackColor = AppSettings.Current2().App_ColorConstrainedDOF
        Label186.BackColor = AppSettings.Current2().App_ColorSpringDOF
        Label208.BackColor = AppSettings.Current2().App_ColorConstrainedDOF
        Label210.BackColor = AppSettings.Current2().App_ColorSpringDOF
        Label205.BackColor = AppSettings.Current2().App_ColorHingeDOF
        RadioButton19.Checked = AppSettings.Current2().Results_ElementLocalForcesAsDiagrams
        RadioButton20.Checked = Not AppSettings.Current2().Results_ElementLocalForcesAsDiagrams
        RadioButton22.Checked = AppSettings.Current2().Results_AnalysisReportUseColors
        RadioButton21.Checked = Not AppSettings.Current2().Results_AnalysisReportUseColors
        CheckBox31.Checked = AppSettings.Current2().Results_Displacements_Checked
        CheckBox29.Checked = AppSettings.Current2().Results_ConstrReactions_Checked
        CheckBox30.Checked = AppSettings.Current2().Results_ElemForces_Checked
        CheckBox23.Checked = AppSettings.Current2().Results_Model_Checked
        CheckBox24.Checked = AppSettings.Current2().Results_N_Checked
        CheckBox25.Checked = AppSettings.Current2().Results_V_Checked
        CheckBox26.Checked = AppSettings.Current2().Results_M_Checked
        CheckBox27.Checked = AppSettings.Current2().Results_D_Checked
        CheckBox28.Checked = AppSettings.Current2().Results_FBD_Checked
        TextBox29.Text = AppSettings.Current2().Results_PictSize
        UpdateElementForcesView()
        Dim IIndex As Integer
        ' IIndex runs from 1 to 6 and is reduced by 1 to index ilsResults. Images 0 and 1 show the
        ' axial convention, 2 and 3 the shear convention, and 4 and 5 the moment convention, with
        ' the first of each pair used when the setting is True.
        If AppSettings.Current2().DrawNVM_AxialPositiveInTension = True Then
            IIndex = 1
        Else
            IIndex = 2
        End If
        PictureBox11.Image = ilsResults.Images(IIndex - 1)
        If AppSettings.Current2().DrawNVM_ShearPositiveClockwise = True Then
            IIndex = 3
        Else
            IIndex = 4
        End If
        PictureBox101.Image = ilsResults.Images(IIndex - 1)
        If AppSettings.Current2().DrawNVM_MomentPositiveBottomFiberTension = True Then
            IIndex = 5
        Else
            IIndex = 6
        End If
        PictureBox100.Image = ilsResults.Images(IIndex - 1)
    End Sub

    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Restore initial checkbox status

        Me.Text = AppState.ProgramTitle & ResourceStrings.Lookup(-418929025)
        ' Controls are filled before JustLoadedForm is cleared, so the handlers that check the
        ' flag do not write these values back into settings.
        MakeControlsFromSettings()

        'Get initial grid texts
        NodeDisplCol0Text = dgvNodoBeta.Columns(0).HeaderText
        NodeDisplCol1Text = dgvNodoBeta.Columns(1).HeaderText
        NodeDisplCol2Text = dgvNodoBeta.Columns(2).HeaderText

        ReactionsCol0Text = dgvJointSection.Columns(0).HeaderText
        ReactionsCol1Text = dgvJointSection.Columns(1).HeaderText
        ReactionsCol2Text = dgvJointSection.Columns(2).HeaderText

        ElemCol1Text = DataGridView6.Columns(1).HeaderText
        ElemCol2Text = DataGridView6.Columns(2).HeaderText
        ElemCol3Text = DataGridView6.Columns(3).HeaderText

        JustLoadedForm = False

        If ModelAndAnalysis.CurrentModel.NodeCount() > 10 Then
            My.Forms.FrmMain.Dispose()
        End If

    End Sub

    Private Sub OnFormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' Settings edited on this form live in AppSettings.Current2(). These two calls have
        ' FrmMain redraw the matching sections of its settings panel.
        My.Forms.FrmMain.ApplySettingsToControls(WindowsSection.Windows_ResultPanels)
        My.Forms.FrmMain.ApplySettingsToControls(WindowsSection.Windows_FontsSizeBold)
        MyBase.Dispose()

    End Sub

    Private Sub OnEnterKeyPressed(sender As Object, e As KeyEventArgs)
        ' Pressing the Enter key sends a key sequence instead
        If e.KeyCode = Keys.Enter Then
            ' SuppressKeyPress keeps Enter from reaching the control, and the resource key
            ' sequence is sent in its place.
            e.SuppressKeyPress = True
            SendKeys.Send(ResourceStrings.Lookup(-418952512))
        End If
    End Sub

    Private Sub OnNumericBoxValidating(sender As Object, e As EventArgs)
        Dim NUD As NumericUpDown = sender
        ' The child at index 1 holds the typed text. When the user has emptied it, both the text
        ' and Value are reset so the box is never left blank. Value = 0 requires 0 to lie between
        ' Minimum and Maximum, otherwise the setter throws.
        If NUD.Controls(1).Text = String.Empty Then
            NUD.Controls(1).Text = ResourceStrings.Lookup(-418967496)
            NUD.Value = 0
        End If
    End Sub

    Public Sub PopulateAllFormElementsAndDraw() Handles Me.Shown
        ' The grids are filled first, then the report is built, and then the main form's
        ' PbxDrawing is redrawn at the current AppState.Scale and ResultKind.
        FillDisplacementsGrid()
        FillElementForcesGrid()
        FillReactionsGrid()
        BuildResultsReport()
        ViewRenderer.RenderToPictureBox(My.Forms.FrmMain.PbxDrawing, AppState.Scale, AppState.ResultKind)
        If ModelAndAnalysis.CurrentModel.NodeCount() > 10 Then Stop
    End Sub

    Private Sub UpdateElementForcesView()
        ' Panel10 holds the diagram view and Panel9 the table view, and exactly one of them is
        ' made visible. Refresh repaints the newly shown panel at once.
        If AppSettings.Current2().Results_ElementLocalForcesAsDiagrams = True Then
            Panel9.Visible = False
            Panel10.Visible = True
            Panel10.Refresh()
        Else
            Panel9.Visible = True
            Panel9.Refresh()
            Panel10.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' One handler on RadioButton19 is enough, since its CheckedChanged fires both when it becomes
    ''' checked and when it becomes unchecked. It stores the choice, swaps the panels and refills
    ''' the element-force grid in that order.
    ''' </summary>
    Private Sub OnElementForcesToggled(sender As Object, e As EventArgs) Handles RadioButton19.CheckedChanged
        If JustLoadedForm = True Then Exit Sub
        AppSettings.Current2().Results_ElementLocalForcesAsDiagrams = RadioButton19.Checked
        UpdateElementForcesView()
        FillElementForcesGrid()
    End Sub

End Class
