' Handles mouse and menu work on the drawing of the structural model. It covers panning, zooming
' about the pointer and zooming to a dragged window, finding the node and element under the
' pointer, drawing bars, adding nodes and stepping supports. It also runs the drawing-menu
' commands that move, copy, divide, hinge, renumber or strip supports from what is under the
' pointer. OnCanvasPointerMove fills the shared state the other handlers read: _selectedIndex,
' _selectedElementNumber, their flags, _worldCursorX/Y and _pointerScreenX/Y. A press and a
' release therefore act on whatever the last pointer move found. Drawing a bar spans two events:
' the press fixes the anchor and may create the start node, and the release creates the element
' once a material and a section exist. Node and element numbers are 1-based while the model arrays
' are 0-based, hence the "- 1" throughout, and every model edit re-renders through ViewRenderer
' and clears results through AnalysisController.
Partial Public Class FrmMain
    Inherits Form

#Region " FORM ACTIVATION SUBROUTINES "

    ''' <summary>
    ''' Focuses the drawing and marks it hovered only when a focus is pending, so that later wheel
    ''' input reaches the drawing and OnCanvasMouseMove zooms.
    ''' </summary>
    Private Sub OnCanvasEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        If _canvasFocusPending = True Then
            PbxDrawing.Focus()
            _canvasHovered = True
        End If
    End Sub
    ''' <summary>
    ''' Clearing the flag stops OnCanvasMouseMove from zooming until OnCanvasEnter or
    ''' OnCanvasPointerMove sets it again.
    ''' </summary>
    Private Sub OnCanvasLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        _canvasHovered = False
    End Sub

#End Region

#Region " PANEL SUBROUTINES "
    ''' <summary>
    ''' Zooms about the pointer. The world point under the pointer is read with the old scale, the
    ''' scale changes, and that world point is mapped back to the screen with the new scale. The
    ''' offsets then shift by the difference, so the same world point stays under the pointer. With
    ''' Delta 120 the scale is multiplied by 1 + 120 × 0.0015 = 1.18, and a negative Delta shrinks
    ''' it. The zoom cursor is shown only while the call runs, and the saved cursor is put back at
    ''' the end.
    ''' </summary>
    Private Sub OnCanvasMouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)


        Dim scrX As Integer = e.X
        Dim scrY As Integer = e.Y
        Dim currentCursor As Cursor
        currentCursor = PbxDrawing.Cursor
        PbxDrawing.Cursor = New Cursor(Me.GetType(), "ZoomCursor.ico")

        If _canvasHovered Then
            Dim realX As Double = GraphDrawing.ToAxisValue(scrX, AppState.Scale.View)
            Dim realY1 As Double = GraphDrawing.ToAxisValueWithOffset(scrY, AppState.Scale.View, PbxDrawing.Height)
            AppState.Scale.View.Scale *= 1 + (e.Delta * 0.0015F)

            ' The clamp runs before the back-mapping, so the offset correction uses the scale that
            ' was actually kept.
            ViewRenderer.ClampViewScale(AppState.Scale)

            Dim newRealX As Double = GraphDrawing.ToAxisLong(realX, AppState.Scale.View)
            Dim realY2 As Double = GraphDrawing.ToAxisLongWithOffset(realY1, AppState.Scale.View, PbxDrawing.Height)
            ' Shifts each offset by how far the kept world point moved on screen, rounded to whole
            ' pixels by CInt.
            AppState.Scale.View.OffsetX = CInt(AppState.Scale.View.OffsetX + (newRealX - scrX))
            AppState.Scale.View.OffsetY = CInt(AppState.Scale.View.OffsetY + (realY2 - scrY))

            ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
        End If
        PbxDrawing.Cursor = currentCursor
    End Sub

    ''' <summary>
    ''' Steps the restraint of the node under the pointer one state further on each call; it does
    ''' nothing unless the last pointer move found a node.
    ''' </summary>
    Private Sub CycleNodeConstraint(ByVal sender As Object, ByVal e As System.EventArgs)


        If _hasSelectedNode = True Then
            ' Each branch matches exactly one of the eight DX/DY/RZ combinations, so one call
            ' makes one step. The cycle runs none, DX, DY, DX+DY, all three, RZ, DX+RZ, DY+RZ, and
            ' then back to none.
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
            ' Re-renders only after a step, inside the selected-node guard.
            ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
        End If
    End Sub

    Private Sub OnCanvasMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)


        Dim scrX As Integer = e.X
        Dim scrY As Integer = e.Y
        Dim realX As Double
        Dim realY As Double
        ' Converts the press point to world coordinates up front; the node tool and a bar started
        ' on empty canvas place their node there when snap is off.
        realX = GraphDrawing.ToAxisValue(scrX, AppState.Scale.View)
        realY = GraphDrawing.ToAxisValueWithOffset(scrY, AppState.Scale.View, PbxDrawing.Height)
        ' Kept so that OnCanvasMouseUp can tell whether a window-zoom press was dragged at all.
        _mouseDownX = e.X
        _mouseDownY = e.Y
        Dim stringNumberToDisplay As String
        ' A press gives the drawing the focus, which brings it the wheel under Mono, selects the
        ' node or element under the pointer (set by OnCanvasPointerMove), and places a move or
        ' copy picked in the canvas menu.
        PbxDrawing.Focus()
        ' The node and element found by the last pointer move are published to AppState before any
        ' branch below can exit.
        If _hasSelectedNode Then AppState.SelectedNode = _selectedIndex
        If _hasSelectedElement Then AppState.SelectedElement = _selectedElementNumber
        ' A pending move or copy takes the left press before anything else. It is placed at the
        ' point the last pointer move computed, and the press ends there without touching the
        ' menus or the drawing state.
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso _pendingMoveCopy IsNot Nothing Then
            PlaceMoveOrCopy(_worldCursorX, _worldCursorY)
            Exit Sub
        End If

        ' A middle double click hands the view to ViewRenderer.AnimateView; the code below still
        ' treats the press as the start of a pan.
        If e.Button = Windows.Forms.MouseButtons.Middle Then
            If e.Clicks = 2 Then
                ViewRenderer.AnimateView(PbxDrawing, AppState.Scale, True, True, AppState.ResultKind)
            End If
        End If

        ' The replaced cursor is saved so that OnCanvasMouseUp can put it back when the pan ends.
        If e.Button = Windows.Forms.MouseButtons.Middle OrElse (e.Button = Windows.Forms.MouseButtons.Left AndAlso AppState.SelectionMode = AppState.DrawMode.ZoomMode) Then
            _cursorBeforePan = PbxDrawing.Cursor
            PbxDrawing.Cursor = New Cursor(Me.GetType(), "ZoomCursor.ico")
        End If

        ' The navigation modes get the general canvas menu, and every other mode gets the drawing
        ' menu whose node and bar items are set up below.
        If AppState.SelectionMode = AppState.DrawMode.ZoomMode OrElse AppState.SelectionMode = AppState.DrawMode.SelectMode OrElse AppState.SelectionMode = AppState.DrawMode.ZoomWindowMode Then
            PbxDrawing.ContextMenuStrip = CMSPaintCanvas
        Else
            PbxDrawing.ContextMenuStrip = CMSPaintCanvasWhileDrawingLines
        End If

        ' Node items appear only in drawing mode with no result view shown, and only when a node
        ' is under the pointer.
        If _hasSelectedNode = True AndAlso AppState.SelectionMode = AppState.DrawMode.DrawingMode AndAlso AppState.ResultKind = AppState.ResultKind2.None Then
            NodeMove.Visible = True
            NodeCopy.Visible = True
            NodeRotate.Visible = True
            NodeDelete.Visible = True
            SupportDeleteSupport.Visible = True
            ' Labels follow the numbering setting, using AlphabetLabel.ToLetters for letters
            ' instead of digits.
            If AppSettings.Current2().DrawModel_NodABCNumbering = True Then
                stringNumberToDisplay = AlphabetLabel.ToLetters(CLng(_selectedIndex))
            Else
                stringNumberToDisplay = CStr(_selectedIndex)
            End If
            ' The edit item appears only when the node already has a restraint or a spring, since
            ' there is then something to edit.
            If (ModelAndAnalysis.CurrentModel.IsNodeConstrained(CLng(_selectedIndex)) OrElse ModelAndAnalysis.CurrentModel.HasSpring(CLng(_selectedIndex))) Then
                SupportEditSupport.Visible = True
            Else
                SupportEditSupport.Visible = False
            End If
            NodeMove.Text = "Move " & stringNumberToDisplay
            NodeCopy.Text = "Copy " & stringNumberToDisplay & "..."
            NodeRotate.Text = "Rotate " & stringNumberToDisplay
            NodeDelete.Text = "Delete " & stringNumberToDisplay
            ' The delete item's wording depends on whether there is an existing support or spring
            ' to remove.
            If (ModelAndAnalysis.CurrentModel.IsNodeConstrained(CLng(_selectedIndex)) OrElse ModelAndAnalysis.CurrentModel.HasSpring(CLng(_selectedIndex))) Then
                SupportDeleteSupport.Text = "Delete " & stringNumberToDisplay & "..."
                SupportEditSupport.Text = "Edit " & stringNumberToDisplay
            Else
                SupportDeleteSupport.Text = "Delete Support " & stringNumberToDisplay
            End If
        Else
            NodeMove.Visible = False
            NodeCopy.Visible = False
            NodeRotate.Visible = False
            NodeDelete.Visible = False
            SupportDeleteSupport.Visible = False
            SupportEditSupport.Visible = False
        End If

        ' Bar items use _selectedElementNumber as the element number and follow the same mode rules as the
        ' node items.
        If _hasSelectedElement = True AndAlso AppState.SelectionMode = AppState.DrawMode.DrawingMode AndAlso AppState.ResultKind = AppState.ResultKind2.None Then
            BarMove.Visible = True
            BarCopy.Visible = True
            BarRotate.Visible = True
            BarDivide.Visible = True
            BarDelete.Visible = True
            Hinge_Release_Displacement.Visible = True
            ' Element labels follow their own numbering setting, separate from the node one.
            If AppSettings.Current2().DrawModel_EleABCNumbering = True Then
                stringNumberToDisplay = AlphabetLabel.ToLetters(CLng(_selectedElementNumber))
            Else
                stringNumberToDisplay = CStr(_selectedElementNumber)
            End If
            ' The second hinge item, used for editing, appears only when the element already has a
            ' hinge end.
            If ModelAndAnalysis.CurrentModel.bIsAHingeEnd(CLng(_selectedElementNumber)) = True Then
                Hinge_Release_Displacement2.Visible = True
            Else
                Hinge_Release_Displacement2.Visible = False
            End If
            BarMove.Text = "Move " & stringNumberToDisplay
            BarCopy.Text = "Copy " & stringNumberToDisplay & "..."
            BarRotate.Text = "Rotate " & stringNumberToDisplay
            BarDivide.Text = "Divide " & stringNumberToDisplay
            BarDelete.Text = "Delete " & stringNumberToDisplay
            If ModelAndAnalysis.CurrentModel.bIsAHingeEnd(CLng(_selectedElementNumber)) = True Then
                Hinge_Release_Displacement.Text = "Delete " & stringNumberToDisplay & "..."
                Hinge_Release_Displacement2.Text = "Edit " & stringNumberToDisplay
            Else
                Hinge_Release_Displacement.Text = "Hinge " & stringNumberToDisplay & "..."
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


        ' The node and element commands that are always in the drawing menu follow the items above.
        For Each item As ToolStripItem In {MnuCtxNodeProperties, MnuCtxNodalLoad, MnuCtxClearNodalLoad} : item.Available = NodeDelete.Available : Next
        For Each item As ToolStripItem In {MnuCtxElementProperties, MnuCtxFlipElement, MnuCtxElementalLoad, MnuCtxClearElementalLoad} : item.Available = BarDelete.Available : Next

        ' Renumbering swaps a node and an element in one command, so it needs both to be under the
        ' pointer.
        If ((_hasSelectedNode = True AndAlso _hasSelectedElement = True) AndAlso (AppState.SelectionMode = AppState.DrawMode.DrawingMode) AndAlso (AppState.ResultKind = AppState.ResultKind2.None)) Then
            NumberingChange.Visible = True
        Else
            NumberingChange.Visible = False
        End If

        ' With nothing under the pointer the drawing menu is disabled as a whole.
        If _hasSelectedNode = False AndAlso _hasSelectedElement = False Then
            CMSPaintCanvasWhileDrawingLines.Enabled = False
        Else
            CMSPaintCanvasWhileDrawingLines.Enabled = True
        End If


        ' Marks a zoom-window drag in progress; OnCanvasMouseUp checks and clears the flag.
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso AppState.SelectionMode = AppState.DrawMode.ZoomWindowMode Then
            _isZoomWindowDragging = True
        End If

        ' For a pan, the press stores offset plus pointer, which OnCanvasPointerMove subtracts
        ' from. For example, an offset of 100 with a press at x 40 stores 140; moving to x 60 sets
        ' the offset to 80, so the content follows the pointer.
        If e.Button = Windows.Forms.MouseButtons.Middle OrElse (e.Button = Windows.Forms.MouseButtons.Left AndAlso AppState.SelectionMode = AppState.DrawMode.ZoomMode) Then
            Me._dragStartX = AppState.Scale.View.OffsetX + scrX
            Me._dragStartY = AppState.Scale.View.OffsetY + scrY
            Exit Sub
        Else
            Dim currentx As Double
            Dim Currenty As Double
            ' currentx and Currenty are filled only with snap on and stay 0 otherwise. Every later
            ' use checks the same setting, so the zeros are not read.
            If AppSettings.Current2().DrawGeneral_SnapModeOption Then
                currentx = SnapToSnapSize(realX)
                Currenty = SnapToSnapSize(realY)
            End If
            ' Only a left press in the element tool with no result view starts a bar.
            If e.Button = Windows.Forms.MouseButtons.Left AndAlso AppState.SelectionMode = AppState.DrawMode.AddingElement AndAlso AppState.ResultKind = AppState.ResultKind2.None Then
                ' When the model has results and the prompt is not marked escaped, the answer
                ' decides what happens. No marks the prompt escaped so later presses skip it,
                ' Cancel ends the press, and Yes opens the hinge dialog and ends the press without
                ' starting a bar.
                If ModelAndAnalysis.CurrentModel.Analyzed = True AndAlso AppState.m_bEscaped = False Then
                    Dim ResultHinge As DialogResult = PromptSaveChanges()
                    If ResultHinge = Windows.Forms.DialogResult.No Then AppState.m_bEscaped = True
                    If ResultHinge <> Windows.Forms.DialogResult.Yes Then
                        Exit Sub
                    End If
                    My.Forms.FrmDeleteHingeEnd.ShowDialog()
                    Exit Sub
                End If
                ' Marks a bar in progress; OnCanvasMouseUp reads the flag to finish or drop the
                ' bar.
                _isDimensioning = True

                If _hasSelectedNode = True Then
                    ' The anchor is taken from the node's own coordinates rather than the pressed
                    ' pixel, so the rubber band starts exactly on the node.
                    _anchorScreenX = CInt(GraphDrawing.ToAxisLong(ModelAndAnalysis.CurrentModel.Node(_selectedIndex - 1).X.GivenValue, AppState.Scale.View))
                    _anchorScreenY = CInt(GraphDrawing.ToAxisLongWithOffset(ModelAndAnalysis.CurrentModel.Node(_selectedIndex - 1).Y.GivenValue, AppState.Scale.View, PbxDrawing.Height))
                    _anchorWorldX = ModelAndAnalysis.CurrentModel.Node(_selectedIndex - 1).X.GivenValue
                    _anchorWorldY = ModelAndAnalysis.CurrentModel.Node(_selectedIndex - 1).Y.GivenValue
                    _startNodeNumber = _selectedIndex
                    ' A bar started on an existing node needs no extra guard: a release on the
                    ' same node is caught in OnCanvasMouseUp by comparing _startNodeNumber with
                    ' _selectedIndex.
                    _hasDimensionEnd = False
                Else
                    ' Starting on empty canvas creates the start node at once; its number becomes
                    ' the bar's first node. The node is an undo step of its own.
                    If AppSettings.Current2().DrawGeneral_SnapModeOption Then
                        ' _pointerScreenX/Y are the screen position of the snapped point computed
                        ' by the last pointer move, which keeps the anchor on the grid point.
                        _anchorScreenX = _pointerScreenX
                        _anchorScreenY = _pointerScreenY
                        _anchorWorldX = currentx
                        _anchorWorldY = Currenty
                        ModelAndAnalysis.CurrentModel.AddNode(currentx, Currenty)
                        ' NodeCount after AddNode is taken as the new node's number. Setting
                        ' _hasDimensionEnd to True makes a release on the spot end with no bar,
                        ' until a pointer move away clears the flag.
                        _startNodeNumber = CInt(ModelAndAnalysis.CurrentModel.NodeCount())
                        _hasDimensionEnd = True
                    Else
                        _anchorScreenX = e.X
                        _anchorScreenY = e.Y
                        _anchorWorldX = realX
                        _anchorWorldY = realY
                        ModelAndAnalysis.CurrentModel.AddNode(realX, realY)
                        _startNodeNumber = CInt(ModelAndAnalysis.CurrentModel.NodeCount())
                        _hasDimensionEnd = True
                    End If
                    ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
                    ' The model has changed, so any results from an earlier analysis are cleared.
                    AnalysisController.ClearResults()
                End If
                PbxDrawing.Invalidate()
            End If
            ' The node tool adds a node where no node is, snapped as above; the support tool steps
            ' the restraint of the node under the pointer.
            If e.Button = Windows.Forms.MouseButtons.Left AndAlso AppState.SelectionMode = AppState.DrawMode.AddingNode AndAlso AppState.ResultKind = AppState.ResultKind2.None AndAlso Not _hasSelectedNode Then
                ModelAndAnalysis.CurrentModel.AddNode(If(AppSettings.Current2().DrawGeneral_SnapModeOption, currentx, realX), If(AppSettings.Current2().DrawGeneral_SnapModeOption, Currenty, realY))
                ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
                AnalysisController.ClearResults()
            End If
            ' The support tool acts only on a node under the pointer and reuses
            ' CycleNodeConstraint for the step.
            If e.Button = Windows.Forms.MouseButtons.Left AndAlso AppState.SelectionMode = AppState.DrawMode.AddingSupport AndAlso AppState.ResultKind = AppState.ResultKind2.None AndAlso _hasSelectedNode Then
                CycleNodeConstraint(sender, e)
                AnalysisController.ClearResults()
            End If
        End If
        ' Toolbar state is refreshed on every press that reaches the end; the pan, move/copy and
        ' prompt branches exit before this point.
        SetToolStripItems()
    End Sub

    Private Sub OnCanvasMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)

        Dim snappedX As Double
        Dim snappedY As Double
        Dim scrX As Integer = e.X
        Dim scrY As Integer = e.Y
        ' The release point is converted to world coordinates up front, for the snap and for a bar
        ' that ends on empty canvas.
        Dim realX As Double = GraphDrawing.ToAxisValue(scrX, AppState.Scale.View)
        Dim realY As Double = GraphDrawing.ToAxisValueWithOffset(scrY, AppState.Scale.View, PbxDrawing.Height)
        ' The end of a pan puts back the cursor that the press replaced.
        If _cursorBeforePan IsNot Nothing Then PbxDrawing.Cursor = _cursorBeforePan
        ' Cleared so that a later release without a pan press does not restore an old cursor.
        _cursorBeforePan = Nothing


        ' _isZoomWindowDragging is set by a left press in window-zoom mode and marks that a zoom window is
        ' being dragged.
        If _isZoomWindowDragging AndAlso (e.Button = Windows.Forms.MouseButtons.Left AndAlso AppState.SelectionMode = AppState.DrawMode.ZoomWindowMode) Then

            ' Repaints before anything else so the drawing reflects the drag having ended.
            PbxDrawing.Invalidate()
            _isZoomWindowDragging = False

            ' A zoom window needs the pointer to have moved since the press; _cursorPoint holds
            ' the position from the last pointer move. A click without a drag skips the fit and
            ' continues through the rest of the release.
            If (_mouseDownX <> _cursorPoint.X OrElse _mouseDownY <> _cursorPoint.Y) Then
                Dim PStartRealWorld As MathGeometry.TwoDPoint
                ' Both corners are converted with the view as it was, before FitViewToPoints
                ' changes it.
                PStartRealWorld.X = GraphDrawing.ToAxisValue(_mouseDownX, AppState.Scale.View)
                PStartRealWorld.Y = GraphDrawing.ToAxisValueWithOffset(_mouseDownY, AppState.Scale.View, PbxDrawing.Height)

                Dim PEndRealWorld As MathGeometry.TwoDPoint
                PEndRealWorld.X = GraphDrawing.ToAxisValue(_cursorPoint.X, AppState.Scale.View)
                PEndRealWorld.Y = GraphDrawing.ToAxisValueWithOffset(_cursorPoint.Y, AppState.Scale.View, PbxDrawing.Height)

                ViewRenderer.FitViewToPoints(PbxDrawing, AppState.Scale, PStartRealWorld, PEndRealWorld, AppState.ResultKind, False, True)
                Exit Sub
            End If
        End If


        ' With snap on, snappedX/Y hold the grid point for a bar that ends on empty canvas and the
        ' snap marker position is refreshed. With snap off they stay 0 and are not used.
        If AppSettings.Current2().DrawGeneral_SnapModeOption Then
            snappedX = SnapToSnapSize(realX)
            snappedY = SnapToSnapSize(realY)
            _pointerScreenX = CInt(GraphDrawing.ToAxisLong(snappedX, AppState.Scale.View))
            _pointerScreenY = CInt(GraphDrawing.ToAxisLongWithOffset(snappedY, AppState.Scale.View, PbxDrawing.Height))
        End If

        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)

        If e.Button = Windows.Forms.MouseButtons.Left Then  ' If LeftButton pressed...
            ' Drawing ends with no bar when the press created its own start node and the pointer
            ' never left it, or when the release is on the node the press started from.
            If _hasDimensionEnd OrElse (_startNodeNumber = _selectedIndex) Then
                _isDimensioning = False
            End If

            ' DRAWING A LINE
            If _isDimensioning Then

                ' A bar needs a material. Yes adds a default one and makes it material 1, No opens
                ' the materials editor, and Cancel drops the bar.
                If _isDimensioning AndAlso ModelAndAnalysis.CurrentModel.NumMATERIALS = 0 Then
                    Dim ResultMaterial As DialogResult = MessageBox.Show("There is no material. Do you want to add a default one (steel)? No opens the materials editor.", AppState.ProgramTitle, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Const eda As Double = 210 ' Default E
                    Const rhoa As Double = 7850 ' Default Rho
                    If ResultMaterial = Windows.Forms.DialogResult.Yes Then
                        Dim eN As Double = eda
                        Dim rhoN As Double = rhoa
                        ' The default values pass through UnitConversion.ConvertBetween when the
                        ' model is not in SI units.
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


                ' The same three-way choice for sections. Yes adds a default section with area
                ' 28.5 and inertia 1943, converted the same way when the model is not in SI units.
                If _isDimensioning AndAlso ModelAndAnalysis.CurrentModel.NumSECTIONS = 0 Then
                    Dim ResultSection As DialogResult = MessageBox.Show("There is no section. Do you want to add a default one (IPE 200)? No opens the sections editor.", AppState.ProgramTitle, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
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
                        My.Forms.FrmSectionsEditor.ShowDialog()
                    End If
                    If ResultSection = Windows.Forms.DialogResult.Cancel Then
                        _isDimensioning = False
                        Exit Sub
                    End If
                End If

                ' The editors opened by No may close with nothing added, so the model is checked
                ' again and one more chance is offered. The section prompt waits until a material
                ' exists.
                If _isDimensioning AndAlso ModelAndAnalysis.CurrentModel.NumMATERIALS = 0 Then
                    If MessageBox.Show("No material is active. Do you want to define a material now?", AppState.strWarning, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
                        My.Forms.FrmAddMaterialProperty.ShowDialog()
                    End If
                End If
                If _isDimensioning AndAlso ModelAndAnalysis.CurrentModel.NumSECTIONS = 0 AndAlso ModelAndAnalysis.CurrentModel.NumMATERIALS >= 1 Then
                    If MessageBox.Show("No section is active. Do you want to define a section now?", AppState.strWarning, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
                        My.Forms.FrmSectionsEditor.ShowDialog()
                    End If
                End If

                If _isDimensioning Then
                    ' Last guard before drawing: if either list is still empty, a warning is shown
                    ' and the bar is dropped.
                    If (ModelAndAnalysis.CurrentModel.NumMATERIALS < 1) OrElse (ModelAndAnalysis.CurrentModel.NumSECTIONS < 1) Then
                        'Must be at least one material and one section in the model
                        AnalysisController.ShowMessage(LblMessages, "Section and material properties are required in order to draw elements.", AnalysisController.MessageKind.Warning, 4.0F)
                        _isDimensioning = False
                        Exit Sub
                    End If
                End If

                ' An out-of-range default falls back to 1. For example, a DefaultMaterial of 0, or
                ' of 3 with two materials, becomes 1.
                If ModelAndAnalysis.CurrentModel.DefaultMaterial < 1 OrElse ModelAndAnalysis.CurrentModel.DefaultMaterial > ModelAndAnalysis.CurrentModel.NumMATERIALS Then
                    ModelAndAnalysis.CurrentModel.DefaultMaterial = 1
                End If

                If ModelAndAnalysis.CurrentModel.DefaultSection < 1 OrElse ModelAndAnalysis.CurrentModel.DefaultSection > ModelAndAnalysis.CurrentModel.NumSECTIONS Then
                    ModelAndAnalysis.CurrentModel.DefaultSection = 1
                End If

                ' A release on another existing node joins the start node to it; a release on the
                ' start node was already ruled out above.
                If _hasSelectedNode AndAlso _selectedIndex <> _startNodeNumber Then
                    ModelAndAnalysis.CurrentModel.AddElement(ModelAndAnalysis.CurrentModel.DefaultMaterial, ModelAndAnalysis.CurrentModel.DefaultSection, CLng(_startNodeNumber), CLng(_selectedIndex), False, False)
                End If

                ' A release on empty canvas creates the end node, snapped if snap is on, and the
                ' bar runs to the node count, which is taken as that new node's number.
                If Not (_hasSelectedNode) Then
                    If (AppSettings.Current2().DrawGeneral_SnapModeOption) Then
                        ModelAndAnalysis.CurrentModel.AddNode(snappedX, snappedY)
                    Else
                        ModelAndAnalysis.CurrentModel.AddNode(realX, realY)
                    End If
                    ModelAndAnalysis.CurrentModel.AddElement(ModelAndAnalysis.CurrentModel.DefaultMaterial, ModelAndAnalysis.CurrentModel.DefaultSection, CLng(_startNodeNumber), ModelAndAnalysis.CurrentModel.NodeCount(), False, False)
                End If

                ' Both flags are reset so the next press starts fresh, and CaptureModelAction
                ' records the model with the new bar.
                _isDimensioning = False
                _isZoomWindowDragging = False
                AnalysisController.CaptureModelAction()

                ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
                SetToolStripItems()
                SetStatusBarItems()
            End If
        End If
    End Sub

    ''' <summary>The cursor a pan press replaced with the zoom cursor; its release puts it back.</summary>
    Private _cursorBeforePan As Cursor
    ''' <summary>
    ''' The Move or Copy item of the drawing menu waiting for the left press that places it, and
    ''' the node (node items) or element (bar items) it acts on.
    ''' </summary>
    Private _pendingMoveCopy As ToolStripMenuItem
    ''' <summary>
    ''' The 1-based node or element number, set by OnMoveOrCopyClick and read by PlaceMoveOrCopy.
    ''' </summary>
    Private _pendingNumber As Integer

    ''' <summary>Drops a move or copy still waiting for its press, as Escape does; called where the model is replaced.</summary>
    Friend Sub CancelPendingMoveCopy()
        ' With no item pending, the next left press in OnCanvasMouseDown goes on to selection and
        ' drawing instead of PlaceMoveOrCopy.
        _pendingMoveCopy = Nothing
    End Sub

    ''' <summary>
    ''' Pointer moves on the drawing. A middle drag pans. Otherwise the pointer is kept for the
    ''' zoom window, the node and the element under it become the active ones (highlighted by
    ''' PaintCanvas and described in the info panel), and the snapped point is kept for the snap
    ''' marker, the rubber band of a bar being drawn and a pending move or copy.
    ''' </summary>
    Private Sub OnCanvasPointerMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PbxDrawing.MouseMove
        ' Kept for the zoom window, which OnCanvasMouseUp compares with the press point.
        _cursorPoint = e.Location
        ' The wheel zooms while the pointer is on the drawing, also in a window that was never
        ' activated (under X with no window manager Mono raises no Activated, so OnCanvasEnter
        ' does not set this).
        _canvasHovered = True
        If e.Button = Windows.Forms.MouseButtons.Middle OrElse (e.Button = Windows.Forms.MouseButtons.Left AndAlso AppState.SelectionMode = AppState.DrawMode.ZoomMode) Then
            ' The press stored offset + pointer, so the pressed point stays under the pointer.
            AppState.Scale.View.OffsetX = _dragStartX - e.X
            AppState.Scale.View.OffsetY = _dragStartY - e.Y
            ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
            Exit Sub
        End If
        ' Hit-testing runs in world units, so the pointer is converted once and every distance
        ' below is compared in model units.
        Dim model As ModelAndAnalysis.ModelStructure = ModelAndAnalysis.CurrentModel
        Dim pointer As New MathGeometry.TwoDPoint(GraphDrawing.ToAxisValue(e.X, AppState.Scale.View), GraphDrawing.ToAxisValueWithOffset(e.Y, AppState.Scale.View, PbxDrawing.Height))
        ' Tolerances in model units: a node within 10 pixels with snap to node on (3 without), an
        ' element within 5 pixels of its line and between its ends.
        Dim pixel As Double = 1 / AppState.Scale.View.Scale
        ' FindNodeAt returns 0 when no node is close enough, which _hasSelectedNode relies on.
        _selectedIndex = CInt(model.FindNodeAt(pointer, If(AppSettings.Current2().DrawGeneral_SnapToNodeOption, 10, 3) * pixel))
        _hasSelectedNode = _selectedIndex > 0
        _selectedElementNumber = 0
        ' The loop counts down and each hit overwrites the last, so when elements overlap the
        ' lowest-numbered one wins.
        For i As Integer = CInt(model.NumELEMENTS) To 1 Step -1
            Dim endI As New MathGeometry.TwoDPoint(model.Node(CInt(model.Element(i - 1).NodeI) - 1).X.GivenValue, model.Node(CInt(model.Element(i - 1).NodeI) - 1).Y.GivenValue)
            Dim endJ As New MathGeometry.TwoDPoint(model.Node(CInt(model.Element(i - 1).NodeJ) - 1).X.GivenValue, model.Node(CInt(model.Element(i - 1).NodeJ) - 1).Y.GivenValue)
            ' The second test keeps the hit within the bar's ends. The distances to both ends may
            ' exceed the length by at most 10 pixels, so a bar 100 units long at one unit per
            ' pixel allows a sum of up to 110, and points on the line's extension fail.
            If MathGeometry.DistancePointToLine2D(endI, endJ, pointer) <= 5 * pixel AndAlso MathGeometry.Distance2D(pointer, endI) + MathGeometry.Distance2D(pointer, endJ) <= MathGeometry.Distance2D(endI, endJ) + 10 * pixel Then _selectedElementNumber = i
        Next
        _hasSelectedElement = _selectedElementNumber > 0

        ' The point a press would use: the node under the pointer, else the grid point with snap
        ' on, else the pointer itself.
        If _hasSelectedNode Then
            _worldCursorX = model.Node(_selectedIndex - 1).X.GivenValue
            _worldCursorY = model.Node(_selectedIndex - 1).Y.GivenValue
        ElseIf AppSettings.Current2().DrawGeneral_SnapModeOption Then
            _worldCursorX = SnapToSnapSize(pointer.X)
            _worldCursorY = SnapToSnapSize(pointer.Y)
        Else
            _worldCursorX = pointer.X
            _worldCursorY = pointer.Y
        End If
        ' The chosen world point is mapped back to the screen for the snap marker, and for the
        ' anchor of a bar started on empty canvas with snap on.
        _pointerScreenX = CInt(GraphDrawing.ToAxisLong(_worldCursorX, AppState.Scale.View))
        _pointerScreenY = CInt(GraphDrawing.ToAxisLongWithOffset(_worldCursorY, AppState.Scale.View, PbxDrawing.Height))
        ' The rubber-band end follows the same point, so a bar drawn to a node ends on that node
        ' and not on the raw pointer.
        _dimensionEndX = _pointerScreenX
        _dimensionEndY = _pointerScreenY
        ' A bar started on empty canvas is drawn from its new start node once the pointer leaves it.
        If _isDimensioning AndAlso _selectedIndex <> _startNodeNumber Then _hasDimensionEnd = False

        ' The info panel shows the node first, then the element, and is cleared when the pointer
        ' is over neither.
        If _hasSelectedNode Then
            ShowNodeInfo(_selectedIndex)
        ElseIf _hasSelectedElement Then
            ShowElementInfo(_selectedElementNumber)
        Else
            InfoPanelClear()
        End If
        ' Invalidate asks for a repaint so the highlight, marker and rubber band follow the
        ' pointer.
        PbxDrawing.Invalidate()
    End Sub

    ''' <summary>
    ''' The nearest multiple of the snap size. SnapToGrid gives 0 for every value: its
    ''' NumericMath.RoundToDigits reads the number back from a format string that is a
    ''' ResourceStrings token.
    ''' </summary>
    Private Function SnapToSnapSize(ByVal value As Double) As Double
        ' Divides by the snap size, rounds, and multiplies back. With a size of 0.5, the value 1.3
        ' gives 2.6, which rounds to 3 and returns 1.5. Math.Round sends exact halves to the even
        ' integer, so 0.25 gives 0. A snap size of 0 gives NaN.
        Return Math.Round(value / CDbl(My.Settings.DrawGeneral_SnapSize)) * CDbl(My.Settings.DrawGeneral_SnapSize)
    End Function

#End Region

#Region " DRAWING MENU COMMANDS "

    ''' <summary>Move and Copy of a node or an element wait for the left press that places them.</summary>
    Private Sub OnMoveOrCopyClick(ByVal sender As Object, ByVal e As EventArgs) Handles NodeMove.Click, NodeCopy.Click, BarMove.Click, BarCopy.Click
        ' The clicked item itself is stored; PlaceMoveOrCopy compares it with the four items to
        ' tell move from copy and node from bar.
        _pendingMoveCopy = DirectCast(sender, ToolStripMenuItem)
        ' Node items take the node under the pointer and bar items take the element, each from the
        ' last pointer move.
        If sender Is NodeMove OrElse sender Is NodeCopy Then
            _pendingNumber = _selectedIndex
            AnalysisController.ShowMessage(LblMessages, "Click the new place of node " & ModelAndAnalysis.FormatNodeLabel(_pendingNumber) & ".", AnalysisController.MessageKind.Information, 6)
        Else
            _pendingNumber = _selectedElementNumber
            AnalysisController.ShowMessage(LblMessages, "Click the new place of the first node of element " & ModelAndAnalysis.FormatElementLabel(_pendingNumber) & ".", AnalysisController.MessageKind.Information, 6)
        End If
    End Sub

    ''' <summary>
    ''' Moves or copies the pending node or element by the step that brings the node (the first
    ''' node of the element) to x, y. A copied node takes the supports, springs and load of its
    ''' original; a copied element joins nodes already at its new ends.
    ''' </summary>
    Private Sub PlaceMoveOrCopy(ByVal x As Double, ByVal y As Double)
        Dim model As ModelAndAnalysis.ModelStructure = ModelAndAnalysis.CurrentModel
        ' Holds the node numbers to shift: one node for node items, or both ends for bar items.
        Dim ends() As Long = {_pendingNumber}
        If _pendingMoveCopy Is BarMove OrElse _pendingMoveCopy Is BarCopy Then ends = {model.Element(_pendingNumber - 1).NodeI, model.Element(_pendingNumber - 1).NodeJ}
        ' The step comes from the first node only. For example, a node at (2, 3) placed at (5, 3)
        ' gives dx 3 and dy 0, and for a bar both ends shift by that step.
        Dim dx As Double = x - model.Node(CInt(ends(0)) - 1).X.GivenValue
        Dim dy As Double = y - model.Node(CInt(ends(0)) - 1).Y.GivenValue
        For k As Integer = 0 To ends.Length - 1
            Dim n As Integer = CInt(ends(k)) - 1
            ' A move shifts the node in place, so every other element joined to it follows.
            If _pendingMoveCopy Is NodeMove OrElse _pendingMoveCopy Is BarMove Then
                model.Node(n).X.GivenValue += dx
                model.Node(n).Y.GivenValue += dy
            Else
                ' A copy first looks for a node already within 0.000001 of the target. A bar copy
                ' reuses such a node, while a node copy always adds a new one.
                ends(k) = model.FindNodeAt(New MathGeometry.TwoDPoint(model.Node(n).X.GivenValue + dx, model.Node(n).Y.GivenValue + dy), 0.000001)
                ' The new node is appended, and the code takes NodeCount as its number.
                If ends(k) = 0 OrElse _pendingMoveCopy Is NodeCopy Then
                    model.AddNode(model.Node(n).X.GivenValue + dx, model.Node(n).Y.GivenValue + dy)
                    ends(k) = model.NodeCount()
                End If
                If _pendingMoveCopy Is NodeCopy Then
                    ' A copied node takes the restraint, spring and nodal load of its source; the
                    ' index n still points at the source node.
                    model.Constraint(CInt(ends(k)) - 1) = model.Constraint(n)
                    model.Spring(CInt(ends(k)) - 1) = model.Spring(n)
                    model.NodalLoad(CInt(ends(k)) - 1) = model.NodalLoad(n)
                End If
            End If
        Next
        If _pendingMoveCopy Is BarCopy Then
            Dim bar As ModelAndAnalysis.ModelStructure.ElementStructure = model.Element(_pendingNumber - 1)
            ' The copied bar keeps the material, section and hinge ends of its source and joins
            ' the nodes found or created above.
            model.AddElement(bar.Material, bar.Section, ends(0), ends(1), bar.HingeI, bar.HingeJ)
        End If
        ' Clearing the pending item means the next left press selects and draws again.
        _pendingMoveCopy = Nothing
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
        AnalysisController.ClearResults()
    End Sub

    ''' <summary>Takes the supports and springs off the node.</summary>
    Private Sub OnDeleteSupportClick(ByVal sender As Object, ByVal e As EventArgs) Handles SupportDeleteSupport.Click
        ' Assigns Nothing to the node's restraint and spring entries, and then clears results
        ' because the model has changed.
        ModelAndAnalysis.CurrentModel.Constraint(_selectedIndex - 1) = Nothing
        ModelAndAnalysis.CurrentModel.Spring(_selectedIndex - 1) = Nothing
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
        AnalysisController.ClearResults()
    End Sub

    ''' <summary>Divides the element into the number of equal parts the user gives.</summary>
    Private Sub OnDivideElementClick(ByVal sender As Object, ByVal e As EventArgs) Handles BarDivide.Click
        ' Val reads the leading number of the reply, so an empty reply, a cancel or text gives 0
        ' and the method exits. CInt then rounds the count half to even, so 2.6 gives 3 and 2.5
        ' gives 2.
        Dim parts As Double = Val(InputBox("Equal parts of element " & ModelAndAnalysis.FormatElementLabel(_selectedElementNumber) & ":", AppState.ProgramTitle, "2"))
        If parts < 2 Then Exit Sub
        ModelAndAnalysis.CurrentModel.SubdivideElement(_selectedElementNumber, CInt(parts))
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
        AnalysisController.ClearResults()
    End Sub

    ''' <summary>The hinge items open the hinges of the element.</summary>
    Private Sub OnHingeClick(ByVal sender As Object, ByVal e As EventArgs) Handles Hinge_Release_Displacement.Click, Hinge_Release_Displacement2.Click
        ' The element number is passed both to AppState and to the dialog before it opens.
        AppState.SelectedElement = _selectedElementNumber
        My.Forms.FrmDeleteHingeEnd.ElementNumber = _selectedElementNumber
        My.Forms.FrmDeleteHingeEnd.ShowDialog()
    End Sub

    ''' <summary>
    ''' Gives the node, then the element, the number the user types: the node or element that had
    ''' that number takes the old one. An empty or unknown number leaves the numbering as it is.
    ''' </summary>
    Private Sub OnNumberingClick(ByVal sender As Object, ByVal e As EventArgs) Handles NumberingChange.Click
        Dim model As ModelAndAnalysis.ModelStructure = ModelAndAnalysis.CurrentModel
        Dim a As Integer = _selectedIndex
        ' The node is renumbered first. An empty reply gives 0, which fails the range check and
        ' leaves the node numbering as it is.
        Dim b As Integer = CInt(Val(InputBox("New number of node " & a & ":", AppState.ProgramTitle, CStr(a))))
        If b >= 1 AndAlso b <= model.NodeCount() AndAlso b <> a Then
            ' All four per-node arrays are swapped together, so supports, springs and loads stay
            ' with their node.
            SwapItems(model.Node, a, b) : SwapItems(model.Constraint, a, b) : SwapItems(model.Spring, a, b) : SwapItems(model.NodalLoad, a, b)
            For i As Integer = 0 To CInt(model.NumELEMENTS) - 1
                ' Element ends are remapped because the nodes changed places. With nodes 2 and 5
                ' swapped, a bar from 2 to 5 becomes 5 to 2 and still joins the same two points.
                If model.Element(i).NodeI = a Then model.Element(i).NodeI = b Else If model.Element(i).NodeI = b Then model.Element(i).NodeI = a
                If model.Element(i).NodeJ = a Then model.Element(i).NodeJ = b Else If model.Element(i).NodeJ = b Then model.Element(i).NodeJ = a
            Next
        End If
        ' The element step runs whether or not the node step did anything.
        a = _selectedElementNumber
        b = CInt(Val(InputBox("New number of element " & a & ":", AppState.ProgramTitle, CStr(a))))
        If b >= 1 AndAlso b <= model.NumELEMENTS AndAlso b <> a Then
            ' Element loads are swapped with the elements so they stay attached.
            SwapItems(model.Element, a, b) : SwapItems(model.ElementalLoad, a, b)
        End If
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
        AnalysisController.ClearResults()
    End Sub

    ''' <summary>Swaps items a and b (1-based) of a model array.</summary>
    Private Shared Sub SwapItems(Of T)(ByVal items() As T, ByVal a As Integer, ByVal b As Integer)
        ' Takes 1-based positions. When a equals b the array is unchanged, and an out-of-range
        ' position throws, which is why the callers check the range first.
        Dim item As T = items(a - 1)
        items(a - 1) = items(b - 1)
        items(b - 1) = item
    End Sub

#End Region

#Region " MENU DISPLAY PANEL CHECK SUB "

    Private Sub RefreshPanelToggleButton()

        ' The toggle image and the menu check both follow SplitMain's second panel. Image 0 is
        ' used when that panel is collapsed and image 1 when it is shown.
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
