Partial Public Class FrmMain
    Inherits Form

#Region " FORM ACTIVATION SUBROUTINES "

    Private Sub OnCanvasEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        If _canvasFocusPending = True Then
            ' The panel gets focus only when _canvasFocusPending is set, and _canvasHovered is set
            ' only here, so zooming needs that flag on entry.
            PbxDrawing.Focus()
            _canvasHovered = True
        End If
    End Sub
    Private Sub OnCanvasLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        _canvasHovered = False
    End Sub

#End Region

#Region " PANEL SUBROUTINES "
    Private Sub OnCanvasMouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)


        Dim scrX As Integer = e.X
        Dim scrY As Integer = e.Y
        Dim currentCursor As Cursor
        currentCursor = PbxDrawing.Cursor
        ' The zoom cursor shows only while this handler runs; the saved cursor is put back at the
        ' end.
        PbxDrawing.Cursor = New Cursor(Me.GetType(), "ZoomCursor.ico")

        If _canvasHovered Then
            ' The world point under the cursor is taken before the scale changes, so it can be
            ' projected back afterwards.
            Dim realX As Double = GraphDrawing.ToAxisValue(scrX, AppState.Scale.View)
            Dim realY1 As Double = GraphDrawing.ToAxisValueWithOffset(scrY, AppState.Scale.View, PbxDrawing.Height)
            ' Scales by 1 + Delta*0.0015, so one notch of Delta 120 gives a factor of 1.18 and
            ' Delta -120 gives 0.82.
            AppState.Scale.View.Scale *= 1 + (e.Delta * 0.0015F)

            ' The clamp must come before the point is projected back, or the origin shift would
            ' use a scale that is then overridden.
            ViewRenderer.ClampViewScale(AppState.Scale)

            Dim newRealX As Double = GraphDrawing.ToAxisLong(realX, AppState.Scale.View)
            Dim realY2 As Double = GraphDrawing.ToAxisLongWithOffset(realY1, AppState.Scale.View, PbxDrawing.Height)
            ' Moving the origin by the gap between the projected point and the cursor keeps that
            ' world point under the cursor after the zoom.
            AppState.Scale.View.OffsetX = CInt(AppState.Scale.View.OffsetX + (newRealX - scrX))
            AppState.Scale.View.OffsetY = CInt(AppState.Scale.View.OffsetY + (realY2 - scrY))

            ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
        End If
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
        PbxDrawing.Cursor = currentCursor
    End Sub

    Private Sub CycleNodeConstraint(ByVal sender As Object, ByVal e As System.EventArgs)


        ' Node numbers are 1-based and the Constraint array is 0-based, hence _selectedIndex - 1.
        If _hasSelectedNode = True Then
            ' Each call moves one step through all eight restraint states: none, DX, DY, DX+DY,
            ' all three, RZ, DX+RZ, DY+RZ, then back to none.
            If (ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).DXCon = False) AndAlso (ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).DYCon = False) AndAlso (ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).RZCon = False) Then
                'check DX
                ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).DXCon = True
            ElseIf (ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).DXCon = True) AndAlso (ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).DYCon = False) AndAlso (ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).RZCon = False) Then        'tic DY
                ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).DXCon = False
                ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).DYCon = True
            ElseIf (ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).DXCon = False) AndAlso (ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).DYCon = True) AndAlso (ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).RZCon = False) Then
                'Tic DX
                ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).DXCon = True
                ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).RZCon = False
            ElseIf (ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).DXCon = True) AndAlso (ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).DYCon = True) AndAlso (ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).RZCon = False) Then
                'tic RZ
                ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).RZCon = True
            ElseIf (ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).DXCon = True) AndAlso (ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).DYCon = True) AndAlso (ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).RZCon = True) Then
                'Untic DX,DY
                ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).DXCon = False
                ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).DYCon = False
            ElseIf (ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).DXCon = False) AndAlso (ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).DYCon = False) AndAlso (ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).RZCon = True) Then
                'Tic DX
                ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).DXCon = True
            ElseIf (ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).DXCon = True) AndAlso (ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).DYCon = False) AndAlso (ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).RZCon = True) Then
                'Untic DX, Tic DY
                ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).DXCon = False
                ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).DYCon = True
            ElseIf (ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).DXCon = False) AndAlso (ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).DYCon = True) AndAlso (ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).RZCon = True) Then
                'Untic DY, RZ
                ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).DYCon = False
                ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1).RZCon = False
            End If
            ' The display list is rebuilt so the new support symbol is drawn.
            ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
        End If
    End Sub

    Private Sub OnCanvasMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)


        Dim scrX As Integer = e.X
        Dim scrY As Integer = e.Y
        Dim realX As Double
        Dim realY As Double
        realX = GraphDrawing.ToAxisValue(scrX, AppState.Scale.View)
        realY = GraphDrawing.ToAxisValueWithOffset(scrY, AppState.Scale.View, PbxDrawing.Height)
        _mouseDownX = e.X
        _mouseDownY = e.Y
        Dim stringNumberToDisplay As String

        If e.Button = Windows.Forms.MouseButtons.Middle Then
            ' A middle double-click calls AnimateView; a single middle press only starts a pan.
            If e.Clicks = 2 Then
                ViewRenderer.AnimateView(PbxDrawing, AppState.Scale, True, True, AppState.ResultKind)
            End If
        End If

        If e.Button = Windows.Forms.MouseButtons.Middle OrElse (e.Button = Windows.Forms.MouseButtons.Left AndAlso AppState.SelectionMode = AppState.DrawMode.ZoomMode) Then
            PbxDrawing.Cursor = New Cursor(Me.GetType(), "ZoomCursor.ico")
        End If

        ' Zoom, select and window-zoom modes get the general canvas menu; other modes get the
        ' drawing menu.
        If AppState.SelectionMode = AppState.DrawMode.ZoomMode OrElse AppState.SelectionMode = AppState.DrawMode.SelectMode OrElse AppState.SelectionMode = AppState.DrawMode.ZoomWindowMode Then
            PbxDrawing.ContextMenuStrip = CMSPaintCanvas
        Else
            PbxDrawing.ContextMenuStrip = CMSPaintCanvasWhileDrawingLines
        End If

        ' Node items appear only in drawing mode with no results shown.
        If _hasSelectedNode = True AndAlso AppState.SelectionMode = AppState.DrawMode.DrawingMode AndAlso AppState.ResultKind = AppState.ResultKind2.None Then
            NodeMove.Visible = True
            NodeCopy.Visible = True
            NodeRotate.Visible = True
            NodeDelete.Visible = True
            SupportDeleteSupport.Visible = True
            ' The setting chooses letter labels from AlphabetLabel.ToLetters or plain numbers.
            If AppSettings.Current2().DrawModel_NodABCNumbering = True Then
                stringNumberToDisplay = AlphabetLabel.ToLetters(CLng(_selectedIndex))
            Else
                stringNumberToDisplay = CStr(_selectedIndex)
            End If
            ' Edit is offered only when the node already has a support or restraint.
            If (ModelAndAnalysis.CurrentModel.IsNodeConstrained(CLng(_selectedIndex)) OrElse ModelAndAnalysis.CurrentModel.HasSpring(CLng(_selectedIndex))) Then
                SupportEditSupport.Visible = True
            Else
                SupportEditSupport.Visible = False
            End If
            NodeMove.Text = "Move " & stringNumberToDisplay
            NodeCopy.Text = "Move " & stringNumberToDisplay & "..."
            NodeRotate.Text = "Rotate " & stringNumberToDisplay
            NodeDelete.Text = "Delete " & stringNumberToDisplay
            If (ModelAndAnalysis.CurrentModel.IsNodeConstrained(CLng(_selectedIndex)) OrElse ModelAndAnalysis.CurrentModel.HasSpring(CLng(_selectedIndex))) Then
                SupportDeleteSupport.Text = "Delete " & stringNumberToDisplay & "..."
                SupportEditSupport.Text = "Edit " & stringNumberToDisplay
            Else
                SupportDeleteSupport.Text = "Delete Support" & stringNumberToDisplay
            End If
        Else
            NodeMove.Visible = False
            NodeCopy.Visible = False
            NodeRotate.Visible = False
            NodeDelete.Visible = False
            SupportDeleteSupport.Visible = False
            SupportEditSupport.Visible = False
        End If

        ' Bar items use _currentStep as the element number and follow the same mode rules as the
        ' node items.
        If _hasElementForces = True AndAlso AppState.SelectionMode = AppState.DrawMode.DrawingMode AndAlso AppState.ResultKind = AppState.ResultKind2.None Then
            BarMove.Visible = True
            BarCopy.Visible = True
            BarRotate.Visible = True
            BarDivide.Visible = True
            BarDelete.Visible = True
            Hinge_Release_Displacement.Visible = True
            If AppSettings.Current2().DrawModel_EleABCNumbering = True Then
                stringNumberToDisplay = AlphabetLabel.ToLetters(CLng(_currentStep))
            Else
                stringNumberToDisplay = CStr(_currentStep)
            End If
            ' The second hinge item appears only when the element has a hinged end.
            If ModelAndAnalysis.CurrentModel.bIsAHingeEnd(CLng(_currentStep)) = True Then
                Hinge_Release_Displacement2.Visible = True
            Else
                Hinge_Release_Displacement2.Visible = False
            End If
            BarMove.Text = "Move " & stringNumberToDisplay
            BarCopy.Text = "Move " & stringNumberToDisplay & "..."
            BarRotate.Text = "Rotate " & stringNumberToDisplay
            BarDivide.Text = "Divide " & stringNumberToDisplay
            BarDelete.Text = "Delete " & stringNumberToDisplay
            If ModelAndAnalysis.CurrentModel.bIsAHingeEnd(CLng(_currentStep)) = True Then
                Hinge_Release_Displacement.Text = "Delete " & stringNumberToDisplay & "..."
                Hinge_Release_Displacement2.Text = "Edit " & stringNumberToDisplay
            Else
                Hinge_Release_Displacement.Text = "Hinge..." & stringNumberToDisplay
            End If
        Else
            BarMove.Visible = False
            BarCopy.Visible = False
            BarRotate.Visible = False
            BarDivide.Visible = False
            BarDelete.Visible = False
            Hinge_Release_Displacement.Visible = False
            Hinge_Release_Displacement2.Visible = False
        End If


        ' The numbering item needs both a node and an element selected.
        If ((_hasSelectedNode = True AndAlso _hasElementForces = True) AndAlso (AppState.SelectionMode = AppState.DrawMode.DrawingMode) AndAlso (AppState.ResultKind = AppState.ResultKind2.None)) Then
            NumberingChange.Visible = True
        Else
            NumberingChange.Visible = False
        End If

        ' The drawing menu is disabled when nothing is selected.
        If _hasSelectedNode = False AndAlso _hasElementForces = False Then
            CMSPaintCanvasWhileDrawingLines.Enabled = False
        Else
            CMSPaintCanvasWhileDrawingLines.Enabled = True
        End If


        ' Marks the start of a zoom-window drag; MouseUp clears it.
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso AppState.SelectionMode = AppState.DrawMode.ZoomWindowMode Then
            _isModelDirty = True
        End If

        If e.Button = Windows.Forms.MouseButtons.Middle OrElse (e.Button = Windows.Forms.MouseButtons.Left AndAlso AppState.SelectionMode = AppState.DrawMode.ZoomMode) Then
            ' Pan start stores origin plus cursor position. Exit Sub also skips SetToolStripItems.
            Me._dragStartX = AppState.Scale.View.OffsetX + scrX
            Me._dragStartY = AppState.Scale.View.OffsetY + scrY
            Exit Sub
        Else
            Dim currentx As Double
            Dim Currenty As Double
            ' currentx and Currenty are set only when snap is on and are read only in the snap
            ' branch below.
            If AppSettings.Current2().DrawGeneral_SnapModeOption Then
                currentx = SnapToGrid(realX)
                Currenty = SnapToGrid(realY)
            End If
            If e.Button = Windows.Forms.MouseButtons.Left AndAlso AppState.SelectionMode = AppState.DrawMode.DrawingMode AndAlso AppState.ResultKind = AppState.ResultKind2.None Then
                ' While results exist, a drawing click asks first; no bar is started on this
                ' click.
                If ModelAndAnalysis.CurrentModel.Analyzed = True AndAlso AppState.m_bEscaped = False Then
                    Dim ResultHinge As DialogResult = PromptSaveChanges()
                    ' No sets m_bEscaped, so later clicks draw without asking again.
                    If ResultHinge = Windows.Forms.DialogResult.No Then AppState.m_bEscaped = True
                    If ResultHinge <> Windows.Forms.DialogResult.Yes Then
                        Exit Sub
                    End If
                    ' After Yes, this form opens and the click ends here.
                    My.Forms.FrmDeleteHingeEnd.ShowDialog()
                    Exit Sub
                End If
                _isDimensioning = True

                ' Starting on an existing node anchors the bar at that node's stored coordinates.
                If _hasSelectedNode = True Then
                    _anchorScreenX = CInt(GraphDrawing.ToAxisLong(ModelAndAnalysis.CurrentModel.Node(_selectedIndex - 1).X.GivenValue, AppState.Scale.View))
                    _anchorScreenY = CInt(GraphDrawing.ToAxisLongWithOffset(ModelAndAnalysis.CurrentModel.Node(_selectedIndex - 1).Y.GivenValue, AppState.Scale.View, PbxDrawing.Height))
                    _anchorWorldX = ModelAndAnalysis.CurrentModel.Node(_selectedIndex - 1).X.GivenValue
                    _anchorWorldY = ModelAndAnalysis.CurrentModel.Node(_selectedIndex - 1).Y.GivenValue
                    _mouseDownX2 = _selectedIndex
                    _hasDimensionEnd = False
                Else
                    ' Starting on empty canvas creates the start node at once; its number becomes
                    ' the bar's first node.
                    If AppSettings.Current2().DrawGeneral_SnapModeOption Then
                        ' These screen values are the snapped ones stored by the last mouse-up.
                        _anchorScreenX = _mouseDownY2
                        _anchorScreenY = _selectionCount
                        _anchorWorldX = currentx
                        _anchorWorldY = Currenty
                        ModelAndAnalysis.CurrentModel.AddNode(currentx, Currenty)
                        _mouseDownX2 = CInt(ModelAndAnalysis.CurrentModel.NodeCount())
                        _hasDimensionEnd = True
                    Else
                        _anchorScreenX = e.X
                        _anchorScreenY = e.Y
                        _anchorWorldX = realX
                        _anchorWorldY = realY
                        ModelAndAnalysis.CurrentModel.AddNode(realX, realY)
                        _mouseDownX2 = CInt(ModelAndAnalysis.CurrentModel.NodeCount())
                        _hasDimensionEnd = True
                    End If
                    ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
                End If
                PbxDrawing.Invalidate()
            End If
        End If
        SetToolStripItems()
    End Sub

    Private Sub OnCanvasMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)

        Dim nex As Double
        Dim Ney As Double
        Dim scrX As Integer = e.X
        Dim scrY As Integer = e.Y
        Dim realX As Double = GraphDrawing.ToAxisValue(scrX, AppState.Scale.View)
        Dim realY As Double = GraphDrawing.ToAxisValueWithOffset(scrY, AppState.Scale.View, PbxDrawing.Height)


        ' _isModelDirty is set by a left press in window-zoom mode and marks that a zoom window is
        ' being dragged.
        If _isModelDirty AndAlso (e.Button = Windows.Forms.MouseButtons.Left AndAlso AppState.SelectionMode = AppState.DrawMode.ZoomWindowMode) Then

            PbxDrawing.Invalidate()
            _isModelDirty = False

            ' A click with no movement would give a zero-size window, so it falls through instead
            ' of fitting the view.
            If (_mouseDownX <> _cursorPoint.X OrElse _mouseDownY <> _cursorPoint.Y) Then
                Dim PStartRealWorld As MathGeometry.TwoDPoint
                PStartRealWorld.X = GraphDrawing.ToAxisValue(_mouseDownX, AppState.Scale.View)
                PStartRealWorld.Y = GraphDrawing.ToAxisValueWithOffset(_mouseDownY, AppState.Scale.View, PbxDrawing.Height)

                Dim PEndRealWorld As MathGeometry.TwoDPoint
                PEndRealWorld.X = GraphDrawing.ToAxisValue(_cursorPoint.X, AppState.Scale.View)
                PEndRealWorld.Y = GraphDrawing.ToAxisValueWithOffset(_cursorPoint.Y, AppState.Scale.View, PbxDrawing.Height)

                ViewRenderer.FitViewToPoints(PbxDrawing, AppState.Scale, PStartRealWorld, PEndRealWorld, AppState.ResultKind2.None, False, True)
                Exit Sub
            End If
        End If


        If AppSettings.Current2().DrawGeneral_SnapModeOption Then
            nex = SnapToGrid(realX)
            Ney = SnapToGrid(realY)
            ' The snapped screen position is kept for the next press, which uses it as the anchor
            ' when snap is on.
            _mouseDownY2 = CInt(GraphDrawing.ToAxisLong(nex, AppState.Scale.View))
            _selectionCount = CInt(GraphDrawing.ToAxisLongWithOffset(Ney, AppState.Scale.View, PbxDrawing.Height))
        End If

        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)

        If e.Button = Windows.Forms.MouseButtons.Left Then  ' If LeftButton pressed...
            ' Drawing ends with no bar when the press created its own start node, or when the
            ' release is on the node the press started from.
            If _hasDimensionEnd OrElse (_mouseDownX2 = _selectedIndex) Then
                _isDimensioning = False
            End If

            ' DRAWING A LINE
            If _isDimensioning Then

                ' With no material, Yes adds a default one and makes it number 1, No opens the
                ' material form, and Cancel stops drawing.
                If _isDimensioning AndAlso ModelAndAnalysis.CurrentModel.NumMATERIALS = 0 Then
                    Dim ResultMaterial As DialogResult = ShowSaveUnitsPrompt()
                    Const eda As Double = 210 ' Default E
                    Const rhoa As Double = 7850 ' Default Rho
                    If ResultMaterial = Windows.Forms.DialogResult.Yes Then
                        Dim eN As Double = eda
                        Dim rhoN As Double = rhoa
                        If Not ModelAndAnalysis.CurrentModel.IsSIUnits() Then
                            eN = UnitConversion.ConvertBetween(eN, ModelAndAnalysis.QuantityKind.Modulus, ModelAndAnalysis.ImperialUnits, ModelAndAnalysis.CurrentModel.Units)
                            rhoN = UnitConversion.ConvertBetween(rhoN, ModelAndAnalysis.QuantityKind.Density, ModelAndAnalysis.ImperialUnits, ModelAndAnalysis.CurrentModel.Units)
                        End If
                        ModelAndAnalysis.CurrentModel.AddNewMaterial("", eN, rhoN)
                        ModelAndAnalysis.CurrentModel.DefaultMaterial = 1
                    End If

                    If ResultMaterial = Windows.Forms.DialogResult.No Then
                        My.Forms.FrmAddMaterialProperty.ShowDialog()
                    End If
                    If ResultMaterial = Windows.Forms.DialogResult.Cancel Then
                        _isDimensioning = False
                        Exit Sub
                    End If
                End If


                ' Same pattern for sections; Cancel stops drawing.
                If _isDimensioning AndAlso ModelAndAnalysis.CurrentModel.NumSECTIONS = 0 Then
                    Dim ResultSection As DialogResult = ShowUnitsChangePrompt()
                    If ResultSection = Windows.Forms.DialogResult.Yes Then
                        Dim AN As Double = 28.5
                        Dim Is2N As Double = 1943
                        If Not ModelAndAnalysis.CurrentModel.IsSIUnits() Then
                            AN = UnitConversion.ConvertBetween(AN, ModelAndAnalysis.QuantityKind.Area, ModelAndAnalysis.ImperialUnits, ModelAndAnalysis.CurrentModel.Units)
                            Is2N = UnitConversion.ConvertBetween(Is2N, ModelAndAnalysis.QuantityKind.Inertia, ModelAndAnalysis.ImperialUnits, ModelAndAnalysis.CurrentModel.Units)
                        End If
                        ModelAndAnalysis.CurrentModel.AddNewSection("", AN, Is2N)
                        ModelAndAnalysis.CurrentModel.DefaultSection = 1
                    End If

                    If ResultSection = Windows.Forms.DialogResult.No Then
                        My.Forms.FrmAddMaterialProperty.ShowDialog()
                    End If
                    If ResultSection = Windows.Forms.DialogResult.Cancel Then
                        _isDimensioning = False
                        Exit Sub
                    End If
                End If

                ' The dialogs above can close without adding anything, so the user is asked once
                ' more.
                If _isDimensioning AndAlso ModelAndAnalysis.CurrentModel.NumMATERIALS = 0 Then
                    If MessageBox.Show("No material is active. Do you want to define a material now?", AppState.strWarning, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
                        My.Forms.FrmAddMaterialProperty.ShowDialog()
                    End If
                End If
                ' A section is asked for only after a material exists.
                If _isDimensioning AndAlso ModelAndAnalysis.CurrentModel.NumSECTIONS = 0 AndAlso ModelAndAnalysis.CurrentModel.NumMATERIALS >= 1 Then
                    If MessageBox.Show("No section is active. Do you want to define a section now?", AppState.strWarning, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
                        My.Forms.FrmSectionsEditor.ShowDialog()
                    End If
                End If

                If _isDimensioning Then
                    ' Material and section counts are checked once more; with either still zero
                    ' the bar is dropped and a 4-second warning is shown.
                    If (ModelAndAnalysis.CurrentModel.NumMATERIALS < 1) OrElse (ModelAndAnalysis.CurrentModel.NumSECTIONS < 1) Then
                        'Must be at least one material and one section in the model
                        AnalysisController.ShowMessage(LblMessages, "Section and material properties are required in order to draw elements.", AnalysisController.MessageKind.Warning, 4.0F)
                        _isDimensioning = False
                        Exit Sub
                    End If
                End If

                ' Keeps the default inside 1..NumMATERIALS. With 2 materials and a default of 3,
                ' it falls back to 1.
                If ModelAndAnalysis.CurrentModel.DefaultMaterial < 1 OrElse ModelAndAnalysis.CurrentModel.DefaultMaterial > ModelAndAnalysis.CurrentModel.NumMATERIALS Then
                    ModelAndAnalysis.CurrentModel.DefaultMaterial = 1
                End If

                If ModelAndAnalysis.CurrentModel.DefaultSection < 1 OrElse ModelAndAnalysis.CurrentModel.DefaultSection > ModelAndAnalysis.CurrentModel.NumSECTIONS Then
                    ModelAndAnalysis.CurrentModel.DefaultSection = 1
                End If

                ' Releasing over a node other than the start node joins the two with a bar.
                If _hasSelectedNode AndAlso _selectedIndex <> _mouseDownX2 Then
                    ModelAndAnalysis.CurrentModel.AddElement(ModelAndAnalysis.CurrentModel.DefaultMaterial, ModelAndAnalysis.CurrentModel.DefaultSection, CLng(_mouseDownX2), CLng(_selectedIndex), False, False)
                End If

                ' Releasing over empty space creates the end node, snapped or raw, and joins it to
                ' the start node.
                If Not (_hasSelectedNode) Then
                    If (AppSettings.Current2().DrawGeneral_SnapModeOption) Then
                        ModelAndAnalysis.CurrentModel.AddNode(nex, Ney)
                    Else
                        ModelAndAnalysis.CurrentModel.AddNode(realX, realY)
                    End If
                    ModelAndAnalysis.CurrentModel.AddElement(ModelAndAnalysis.CurrentModel.DefaultMaterial, ModelAndAnalysis.CurrentModel.DefaultSection, CLng(_mouseDownX2), ModelAndAnalysis.CurrentModel.NodeCount(), False, False)
                End If

                _isDimensioning = False
                _isModelDirty = False

                ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
                SetToolStripItems()
            End If
        End If
    End Sub
#End Region

#Region " MENU DISPLAY PANEL CHECK SUB "

    Private Sub RefreshPanelToggleButton()

        ' Image 0 shows while Panel2 is collapsed and image 1 while it is shown; the menu check
        ' follows the same state.
        If SplitMain.Panel2Collapsed = True Then
            Me.BtnShowHideLeftPanel.Image = Me.ImageList1.Images(0)
            MnuViewLeftPanel.Checked = False
        Else
            Me.BtnShowHideLeftPanel.Image = Me.ImageList1.Images(1)
            MnuViewLeftPanel.Checked = True
        End If
    End Sub

#End Region

End Class
