' Event handlers for the main form's settings and help controls. They copy control values into the
' settings object from AppSettings.Current2(), restore default setting groups, open help topics,
' ask about units before a model file is opened, clear results and draw test shapes. Most handlers
' write a value and then redraw PbxDrawing through ViewRenderer.RenderToPictureBox, using the
' current AppState.Scale and ResultKind. Two class-wide flags control this.
' DoNotUpdateSettingsFromControls makes the change handlers return without writing.
' _isBatchUpdating lets the move-all handlers step every font-size control while OnFontSizeChanged
' holds back its own redraw, so the whole batch is drawn once.
Imports System.Drawing.Drawing2D

Partial Public Class FrmMain
    Inherits Form


#Disable Warning IDE0051 ' Remove unused private members
    ''' <summary>
    ''' Resets group 4 with RestoreDefaultSettings and then writes each color and fill value
    ''' explicitly. ApplySettingsToControls(4) runs only after every write, so the controls show the
    ''' values set here. The redraw comes last, so the picture uses those same values.
    ''' </summary>
    Private Sub ResetColorsToDefaults(sender As Object, e As EventArgs)
#Enable Warning IDE0051 ' Remove unused private members
        'Restore default settings
        RestoreDefaultSettings(4)
        'Update all the other controls
        AppSettings.Current2().ColorsGeneral_Axes = Color.Yellow
        ' The background (30,30,30) is darker than the grid (90,90,90), so grid lines stay visible
        ' against it.
        AppSettings.Current2().ColorsGeneral_Background = Color.FromArgb(30, 30, 30)
        AppSettings.Current2().ColorsGeneral_Grid = Color.FromArgb(90, 90, 90)
        AppSettings.Current2().ColorsModel_Nodes = Color.FromArgb(255, 255, 128)
        AppSettings.Current2().ColorsModel_Elements = Color.White
        AppSettings.Current2().ColorsModel_NodalLoads = Color.FromArgb(0, 255, 64)
        AppSettings.Current2().ColorsModel_ElementalLoads = Color.FromArgb(0, 215, 0)
        AppSettings.Current2().ColorsModel_Acceleration = Color.Coral
        AppSettings.Current2().ColorsNVM_BendingMoment = Color.FromArgb(255, 50, 50)
        AppSettings.Current2().ColorsNVM_ShearForce = Color.DeepSkyBlue
        AppSettings.Current2().ColorsNVM_AxialForce = Color.FromArgb(0, 215, 0)
        AppSettings.Current2().ColorsD_DeformedModel = Color.Cyan
        AppSettings.Current2().ColorsGUI_ActiveNode = Color.Red
        AppSettings.Current2().ColorsGUI_ActiveElement = Color.Red
        AppSettings.Current2().ColorsGUI_SnapRectangle = Color.OrangeRed
        AppSettings.Current2().ColorsGUI_ZoomWindow = Color.Silver
        AppSettings.Current2().ColorsGUI_CursorValues = Color.White
        AppSettings.Current2().ColorsF_SupportReactions = Color.DarkOrange
        AppSettings.Current2().ColorsF_ElementEndForces = Color.Red
        AppSettings.Current2().ColorsF_EquilibriumCalculations = Color.White
        ' The D suffix makes these Decimal literals, the same type as a NumericUpDown's Value.
        AppSettings.Current2().ColorsNVM_FillTransparencyAxialForce = 80D
        AppSettings.Current2().ColorsNVM_FillTransparencyShearForce = 80D
        AppSettings.Current2().ColorsNVM_FillTransparencyBendingMoment = 80D
        'Update all the other controls with default settings
        ApplySettingsToControls(4)
        'Redraw
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
    End Sub

#Disable Warning IDE0051 ' Remove unused private members
    ''' <summary>
    ''' Defaults are restored before the redraw and the status bar update, so both reflect the
    ''' restored group 6 values.
    ''' </summary>
    Private Sub RestoreSettingsGroupSix(sender As Object, e As EventArgs)
#Enable Warning IDE0051 ' Remove unused private members
        'Restore default settings
        RestoreDefaultSettings(6)
        'Redraw the model
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
        'Update status bar
        SetStatusBarItems()
    End Sub

#Disable Warning IDE0051 ' Remove unused private members
    Private Sub MoveAllItemsDown(sender As Object, e As EventArgs)
#Enable Warning IDE0051 ' Remove unused private members
        ' While this flag is set, OnFontSizeChanged still stores each new value but skips its
        ' redraw. Without the flag, fourteen separate redraws would run instead of the single one
        ' at the end.
        _isBatchUpdating = True
        ' DownButton lowers Value by the control's Increment, clamped at Minimum. A control
        ' already at its minimum keeps its value, so the other sizes still shrink while it stays
        ' the same.
        NumericUpDownModelPictureTitle.DownButton()
        NumericUpDownModelAxes.DownButton()
        NumericUpDownModelNodes.DownButton()
        NumericUpDownModelElements.DownButton()
        NumericUpDownModelNodalLoads.DownButton()
        NumericUpDownModelElementalLoads.DownButton()
        NumericUpDownModelAcceleration.DownButton()
        NumericUpDownNvmNodalValues.DownButton()
        NumericUpDownNvmIntermediateValues.DownButton()
        NumericUpDownNvmCursorPositions.DownButton()
        NumericUpDownNvmCursorValues.DownButton()
        NumericUpDownFSupportReactions.DownButton()
        NumericUpDownFElementEndForces.DownButton()
        NumericUpDownFEquilibriumCalculations.DownButton()
        ' The flag is cleared before the final redraw so later single changes redraw as normal.
        _isBatchUpdating = False
        'Redraw
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
    End Sub

#Disable Warning IDE0051 ' Remove unused private members
    Private Sub MoveAllItemsUp(sender As Object, e As EventArgs)
#Enable Warning IDE0051 ' Remove unused private members
        ' Same batching as MoveAllItemsDown: each UpButton step is stored without a redraw, and
        ' one redraw follows.
        _isBatchUpdating = True
        ' UpButton raises Value by Increment, clamped at Maximum. A control at its maximum stays
        ' put.
        NumericUpDownModelPictureTitle.UpButton()
        NumericUpDownModelAxes.UpButton()
        NumericUpDownModelNodes.UpButton()
        NumericUpDownModelElements.UpButton()
        NumericUpDownModelNodalLoads.UpButton()
        NumericUpDownModelElementalLoads.UpButton()
        NumericUpDownModelAcceleration.UpButton()
        NumericUpDownNvmNodalValues.UpButton()
        NumericUpDownNvmIntermediateValues.UpButton()
        NumericUpDownNvmCursorPositions.UpButton()
        NumericUpDownNvmCursorValues.UpButton()
        NumericUpDownFSupportReactions.UpButton()
        NumericUpDownFElementEndForces.UpButton()
        NumericUpDownFEquilibriumCalculations.UpButton()
        _isBatchUpdating = False
        'Redraw
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
    End Sub

#Disable Warning IDE0051 ' Remove unused private members
    Private Sub OnEnterKeyPressed(sender As Object, e As KeyEventArgs)
#Enable Warning IDE0051 ' Remove unused private members
        ' Makes Enter act like Tab, moving focus to the next control. SuppressKeyPress stops the
        ' Enter key from reaching the focused control.
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            SendKeys.Send("{TAB}")
        End If
    End Sub


#Disable Warning IDE0051 ' Remove unused private members
    Private Sub ValidateEmptyNumericInput(sender As Object, e As EventArgs)
#Enable Warning IDE0051 ' Remove unused private members
        ' DirectCast throws InvalidCastException if the handler is attached to anything other than
        ' a NumericUpDown.
        Dim numericControl As NumericUpDown = DirectCast(sender, NumericUpDown)
        ' A field the user has emptied is refilled with Minimum in both Text and Value. For
        ' example, with Minimum 6 the box shows "6" and Value becomes 6. Text is assigned a
        ' Decimal through implicit conversion to String.
        If numericControl.Text = String.Empty Then
            numericControl.Text = numericControl.Minimum
            numericControl.Value = numericControl.Minimum
        End If
    End Sub

#Disable Warning IDE0051 ' Remove unused private members
    Private Sub OnFontSizeChanged(sender As Object, e As EventArgs)
#Enable Warning IDE0051 ' Remove unused private members
        Dim numericControl As NumericUpDown = DirectCast(sender, NumericUpDown)
        ' While the controls are being filled from the settings, this returns before any write, so
        ' loading values does not write them straight back.
        If DoNotUpdateSettingsFromControls Then Return
        ' The cases match the controls' Name property exactly. A control whose name is not listed
        ' writes nothing but still causes a redraw. While all fonts are stepped at once
        ' (_isBatchUpdating) the redraw is left to the caller, which draws once at the end.
        Select Case numericControl.Name
            Case "NumericUpDownModelPictureTitle"
                ' Value is a Decimal, and it is stored as the setting with no rounding in this
                ' method.
                AppSettings.Current2().FontSize_PictureTitle = numericControl.Value
            Case "NumericUpDownModelAxes"
                AppSettings.Current2().FontSize_Axes = numericControl.Value
            Case "NumericUpDownModelNodes"
                AppSettings.Current2().FontSize_Nodes = numericControl.Value
            Case "NumericUpDownModelElements"
                AppSettings.Current2().FontSize_Elements = numericControl.Value
            Case "NumericUpDownModelNodalLoads"
                AppSettings.Current2().FontSize_NodalLoads = numericControl.Value
            Case "NumericUpDownModelElementalLoads"
                AppSettings.Current2().FontSize_ElementalLoads = numericControl.Value
            Case "NumericUpDownModelAcceleration"
                AppSettings.Current2().FontSize_Acceleration = numericControl.Value
            Case "NumericUpDownNvmNodalValues"
                AppSettings.Current2().FontSize_NVMNodalValues = numericControl.Value
            Case "NumericUpDownNvmIntermediateValues"
                AppSettings.Current2().FontSize_NVMIntermediateValues = numericControl.Value
            Case "NumericUpDownNvmCursorPositions"
                AppSettings.Current2().FontSize_NVMDFCursorPositions = numericControl.Value
            Case "NumericUpDownNvmCursorValues"
                AppSettings.Current2().FontSize_NVMDFCursorValues = numericControl.Value
            Case "NumericUpDownFSupportReactions"
                AppSettings.Current2().FontSize_FSupportReactions = numericControl.Value
            Case "NumericUpDownFElementEndForces"
                AppSettings.Current2().FontSize_FElementEndForces = numericControl.Value
            Case "NumericUpDownFEquilibriumCalculations"
                AppSettings.Current2().FontSize_FEquilibriumCalculations = numericControl.Value
        End Select
        ' For example, a single click on the Axes control writes FontSize_Axes and redraws at
        ' once. The same click made inside MoveAllItemsUp writes the setting but leaves the redraw
        ' to that method.
        If Not _isBatchUpdating Then ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
    End Sub


#Disable Warning IDE0051 ' Remove unused private members
    Private Sub RestoreSettingsGroupSeven(sender As Object, e As EventArgs)
#Enable Warning IDE0051 ' Remove unused private members
        'Restore default settings
        RestoreDefaultSettings(7)
        'Redraw the model
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
        'Update status bar
        SetStatusBarItems()
    End Sub

#Disable Warning IDE0051 ' Remove unused private members
    Private Sub OnElementLocalForcesAsDiagramsChanged(sender As Object, e As EventArgs)
#Enable Warning IDE0051 ' Remove unused private members
        If DoNotUpdateSettingsFromControls Then Return
        ' Reads this named button, not sender. Any button wired to this handler therefore stores
        ' the same value: whether this button is checked.
        AppSettings.Current2().Results_ElementLocalForcesAsDiagrams = RadioButton_ResultsElementLocalForcesAsDiagrams.Checked
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
    End Sub

#Disable Warning IDE0051 ' Remove unused private members
    Private Sub OnAnalysisReportUseColorsChanged(sender As Object, e As EventArgs)
#Enable Warning IDE0051 ' Remove unused private members
        If DoNotUpdateSettingsFromControls Then Return
        ' Like the handler above, stores the named radio button's Checked state whatever raised
        ' the event, then redraws.
        AppSettings.Current2().Results_AnalysisReportUseColors = RadioButton_ResultsReportUseColors.Checked
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
    End Sub

    Private Sub OnResultsCheckBoxChanged(sender As Object, e As EventArgs)
        If DoNotUpdateSettingsFromControls Then Return
        ' Each check box is matched by its Name. An unmatched name stores nothing but still
        ' triggers the redraw below, and a failed cast throws before anything is written.
        Select Case DirectCast(sender, CheckBox).Name
            Case "checkBoxResultsDisplacements"
                AppSettings.Current2().Results_Displacements_Checked = checkBoxResultsDisplacements.Checked
            Case "checkBoxResultsElemForces"
                AppSettings.Current2().Results_ElemForces_Checked = checkBoxResultsElemForces.Checked
            Case "checkBoxResultsConstrReactions"
                AppSettings.Current2().Results_ConstrReactions_Checked = checkBoxResultsConstrReactions.Checked
            Case "checkBoxResultsModel"
                AppSettings.Current2().Results_Model_Checked = checkBoxResultsModel.Checked
            Case "checkBoxResultsN"
                AppSettings.Current2().Results_N_Checked = checkBoxResultsN.Checked
            Case "checkBoxResultsV"
                AppSettings.Current2().Results_V_Checked = checkBoxResultsV.Checked
            Case "checkBoxResultsM"
                AppSettings.Current2().Results_M_Checked = checkBoxResultsM.Checked
            Case "checkBoxResultsD"
                AppSettings.Current2().Results_D_Checked = checkBoxResultsD.Checked
            Case "checkBoxResultsFBD"
                AppSettings.Current2().Results_FBD_Checked = checkBoxResultsFBD.Checked
        End Select
        'Redraw
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
    End Sub

#Disable Warning IDE0051 ' Remove unused private members
    Private Sub OpenHelpTopicOne(sender As Object, e As EventArgs)
#Enable Warning IDE0051 ' Remove unused private members
        ' HelpNavigator.Topic opens the named page inside the help file whose path is held in
        ' App_HelpFile.
        Help.ShowHelp(ParentForm, AppSettings.Current2().App_HelpFile, HelpNavigator.Topic, "01_Introduction.htm")
    End Sub

#Disable Warning IDE0051 ' Remove unused private members
    Private Sub OpenHelpTopicTwo(sender As Object, e As EventArgs)
#Enable Warning IDE0051 ' Remove unused private members
        ' Opens the help page on user periodic acceleration.
        Help.ShowHelp(ParentForm, AppSettings.Current2().App_HelpFile, HelpNavigator.Topic, "11_User_periodic_acceleration.htm")
    End Sub

#Disable Warning IDE0051 ' Remove unused private members
    Private Sub OpenHelpTopicThree(sender As Object, e As EventArgs)
#Enable Warning IDE0051 ' Remove unused private members
        ' Opens the getting-started help page.
        Help.ShowHelp(ParentForm, AppSettings.Current2().App_HelpFile, HelpNavigator.Topic, "03_Getting_started_with_ObmeVex.htm")
    End Sub

#Disable Warning IDE0051 ' Remove unused private members
    Private Sub OpenHelpTopicFour(sender As Object, e As EventArgs)
#Enable Warning IDE0051 ' Remove unused private members
        ' Opens the help page on mouse and keyboard controls.
        Help.ShowHelp(ParentForm, AppSettings.Current2().App_HelpFile, HelpNavigator.Topic, "04_Mouse_and_keyboard_controls.htm")
    End Sub

#Disable Warning IDE0051 ' Remove unused private members
    Private Sub OpenHelpTopicFive(sender As Object, e As EventArgs)
#Enable Warning IDE0051 ' Remove unused private members
        ' Opens the same introduction page as OpenHelpTopicOne.
        Help.ShowHelp(ParentForm, AppSettings.Current2().App_HelpFile, HelpNavigator.Topic, "01_Introduction.htm")
    End Sub

#Disable Warning IDE0051 ' Remove unused private members
    Private Sub OpenHelpTopicSix(sender As Object, e As EventArgs)
#Enable Warning IDE0051 ' Remove unused private members
        ' Opens the theory and theoretical background help page.
        Help.ShowHelp(ParentForm, AppSettings.Current2().App_HelpFile, HelpNavigator.Topic, "05_Theory_and_theoretical_background.htm")
    End Sub


#Disable Warning IDE0051 ' Remove unused private members
    Private Function ShowSaveUnitsPrompt() As DialogResult
#Enable Warning IDE0051 ' Remove unused private members
        ' Logs the question before showing it. The caller acts on the returned Yes, No or Cancel.
        ProgressLogger.Log(New String() {"Do you want to clear", "the model and analysis results and reset", "the units when loading a text file?"})
        Dim unitsText As String
        ' Maps the current unit system to a label: kNm gives "kN-m", Nm gives an empty label, and
        ' any other value gives "N-mm". For example, a kNm model shows "...reset displacement
        ' units will be: kN-m."
        Select Case ModelAndAnalysis.CurrentModel.Units.GetUnitSystem()
            Case Units.UnitSystem.kNm
                unitsText = "kN-m"
            Case Units.UnitSystem.Nm
                unitsText = String.Empty
            Case Else
                unitsText = "N-mm"
        End Select

        Return MessageBox.Show("Do you want to clear the current model and results before opening the model file? By clicking YES, reset displacement units will be: " & unitsText &
                               ".", AppState.ProgramTitle, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
    End Function

#Disable Warning IDE0051 ' Remove unused private members
    ''' <summary>
    ''' Same prompt as ShowSaveUnitsPrompt, with an added note about units for MTX files.
    ''' </summary>
    Private Function ShowUnitsChangePrompt() As DialogResult
#Enable Warning IDE0051 ' Remove unused private members
        ProgressLogger.Log(New String() {"Do you want to clear", "the model and analysis results and reset", "the units when loading a text file?"})
        Dim unitsText As String
        Select Case ModelAndAnalysis.CurrentModel.Units.GetUnitSystem()
            Case Units.UnitSystem.kNm
                unitsText = "kN-m"
            Case Units.UnitSystem.Nm
                unitsText = String.Empty
            Case Else
                unitsText = "N-mm"
        End Select

        ' The label is joined directly to ".MTX file...". A kNm model therefore reads "...will be:
        ' kN-m.MTX file reports displacements in [m]...".
        Return MessageBox.Show("Do you want to clear the current model and results before opening the model file? By clicking YES, reset displacement units will be: " & unitsText &
                               ".MTX file reports displacements in [m] - decimeters will probably be the most appropriate unit!", AppState.ProgramTitle, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
    End Function

#Disable Warning IDE0051 ' Remove unused private members
    Private Sub ResetModelAndAnalysis(sender As Object, e As EventArgs)
#Enable Warning IDE0051 ' Remove unused private members
        ' Results are cleared and the analysis reset before the view switches to Model. The redraw
        ' therefore shows the plain model, not stale result diagrams.
        ModelAndAnalysis.CurrentModel.ClearResults()
        AnalysisController.ResetAnalysis()
        AppState.ResultKind = AppState.ResultKind2.Model
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
        ' The message text comes from the resource table by its numeric key and is shown as
        ' information in LblMessages.
        AnalysisController.ShowMessage(LblMessages, ResourceStrings.Lookup(-418957556), AnalysisController.MessageKind.Information, 8)
    End Sub
#Disable Warning IDE0051 ' Remove unused private members
    Private Sub PaintDiagramSamples(sender As Object, e As EventArgs)
#Enable Warning IDE0051 ' Remove unused private members
        ' Graphics from CreateGraphics draw straight onto the picture box and are not kept. The
        ' next repaint of PbxDrawing overwrites these arcs.
        Dim p1 As New Pen(Color.Red, 1)
        Dim s1 As New SolidBrush(Color.Blue)
        ' Both arcs use the current view transform from AppState.Scale.View and the same 1-pixel
        ' red pen. One goes through DrawArcAt, the other through DrawArcAtInt, with different
        ' positions and radii.
        GraphDrawing.DrawArcAt(PbxDrawing.CreateGraphics(), AppState.Scale.View, p1, 1, 1, 1, 45, 90)
        GraphDrawing.DrawArcAtInt(PbxDrawing.CreateGraphics(), AppState.Scale.View, p1, -2, -2, 50, 45, 90)

        ' The pen and brush are disposed once drawing is finished.
        p1.Dispose()
        s1.Dispose()
    End Sub
    Public Sub DrawSampleShapes()
        ' The surface is stored in AppState.DrawingGraphics, so any code that later draws through
        ' that field also targets the picture box.
        AppState.DrawingGraphics = PbxDrawing.CreateGraphics()
        Dim p1 As New Pen(Color.Blue, 1)
        ' The arrow end cap applies to every open line drawn with this pen. The first line runs
        ' diagonally from (0,0) to (100,100).
        p1.EndCap = LineCap.ArrowAnchor
        AppState.DrawingGraphics.DrawLine(p1, 0, 0, 100, 100)
        Dim p4 As New GraphicsPath()
        ' The two segments form a right-angled corner at (50,10), ending at (50,50).
        p4.AddLine(10, 10, 50, 10)
        p4.AddLine(50, 10, 50, 50)
        ' A miter join draws that corner as a sharp point. It is set before DrawPath, so both the
        ' path and the rectangle after it use it.
        p1.LineJoin = LineJoin.Miter
        AppState.DrawingGraphics.DrawPath(p1, p4)
        ' The rectangle starts at (50,50) and is 50 wide and 40 high, so it reaches (100,90).
        Dim r1 As New Rectangle(50, 50, 50, 40)
        AppState.DrawingGraphics.DrawRectangle(p1, r1)
        ' The ellipse fills the 70 by 25 box whose corner is at (5,5).
        AppState.DrawingGraphics.DrawEllipse(New Pen(Color.Blue), New Rectangle(5, 5, 70, 25))
    End Sub
#Disable Warning IDE0051 ' Remove unused private members
    Private Sub PaintDrawingSamples(sender As Object, e As EventArgs)
#Enable Warning IDE0051 ' Remove unused private members
        Dim g As Graphics = PbxDrawing.CreateGraphics()
        Dim p1 As New Pen(Color.Red)
        ' A 5-pixel width makes the line, curve and polygon outlines below clearly visible.
        p1.Width = 5
        g.DrawLine(p1, 1, 1, 45, 65)
        g.DrawBezier(p1, 15, 15, 30, 30, 45, 30, 87, 20)
        ' DrawPolygon closes the shape by joining the last point (39,45) back to (1,1).
        g.DrawPolygon(p1, New PointF() {New PointF(1, 1), New PointF(20, 10),
                                        New PointF(5, 4), New PointF(100, 2), New PointF(200, 50), New PointF(39, 45)})
        Dim s1 As New SolidBrush(Color.Blue)
        ' The fill list repeats (20,20) at the end, which closes the shape at its starting point.
        g.FillPolygon(s1, New PointF() {New PointF(20, 20), New PointF(50, 100),
                                        New PointF(60, 10), New PointF(200, 4), New PointF(0, 0), New PointF(20, 20)})
        g.FillRectangle(s1, New RectangleF(50, 50, 100, 100))
        ' GDI+ measures angles clockwise from the x-axis, so 0 to 90 fills the lower-right quarter
        ' of the circle. The 300 by 300 box at (110,110) centers that circle at (260,260).
        g.FillPie(s1, New Rectangle(110, 110, 300, 300), 0, 90)
        Dim f1 As New Font("Verdana", 24)
        Dim b1 As LinearGradientBrush
        ' The gradient spans the form's ClientRectangle from left to right. Text color therefore
        ' depends on its horizontal position in the client area, shifting from red toward green.
        b1 = New LinearGradientBrush(ClientRectangle, Color.Red, Color.Green, LinearGradientMode.Horizontal)
        ' This call wraps the text inside a 100 by 200 box. The next call draws the same text
        ' unwrapped from the same origin, so the two overlap.
        g.DrawString("ObmeVex Forces", f1, b1, New RectangleF(10, 10, 100, 200))
        g.DrawString("ObmeVex Forces", f1, b1, 10, 10)
        Dim p2 As New Pen(Color.Red, 1)
        ' With caps on both ends, this line gets an arrowhead at (0,0) and at (30,130).
        p2.StartCap = LineCap.ArrowAnchor
        p2.EndCap = LineCap.ArrowAnchor
        g.DrawLine(p2, 0, 0, 30, 130)

        p1.Dispose()
    End Sub


#Disable Warning IDE0051 ' Remove unused private members
    Private Sub ClearAnalysisResults(sender As Object, e As EventArgs)
#Enable Warning IDE0051 ' Remove unused private members
        ' ClearData(2) runs first, then ClearResults. Setting ResultKind to Model afterwards keeps
        ' the redraw from asking for results that no longer exist.
        Dim result As Integer = ModelAndAnalysis.CurrentModel.ClearData(2)

        'Reset results
        ModelAndAnalysis.CurrentModel.ClearResults()
        AppState.ResultKind = AppState.ResultKind2.Model
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
    End Sub

#Disable Warning IDE0051 ' Remove unused private members
    Private Sub EmptyHandlerOne(sender As Object, e As EventArgs)
#Enable Warning IDE0051 ' Remove unused private members
        'Not used at the moment
    End Sub

#Disable Warning IDE0051 ' Remove unused private members
    ''' <summary>
    ''' Has an empty body, so raising it has no effect.
    ''' </summary>
    Private Sub EmptyHandlerTwo(sender As Object, e As EventArgs)
#Enable Warning IDE0051 ' Remove unused private members
    End Sub


End Class
