' Paints the drawing PictureBox, first refreshing the back buffer and copying the shared canvas
' image, then drawing interactive overlays on top of it. Overlays include the zoom-window rubber
' band, the active node, the snap square, a dimension line with relative coordinates, cursor value
' labels for the current result view, the highlighted selected element and, for end-force results,
' arrows, arcs and values at both ends of that element. Form fields updated by the mouse handlers
' (cursor, anchor, selection numbers and label texts) decide what appears and where. Scale and
' result kind come from AppState, and colours and font sizes from AppSettings.Current2.
Option Strict On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Drawing.Font

Partial Public Class FrmMain
    Inherits Form

    'GRAPHICS
    'PENS AND BRUSHES

    'STRING FORMATS


    ''' <summary>
    ''' METHOD:     PaintCanvas
    ''' Handles the PbxDrawing Paint event. Draws the objects (selection rectangle labels etc.) which are to be drawn on the buffer because PbxDrawing color is another and the translucent rectangles won't be cool!
    ''' </summary>
    ''' <param name="e">Is and argument which comes from raising the PictureBox Paint event</param>
    Private Sub PaintCanvas(sender As Object, e As PaintEventArgs)
        ' Quality settings apply to this paint's Graphics only: anti-aliased shapes and ClearType
        ' text, with speed-oriented compositing, interpolation and pixel offset for the large
        ' canvas blit.
        Dim objGraphics As Graphics = e.Graphics
        objGraphics.SmoothingMode = SmoothingMode.AntiAlias
        objGraphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
        objGraphics.CompositingQuality = CompositingQuality.HighSpeed
        objGraphics.InterpolationMode = InterpolationMode.Low
        objGraphics.PixelOffsetMode = PixelOffsetMode.HighSpeed

        ' Per-paint brush and pen in the element colour, used by the dimension line and its label,
        ' and disposed at the end of the method on every path.
        Dim objSolidBrush As New SolidBrush(AppSettings.Current2.ColorsModel_Elements)
        Dim objPenPositions As New Pen(AppSettings.Current2.ColorsModel_Elements, 2) With {.EndCap = LineCap.RoundAnchor}
        ' The back buffer is rebuilt for the current scale and result kind before the canvas is
        ' copied, so the overlays below always sit on an up-to-date model image.
        ViewRenderer.RenderBackBuffer(PbxDrawing, AppState.Scale, AppState.ResultKind) 'Draws to the PictureBox Buffer

        ' The canvas is copied at the origin first so that everything drawn afterwards lands on
        ' top of the model.
        objGraphics.DrawImage(AppState.Canvas, 0, 0)

        'VARIABLES
        If _isZoomWindowDragging AndAlso AppState.SelectionMode = AppState.DrawMode.ZoomWindow Then
            ' Min of the two corners plus absolute differences make the rectangle valid whichever
            ' way the mouse is dragged. Example: press at (100,50) and cursor at (40,80) give a
            ' rectangle at (40,50) that is 60 wide and 30 high.
            Dim intMinWinX As Integer = Min(_mouseDownX, _cursorPoint.X)
            Dim intMinWinY As Integer = Min(_mouseDownY, _cursorPoint.Y)
            Dim intWinWidth As Integer = Abs(_cursorPoint.X - _mouseDownX)
            Dim intWinHeight As Integer = Abs(_cursorPoint.Y - _mouseDownY)
            ' The shared zoom-window pen is recoloured on every paint so that a change in settings
            ' shows up without recreating the pen.
            _zoomWindowPen.Color = AppSettings.Current2.ColorsGUI_ZoomWindow
            objGraphics.DrawRectangle(_zoomWindowPen, intMinWinX, intMinWinY, intWinWidth, intWinHeight)
        ElseIf _selectedIndex <= ModelAndAnalysis.CurrentModel.NodeCount() AndAlso _selectedElementNumber <= ModelAndAnalysis.CurrentModel.NumELEMENTS Then
            'GRAPHICS
            'ACTIVE NODE (MARK A NODE WHICH IS ACTIVE AND THE CORRESPONDING ACTIVE STRING FORMAT AND FONT
            Dim objPenActiveNode As Pen
            ' Reached only when no zoom window is being dragged and the selected node and element
            ' numbers do not exceed the model's counts. The node number is 1-based, so node
            ' lookups below subtract 1.
            Dim objBrushActiveNodeText As SolidBrush
            Dim objBrushActiveNodeBackground As SolidBrush
            Dim objFontNumberOfNode As Font


            'DRAWS ACTIVE NODE
            If _hasSelectedNode AndAlso AppState.DrawMode.ZoomWindow <> AppState.SelectionMode AndAlso AppState.ResultKind2.None = AppState.ResultKind Then
                ' The active-node marker is drawn only with a node selected, outside zoom-window
                ' mode and with no result view shown. Its fill uses alpha 60 so the node symbol
                ' underneath stays visible.
                objPenActiveNode = New Pen(AppSettings.Current2.ColorsGUI_ActiveNode, 3)
                objBrushActiveNodeText = New SolidBrush(AppSettings.Current2.ColorsGUI_ActiveNode)
                objBrushActiveNodeBackground = New SolidBrush(System.Drawing.Color.FromArgb(60, AppSettings.Current2.ColorsGUI_ActiveNode))
                ' The number label is 15% larger than the normal node font, and bold. Example: a
                ' node font size of 10 gives 11.5.
                objFontNumberOfNode = New Font(ResourceStrings.Lookup(-418954743), CSng(Convert.ToDouble(AppSettings.Current2.FontSize_Nodes) * 1.15), FontStyle.Bold)

                ' The 32 by 32 ellipse starts 16 px left of and above the node's screen position,
                ' which centres it on the node; the Y conversion also takes the box height.
                objGraphics.FillEllipse(objBrushActiveNodeBackground, CInt(GraphDrawing.ToAxisLong(ModelAndAnalysis.CurrentModel.Node(_selectedIndex - 1).X.GivenValue, AppState.Scale.View) - 16), CInt(GraphDrawing.ToAxisLongWithOffset(ModelAndAnalysis.CurrentModel.Node(_selectedIndex - 1).Y.GivenValue, AppState.Scale.View, PbxDrawing.Height) - 16), 32, 32)
                objGraphics.DrawEllipse(objPenActiveNode, CInt(GraphDrawing.ToAxisLong(ModelAndAnalysis.CurrentModel.Node(_selectedIndex - 1).X.GivenValue, AppState.Scale.View) - 16), CInt(GraphDrawing.ToAxisLongWithOffset(ModelAndAnalysis.CurrentModel.Node(_selectedIndex - 1).Y.GivenValue, AppState.Scale.View, PbxDrawing.Height) - 16), 32, 32)

                ' The node number is placed at the same top-left corner as the circle, and
                ' _bottomFormat decides how it aligns against that point.
                objGraphics.DrawString(CStr(_selectedIndex), objFontNumberOfNode, objBrushActiveNodeText, CInt(GraphDrawing.ToAxisLong(ModelAndAnalysis.CurrentModel.Node(_selectedIndex - 1).X.GivenValue, AppState.Scale.View) - 16), CInt(GraphDrawing.ToAxisLongWithOffset(ModelAndAnalysis.CurrentModel.Node(_selectedIndex - 1).Y.GivenValue, AppState.Scale.View, PbxDrawing.Height) - 16), _bottomFormat)
            End If

            'DRAWS SNAPMODE 1
            If AppSettings.Current2.DrawGeneral_SnapModeOption AndAlso Not _hasSelectedNode AndAlso AppState.ResultKind2.None = AppState.ResultKind AndAlso (AppState.DrawMode.AddingNode = AppState.SelectionMode OrElse AppState.DrawMode.AddingElement = AppState.SelectionMode) Then
                ' The snap square appears only while adding nodes or elements, with snapping
                ' enabled, no node selected and no result view shown.
                _snapPen.Color = AppSettings.Current2.ColorsGUI_SnapRectangle
                ' 12 by 12 square starting 6 px before the pointer in both directions, so the
                ' pointer sits at its centre.
                objGraphics.DrawRectangle(_snapPen, _pointerScreenX - 6, _pointerScreenY - 6, 12, 12)
            End If

            'DRAWS RELATIVE COORDINATES OF ACTIVE POSITION
            If _isDimensioning AndAlso Not _hasDimensionEnd AndAlso AppState.ResultKind2.None = AppState.ResultKind Then
                ' The dimension preview is shown only while dimensioning has begun but its end
                ' point is not yet fixed.
                Dim objFontPosition As Font = New Font(ResourceStrings.Lookup(-418954743), Convert.ToSingle(AppSettings.Current2.FontSize_Elements))
                ' Screen-space offsets from the anchor to the current end point; they set the line
                ' and the direction in which the label is pushed.
                Dim deltaX As Integer = _dimensionEndX - _anchorScreenX
                Dim deltaY As Integer = _dimensionEndY - _anchorScreenY
                Dim deltaT As Double = Sqrt(deltaX ^ 2 + deltaY ^ 2)
                ' Y is negated because screen Y grows downward, so the angle is measured the
                ' mathematical way before it becomes a text format.
                Dim objTwoDVector As New Geometry2.Vector2(deltaX, -deltaY)
                Dim objAngle As Double = NumericMath.RadiansToDegrees(objTwoDVector.Angle())
                Dim objStringFormatAngle As StringFormat = GraphDrawing.CreateAngleFormat(objAngle)

                objGraphics.DrawLine(objPenPositions, _anchorScreenX, _anchorScreenY, _dimensionEndX, _dimensionEndY)
                ' The label shows world-space differences (cursor minus anchor) rounded to the
                ' model's coordinate decimals. It is pushed 7 px past the end point along the unit
                ' direction. Example: deltaX=30, deltaY=40 gives deltaT=50 and an offset of (4.2,
                ' 5.6). The deltaT>0 guard avoids dividing by zero when both points coincide.
                objGraphics.DrawString(ResourceStrings.Lookup(-418967061) & NumericMath.FormatFixedDecimals(_worldCursorX - _anchorWorldX, ModelAndAnalysis.CurrentModel.Decimals.Coordinates) & ResourceStrings.Lookup(-418967069) & NumericMath.FormatFixedDecimals(_worldCursorY - _anchorWorldY, ModelAndAnalysis.CurrentModel.Decimals.Coordinates), objFontPosition, objSolidBrush, CSng(_dimensionEndX + If(deltaT > 0, deltaX / deltaT * 7, 0)), CSng(_dimensionEndY + If(deltaT > 0, deltaY / deltaT * 7, 0)), objStringFormatAngle)
            End If

            'CURSOR VALUES COLOR
            _redBrush.Color = AppSettings.Current2.ColorsGUI_CursorValues

            'OBJPENDFDEFORMEDNODES,OBJPENNVM,OBJPENDEFORMEDSHAPES,RRECTWIDTH,ARROWSIZE
            Select Case AppState.ResultKind
                ' _forcePen and _forceLinePen are shared fields that are reconfigured here on
                ' every paint. Force diagrams get a 3 px line with round ends, the deformed shape
                ' a 1.5 px line ending in an arrow, and end forces a 1.5 px line in the element
                ' colour. Any other result kind leaves both pens as the last paint set them.
                Case AppState.ResultKind2.AxialForce
                    _forcePen.Color = AppSettings.Current2.ColorsNVM_AxialForce
                    _forceLinePen.Color = AppSettings.Current2.ColorsNVM_AxialForce
                    _forceLinePen.Width = 3
                    _forceLinePen.StartCap = LineCap.RoundAnchor
                    _forceLinePen.EndCap = LineCap.RoundAnchor
                Case AppState.ResultKind2.ShearForce
                    _forcePen.Color = AppSettings.Current2.ColorsNVM_ShearForce
                    _forceLinePen.Color = AppSettings.Current2.ColorsNVM_ShearForce
                    _forceLinePen.Width = 3
                    _forceLinePen.StartCap = LineCap.RoundAnchor
                    _forceLinePen.EndCap = LineCap.RoundAnchor
                Case AppState.ResultKind2.BendingMoment
                    _forcePen.Color = AppSettings.Current2.ColorsNVM_BendingMoment
                    _forceLinePen.Color = AppSettings.Current2.ColorsNVM_BendingMoment
                    _forceLinePen.Width = 3
                    _forceLinePen.StartCap = LineCap.RoundAnchor
                    _forceLinePen.EndCap = LineCap.RoundAnchor
                Case AppState.ResultKind2.DeformedShape
                    _forcePen.Color = AppSettings.Current2.ColorsD_DeformedModel
                    _forceLinePen.Color = AppSettings.Current2.ColorsD_DeformedModel
                    ' The trailing ! makes the literal a Single, which matches Pen.Width without a
                    ' conversion under Option Strict.
                    _forceLinePen.Width = 1.5!
                    _forceLinePen.StartCap = LineCap.RoundAnchor
                    ' Only the deformed-shape view ends its cursor leader with an arrow; the other
                    ' views use round anchors at both ends.
                    _forceLinePen.EndCap = LineCap.ArrowAnchor
                Case AppState.ResultKind2.EndForces
                    _forcePen.Color = AppSettings.Current2.ColorsModel_Elements
                    _forceLinePen.Color = AppSettings.Current2.ColorsModel_Elements
                    _forceLinePen.Width = 1.5!
                    _forceLinePen.StartCap = LineCap.RoundAnchor
                    _forceLinePen.EndCap = LineCap.RoundAnchor
            End Select

            'DRAWS FRAME3DD RESULTS (EIGENVECTORS,ELEMENT FORCES,DEFORMED SHAPES)
            If AppState.DrawMode.Normal = AppState.SelectionMode AndAlso AppState.ResultKind2.None <> AppState.ResultKind AndAlso _hasSelectedElement AndAlso _cursorValueText <> String.Empty Then

                ' Cursor labels are drawn only in normal selection mode with a result view active,
                ' an element selected and non-empty value text.
                Dim objSizeOfForces As New SizeF
                ' Background colour at alpha 175 puts a semi-opaque panel behind each label so it
                ' stays readable over diagrams.
                Dim objSolidBrushSemiTransparent As New SolidBrush(Color.FromArgb(175, AppSettings.Current2.ColorsGeneral_Background))
                ' Direction from the anchor point to the value-text point. It sets the rotation of
                ' both labels and how far each is pushed from its point.
                Dim deltaX As Integer = CInt(_forceTextPoint.X) - _anchorPoint.X
                Dim deltaY As Integer = CInt(_forceTextPoint.Y) - _anchorPoint.Y
                Dim deltaT As Double = Sqrt(deltaX ^ 2 + deltaY ^ 2)
                Dim objTwoDVector As New Geometry2.Vector2(deltaX, -deltaY)
                Dim objFontOfForces As New Font(ResourceStrings.Lookup(-418954743), Convert.ToSingle(AppSettings.Current2.FontSize_NVMDFCursorValues), FontStyle.Bold)
                ' The measured text size, combined with the alignment factors below, lets the
                ' background rectangle cover exactly the area where the aligned text lands.
                objSizeOfForces = objGraphics.MeasureString(_cursorValueText, objFontOfForces)
                Dim objAngle As Double = NumericMath.RadiansToDegrees(objTwoDVector.Angle())
                Dim objStringFormatAngle As StringFormat = GraphDrawing.CreateAngleFormat(objAngle)
                ' This format uses the opposite direction (+180 degrees) and is used only for the
                ' equilibrium text in the end-forces view.
                Dim objStringFormatAngleforCursorValues As StringFormat = GraphDrawing.CreateAngleFormat(NumericMath.RadiansToDegrees(objTwoDVector.Angle()) + 180)
                Dim dblXAlignment, dblYAlignment As Double
                Dim intMoveX, intMoveY As Integer
                ' Maps the format's horizontal alignment to a fraction of the text width: Center
                ' -0.5, Near 0, Far -1. Example: with Far alignment and a width of 80, the panel
                ' starts 80 px left of the point. The vertical mapping below does the same with
                ' the height.
                Select Case objStringFormatAngle.Alignment
                    Case StringAlignment.Center
                        dblXAlignment = -0.5
                    Case StringAlignment.Near
                        dblXAlignment = 0
                    Case StringAlignment.Far
                        dblXAlignment = -1
                End Select
                Select Case objStringFormatAngle.LineAlignment
                    Case StringAlignment.Center
                        dblYAlignment = -0.5
                    Case StringAlignment.Near
                        dblYAlignment = 0
                    Case StringAlignment.Far
                        dblYAlignment = -1
                End Select
                ' Pushes the value label 5 px further along the anchor-to-text direction. Example:
                ' deltaX=30, deltaY=40 gives a shift of (3,4). Coincident points get no shift
                ' rather than a division by zero.
                If deltaT > 0 Then
                    intMoveX = CInt(deltaX / deltaT * 5)
                    intMoveY = CInt(deltaY / deltaT * 5)
                Else
                    intMoveX = 0
                    intMoveY = 0
                End If

                Select Case AppState.ResultKind
                    ' The case lists every non-None result kind the pens are configured for, and
                    ' the enclosing condition already excludes None, so this panel and text are
                    ' drawn for each of those views.
                    Case AppState.ResultKind2.AxialForce, AppState.ResultKind2.ShearForce, AppState.ResultKind2.BendingMoment, AppState.ResultKind2.DeformedShape, AppState.ResultKind2.EndForces
                        'CURSOR FRAME3DD,ELEMENTS,NODES
                        objGraphics.FillRectangle(objSolidBrushSemiTransparent, CSng(CInt(_forceTextPoint.X + dblXAlignment * objSizeOfForces.Width + intMoveX)), CSng(CInt(_forceTextPoint.Y + dblYAlignment * objSizeOfForces.Height) + intMoveY), objSizeOfForces.Width, CSng(CInt(objSizeOfForces.Height)))
                        ' The text is drawn at the shifted point with the angle format, so its
                        ' alignment matches the offsets used for the panel above.
                        objGraphics.DrawString(_cursorValueText, objFontOfForces, _redBrush, CSng(_forceTextPoint.X + intMoveX), CSng(_forceTextPoint.Y + intMoveY), objStringFormatAngle)
                End Select

                If AppState.ResultKind = AppState.ResultKind2.EndForces Then
                    Dim objBrushForcesEigenValues As New SolidBrush(AppSettings.Current2.ColorsF_EquilibriumCalculations)
                    Dim objFontOFEigenvalues As New Font(ResourceStrings.Lookup(-418954743), Convert.ToSingle(AppSettings.Current2.FontSize_FEquilibriumCalculations))
                    ' The equilibrium text sits at its own stored point and uses the
                    ' reversed-angle format, so it reads away from the cursor label.
                    objGraphics.DrawString(_equilibriumText, objFontOFEigenvalues, objBrushForcesEigenValues, CSng(_equilibriumPoint.X), CSng(_equilibriumPoint.Y), objStringFormatAngleforCursorValues)
                End If
                '----------DRAWS FRAME3DD RESULT VALUES----------
                Dim objFontOfFrame3DDResults As New Font(ResourceStrings.Lookup(-418954743), CSng(AppSettings.Current2.FontSize_NVMDFCursorPositions), FontStyle.Regular)
                ' The position label faces the opposite way (PI added to the vector angle) so it
                ' lies on the anchor side, away from the value label.
                objStringFormatAngle = GraphDrawing.CreateAngleFormat(NumericMath.RadiansToDegrees(PI + objTwoDVector.Angle()))
                ' The resource prefix is followed by the stored position text; the result is
                ' measured next so the panel fits it.
                Dim strPrintCursor As String = ResourceStrings.Lookup(-418967084) & _positionText

                objSizeOfForces = objGraphics.MeasureString(strPrintCursor, objFontOfFrame3DDResults)


                ' Same alignment-to-fraction mapping as above, redone because the reversed format
                ' can align differently.
                Select Case objStringFormatAngle.Alignment
                    Case StringAlignment.Center
                        dblXAlignment = -0.5
                    Case StringAlignment.Near
                        dblXAlignment = 0
                    Case StringAlignment.Far
                        dblXAlignment = -1
                End Select

                Select Case objStringFormatAngle.LineAlignment
                    Case StringAlignment.Center
                        dblYAlignment = -0.5
                    Case StringAlignment.Near
                        dblYAlignment = 0
                    Case StringAlignment.Far
                        dblYAlignment = -1
                End Select

                ' The position label moves 12 px from the anchor, away from the value text
                ' (negated direction). Example: deltaX=30, deltaY=40 gives (-7,-10) after CInt
                ' rounding of -7.2 and -9.6.
                If deltaT > 0 Then
                    intMoveX = CInt(-deltaX / deltaT * 12)
                    intMoveY = CInt(-deltaY / deltaT * 12)
                Else
                    intMoveX = 0
                    intMoveY = 0
                End If

                ' The panel is drawn before the text so the text ends up on top; it uses the same
                ' alignment fractions and shift as the DrawString call that follows.
                objGraphics.FillRectangle(objSolidBrushSemiTransparent, CSng(CInt(_anchorPoint.X + dblXAlignment * objSizeOfForces.Width + intMoveX)), CSng(CInt(_anchorPoint.Y + dblYAlignment * objSizeOfForces.Height) + intMoveY), objSizeOfForces.Width, CSng(CInt(objSizeOfForces.Height)))
                objGraphics.DrawString(strPrintCursor, objFontOfFrame3DDResults, _redBrush, CSng(_anchorPoint.X + intMoveX), CSng(_anchorPoint.Y + intMoveY), objStringFormatAngle)

                ' Marker of size 10 at the anchor, drawn with the result-specific pen set earlier.
                GraphDrawing.DrawMarkerAt(objGraphics, _forcePen, _anchorPoint.X, _anchorPoint.Y, 10)

                ' Leader line joining the anchor to the value-text point. It is drawn last, so it
                ' lies over both label panels.
                objGraphics.DrawLine(_forceLinePen, _anchorPoint.X, _anchorPoint.Y, CInt(_forceTextPoint.X), CInt(_forceTextPoint.Y))
            End If


            'DRAWS ACTIVE ELEMENT WHEN IS SELECTED
            If _hasSelectedElement AndAlso AppState.DrawMode.ZoomWindow <> AppState.SelectionMode Then
                ' _selectedElementNumber is a 1-based element number, and NodeI and NodeJ are 1-based node
                ' numbers, hence the -1 in each lookup.
                Dim nodeA As Long = ModelAndAnalysis.CurrentModel.Element(_selectedElementNumber - 1).NodeI
                ' Both end node numbers are kept as Long and converted with CInt at each lookup.
                Dim nodeB As Long = ModelAndAnalysis.CurrentModel.Element(_selectedElementNumber - 1).NodeJ
                ' Screen positions of the element ends, used only for the highlight line; the
                ' force drawing further down uses model coordinates instead.
                Dim ptA As New MathGeometry.TwoDPoint() With {
                    .X = GraphDrawing.ToAxisLong(ModelAndAnalysis.CurrentModel.Node(CInt(nodeA - 1)).X.GivenValue, AppState.Scale.View),
                    .Y = GraphDrawing.ToAxisLongWithOffset(ModelAndAnalysis.CurrentModel.Node(CInt(nodeA - 1)).Y.GivenValue, AppState.Scale.View, PbxDrawing.Height)
                }

                Dim ptB As New MathGeometry.TwoDPoint() With {
                    .X = GraphDrawing.ToAxisLong(ModelAndAnalysis.CurrentModel.Node(CInt(nodeB - 1)).X.GivenValue, AppState.Scale.View),
                    .Y = GraphDrawing.ToAxisLongWithOffset(ModelAndAnalysis.CurrentModel.Node(CInt(nodeB - 1)).Y.GivenValue, AppState.Scale.View, PbxDrawing.Height)
                }

                ' 6 px wide and fully opaque by default. With no result view the highlight becomes
                ' the active-element colour at alpha 180. The force views and end forces use the
                ' element colour at alpha 180. The deformed-shape view keeps the opaque element
                ' colour.
                Dim elementPen As New Pen(Color.FromArgb(255, AppSettings.Current2.ColorsModel_Elements), 6)

                Select Case AppState.ResultKind
                    Case AppState.ResultKind2.None : elementPen.Color = Color.FromArgb(180, AppSettings.Current2.ColorsGUI_ActiveElement)
                    Case AppState.ResultKind2.AxialForce, AppState.ResultKind2.ShearForce, AppState.ResultKind2.BendingMoment, AppState.ResultKind2.EndForces : elementPen.Color = Color.FromArgb(180, AppSettings.Current2.ColorsModel_Elements)
                End Select
                ' The CType conversions to PointF rely on a conversion that TwoDPoint provides.
                objGraphics.DrawLine(elementPen, CType(ptA, PointF), CType(ptB, PointF))

                If AppState.ResultKind = AppState.ResultKind2.EndForces Then 'if is forces and reactions display
                    ' Result matrix row is the 0-based element index. Columns 0 to 2 hold axial,
                    ' shear and moment at end I, and columns 3 to 5 the same at end J. Each value
                    ' is converted to base units of its own kind before scaling and display.
                    Dim axialForceEndI As Double = UnitConversion.ConvertToBase(ModelAndAnalysis.CurrentModel.RESULTSElementLocalForcesMAT.Item(_selectedElementNumber - 1, 0), ModelAndAnalysis.QuantityKind.Force, ModelAndAnalysis.CurrentModel.Units)
                    Dim axialForceEndJ As Double = UnitConversion.ConvertToBase(ModelAndAnalysis.CurrentModel.RESULTSElementLocalForcesMAT.Item(_selectedElementNumber - 1, 3), ModelAndAnalysis.QuantityKind.Force, ModelAndAnalysis.CurrentModel.Units)
                    Dim shearForceEndI As Double = UnitConversion.ConvertToBase(ModelAndAnalysis.CurrentModel.RESULTSElementLocalForcesMAT.Item(_selectedElementNumber - 1, 1), ModelAndAnalysis.QuantityKind.Force, ModelAndAnalysis.CurrentModel.Units)
                    Dim shearForceEndJ As Double = UnitConversion.ConvertToBase(ModelAndAnalysis.CurrentModel.RESULTSElementLocalForcesMAT.Item(_selectedElementNumber - 1, 4), ModelAndAnalysis.QuantityKind.Force, ModelAndAnalysis.CurrentModel.Units)
                    Dim momentEndI As Double = UnitConversion.ConvertToBase(ModelAndAnalysis.CurrentModel.RESULTSElementLocalForcesMAT.Item(_selectedElementNumber - 1, 2), ModelAndAnalysis.QuantityKind.Moment, ModelAndAnalysis.CurrentModel.Units)
                    Dim momentEndJ As Double = UnitConversion.ConvertToBase(ModelAndAnalysis.CurrentModel.RESULTSElementLocalForcesMAT.Item(_selectedElementNumber - 1, 5), ModelAndAnalysis.QuantityKind.Moment, ModelAndAnalysis.CurrentModel.Units)
                    Dim forcesFont As Font
                    Dim forcesBrush As SolidBrush

                    ' Font and brush for the value labels at the element ends; the font family
                    ' comes from the same resource lookup as the other labels.
                    forcesFont = New Font(ResourceStrings.Lookup(-418954743), CSng(AppSettings.Current2.FontSize_FElementEndForces), FontStyle.Bold)
                    forcesBrush = New SolidBrush(AppSettings.Current2.ColorsF_ElementEndForces)
                    ' Arrow sizes are fractions of the symbol size, converted to screen
                    ' units: full arrow 50%, head length 10%, head width 6%. Example: a symbol size of
                    ' 10 gives 5, 1 and 0.6 in model units before scaling.
                    Dim maxArrowLength As Integer = CInt(GraphDrawing.ToAxisScaled(0.5 * AppState.Scale.Scales.SymbolSize, AppState.Scale.View))
                    Dim arrowHeadLength As Integer = CInt(GraphDrawing.ToAxisScaled(0.1 * AppState.Scale.Scales.SymbolSize, AppState.Scale.View))
                    Dim arrowHeadWidth As Integer = CInt(GraphDrawing.ToAxisScaled(0.06 * AppState.Scale.Scales.SymbolSize, AppState.Scale.View))
                    Dim arrowRectangleWidth As Double = 3
                    Dim arrowHalfLength As Double = 2
                    ' Thick 5 px pen plus a thin pen at 35% of its width (1.75 px), both passed to
                    ' the triangle marker.
                    Dim forcesPen As New Pen(AppSettings.Current2.ColorsF_ElementEndForces) With {.Width = 5}
                    Dim forcesThinPen As New Pen(forcesPen.Color) With {.Width = CSng(forcesPen.Width * 0.35)}
                    Dim forcesArrowBrush As New SolidBrush(AppSettings.Current2.ColorsF_ElementEndForces)
                    ' Alpha is forced to 255 so arrow heads are filled opaque whatever the colour
                    ' setting's alpha.
                    forcesArrowBrush.Color = Color.FromArgb(255, forcesArrowBrush.Color.R, forcesArrowBrush.Color.G, forcesArrowBrush.Color.B)
                    Dim maxMagnitudeScale As Double
                    Dim currentForceSign As Integer
                    Dim reactionStrDirection As Integer
                    Dim angle As Single
                    Dim forceAngle As Double
                    Dim forceMagnitude As Double
                    Dim reactionStrDirectionAngle As Double
                    Dim reactionLineAngleI As Double
                    Dim reactionLineStartPtI As MathGeometry.TwoDPoint
                    Dim reactionLineEndPtI As MathGeometry.TwoDPoint
                    Dim deltaByToPgtBstartX As Double
                    Dim deltaByToPgtBstartY As Double
                    Dim reactionLineStartPtJ As MathGeometry.TwoDPoint
                    Dim reactionLineAngleJ As Double
                    Dim reactionLineEndPtJ As MathGeometry.TwoDPoint
                    Dim dblArrowMathAngle As Double
                    Dim arrowRotationMatrixI As MathMatrix.Matrix1
                    Dim arrowPgtAPointMatrix As MathMatrix.Matrix1
                    Dim arrowPgtBPointMatrix As MathMatrix.Matrix1
                    Dim arrowPgtARotated As MathMatrix.Matrix1
                    Dim arrowPgtBRotated As MathMatrix.Matrix1
                    Dim arrowStartAX As Double
                    Dim arrowStartAY As Double
                    Dim arrowEndAX As Double
                    Dim arrowEndAY As Double
                    Dim arrowRotationMatrixJ As MathMatrix.Matrix1
                    Dim arrowStartBX As Double
                    Dim arrowStartBY As Double
                    Dim arrowEndBX As Double
                    Dim arrowEndBY As Double
                    ' This is the radius for the moment arcs: 14% of the symbol size plus 6 px.
                    Dim add As Integer =
                        CInt(GraphDrawing.ToAxisScaled(0.14 * AppState.Scale.Scales.SymbolSize, AppState.Scale.View) + 6)
                    ' Largest end force in the model. All arrow lengths are scaled against it, so
                    ' arrows of different elements can be compared.
                    Dim maximumLoadMagn As Double = ModelAndAnalysis.CurrentModel.GetMaxElementEndForce(True)
                    ModelAndAnalysis.CurrentModel.GetMaxElementEndMoment(True)

                    ' Reused for each of the six labels; every block overwrites it before drawing.
                    Dim valueText As String = String.Empty
                    Dim ptAStart As New MathGeometry.TwoDPoint
                    Dim ptBEnd As New MathGeometry.TwoDPoint
                    ' End points in model coordinates; the GraphDrawing helpers receive
                    ' AppState.Scale.View and map them to the screen.
                    ptAStart.X = ModelAndAnalysis.CurrentModel.Node(CInt(nodeA - 1)).X.GivenValue
                    ptAStart.Y = ModelAndAnalysis.CurrentModel.Node(CInt(nodeA - 1)).Y.GivenValue

                    ptBEnd.X = ModelAndAnalysis.CurrentModel.Node(CInt(nodeB - 1)).X.GivenValue
                    ptBEnd.Y = ModelAndAnalysis.CurrentModel.Node(CInt(nodeB - 1)).Y.GivenValue
                    Dim objTwoDVectorForResults As New Geometry2.Vector2(ptBEnd.X - ptAStart.X, ptBEnd.Y - ptAStart.Y)
                    angle = CType(NumericMath.RadiansToDegrees(objTwoDVectorForResults.Angle()), Single)

                    'DRAWS NODE A CONTRIBUTION
                    If axialForceEndI <> 0 AndAlso Abs(axialForceEndI) > 0.0000000001 Then
                        ' Values with magnitude 1e-10 or less are treated as zero and get no
                        ' arrow. A positive axial force points along the element direction (0
                        ' degrees) and a negative one against it (180).
                        currentForceSign = Math.Sign(axialForceEndI)
                        If currentForceSign > 0 Then
                            forceAngle = 0
                        Else
                            forceAngle = 180
                        End If
                        ' Arrow length is proportional to this force over the model maximum, with
                        ' a floor of 8 so small forces remain visible. Example: maxArrowLength 50,
                        ' force 20 and maximum 100 give 10; force 5 gives 2.5, raised to 8.
                        forceMagnitude = maxArrowLength * Abs(axialForceEndI) / maximumLoadMagn
                        If forceMagnitude < 8 Then forceMagnitude = 8
                        If currentForceSign > 0 Then
                            reactionStrDirection = CInt(-(forceMagnitude + 18))
                        Else
                            reactionStrDirection = 18
                        End If
                        ' The marker is drawn at end I, rotated by the element angle plus the
                        ' force angle, with the offset chosen above.
                        GraphDrawing.DrawTriangleMarker(objGraphics, AppState.Scale.View, forcesPen, forcesThinPen, ptAStart.X, ptAStart.Y, reactionStrDirection, 0, angle + forceAngle, CInt(forceMagnitude), arrowHeadLength, arrowHeadWidth, True, forcesArrowBrush, True)
                        ' Only the magnitude is printed; the sign is shown by the arrow direction.
                        valueText = NumericMath.FormatFixedDecimals(Abs(axialForceEndI), ModelAndAnalysis.CurrentModel.Decimals.Force)

                        If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing Then valueText += AlphabetLabel.GetUnitLabel(ModelAndAnalysis.CurrentModel.Units.Force)

                        ' The label is offset -(length+18) along the element axis with a
                        ' 180-degree format, whatever the sign of the force.
                        GraphDrawing.DrawRotatedText(objGraphics, AppState.Scale.View, forcesFont, forcesBrush, ptAStart.X, ptAStart.Y, valueText, angle, Nothing, GraphDrawing.CreateAngleFormat(180), CInt(-(forceMagnitude + 18)), 0)
                    End If

                    'DRAWS NODE B CONTRIBUTION
                    If axialForceEndJ <> 0 AndAlso Abs(axialForceEndJ) > 0.0000000001 Then
                        ' End J repeats the end-I logic with the offsets mirrored: 18 for a
                        ' positive force and -(length+18) for a negative one.
                        currentForceSign = Math.Sign(axialForceEndJ)
                        If currentForceSign > 0 Then
                            forceAngle = 0
                        Else
                            forceAngle = 180
                        End If
                        forceMagnitude = maxArrowLength * Abs(axialForceEndJ) / maximumLoadMagn

                        If forceMagnitude < 8 Then forceMagnitude = 8

                        ' Example: a positive force with length 10 gives 18, and a negative one
                        ' gives -28.
                        reactionStrDirection = If(currentForceSign > 0, 18, CInt(-(forceMagnitude + 18)))

                        GraphDrawing.DrawTriangleMarker(objGraphics, AppState.Scale.View, forcesPen, forcesThinPen, ptBEnd.X, ptBEnd.Y, reactionStrDirection, 0, angle + forceAngle, CInt(forceMagnitude), arrowHeadLength, arrowHeadWidth, True, forcesArrowBrush, True)

                        valueText = NumericMath.FormatFixedDecimals(Abs(axialForceEndJ), ModelAndAnalysis.CurrentModel.Decimals.Force)

                        If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing Then valueText += AlphabetLabel.GetUnitLabel(ModelAndAnalysis.CurrentModel.Units.Force)

                        ' The label sits at +(length+18) along the axis with a 0-degree format,
                        ' mirroring the end-I label.
                        GraphDrawing.DrawRotatedText(objGraphics, AppState.Scale.View, forcesFont, forcesBrush, ptBEnd.X, ptBEnd.Y, valueText, angle, Nothing, GraphDrawing.CreateAngleFormat(0), CInt(forceMagnitude + 18), 0)
                    End If


                    'LATERAL SHEARS CONTRIBUTION:
                    If shearForceEndI <> 0 AndAlso Abs(shearForceEndI) > 0.0000000001 Then
                        ' Shears act perpendicular to the element: 90 degrees for positive, 270
                        ' for negative, each added to the element angle.
                        currentForceSign = Math.Sign(shearForceEndI)
                        If currentForceSign > 0 Then
                            forceAngle = 90
                        Else
                            forceAngle = 270
                        End If
                        ' Same proportional length and 8 px floor as the axial arrows, against the
                        ' same model-wide maximum force.
                        forceMagnitude = maxArrowLength * Abs(shearForceEndI) / maximumLoadMagn
                        If forceMagnitude < 8 Then forceMagnitude = 8
                        ' Shear arrows always use a fixed offset of 18, unlike the sign-dependent
                        ' axial offsets.
                        GraphDrawing.DrawTriangleMarker(objGraphics, AppState.Scale.View, forcesPen, forcesThinPen, ptAStart.X, ptAStart.Y, 18, 0, angle + forceAngle, CInt(forceMagnitude), arrowHeadLength, arrowHeadWidth, True, forcesArrowBrush, True)

                        valueText = NumericMath.FormatFixedDecimals(Abs(shearForceEndI), ModelAndAnalysis.CurrentModel.Decimals.Force)

                        If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing Then
                            valueText += AlphabetLabel.GetUnitLabel(ModelAndAnalysis.CurrentModel.Units.Force)
                        End If

                        ' The label is offset across the element by -sign*(length+18). Example: a
                        ' positive shear of length 20 gives -38, a negative one +38.
                        GraphDrawing.DrawRotatedText(objGraphics, AppState.Scale.View, forcesFont, forcesBrush, ptAStart.X, ptAStart.Y, valueText, angle, Nothing, GraphDrawing.CreateAngleFormat(forceAngle), 0, CInt(Sign(-currentForceSign) * (forceMagnitude + 18)))
                    End If

                    'DRAWS NODAL JOINT CONTRIBUTION
                    If shearForceEndJ <> 0 AndAlso Abs(shearForceEndJ) > 0.0000000001 Then
                        ' End-J shear uses the same angle rule, scaling and label offset as end I,
                        ' at the J node.
                        currentForceSign = Math.Sign(shearForceEndJ)
                        If currentForceSign > 0 Then
                            forceAngle = 90
                        Else
                            forceAngle = 270
                        End If
                        forceMagnitude = maxArrowLength * Abs(shearForceEndJ) / maximumLoadMagn
                        If forceMagnitude < 8 Then forceMagnitude = 8
                        ' Same fixed offset of 18 as at end I.
                        GraphDrawing.DrawTriangleMarker(objGraphics, AppState.Scale.View, forcesPen, forcesThinPen, ptBEnd.X, ptBEnd.Y, 18, 0, angle + forceAngle, CInt(forceMagnitude), arrowHeadLength, arrowHeadWidth, True, forcesArrowBrush, True)

                        valueText = NumericMath.FormatFixedDecimals(Abs(shearForceEndJ), ModelAndAnalysis.CurrentModel.Decimals.Force)

                        If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing Then valueText += AlphabetLabel.GetUnitLabel(ModelAndAnalysis.CurrentModel.Units.Force)

                        ' Label formatted at the shear angle and offset across the element by
                        ' -sign*(length+18).
                        GraphDrawing.DrawRotatedText(objGraphics, AppState.Scale.View, forcesFont, forcesBrush, ptBEnd.X, ptBEnd.Y, valueText, angle, Nothing, GraphDrawing.CreateAngleFormat(forceAngle), 0, CInt(Sign(-currentForceSign) * (forceMagnitude + 18)))

                    End If


                    '----------MOMENTS !!!!!------
                    Dim maxMagnitude As Double = Max(Abs(momentEndI), Abs(momentEndJ))


                    '-----------GETS DIRECTIONS AND SCALING OF FORCES AND REACTIONS-------
                    If momentEndI <> 0 AndAlso Abs(momentEndI) > 0.0000000001 Then
                        currentForceSign = Math.Sign(momentEndI)

                        ' Arc sweeps are scaled to the larger of the two end moments of this
                        ' element only. That end sweeps the full AppState.MomentArcAngle and the
                        ' other end a proportional part. Example: with an arc angle of 200, Mi=-5
                        ' and Mj=10 give Mi a signed sweep of -100 and an unsigned scale of 100.
                        If Abs(momentEndI) < maxMagnitude Then
                            ' maxMagnitudeScale is unsigned and positions the arrow head;
                            ' forceMagnitude keeps the sign and sets the arc's sweep direction.
                            maxMagnitudeScale = AppState.MomentArcAngle * Abs(momentEndI) / maxMagnitude
                            forceMagnitude = AppState.MomentArcAngle * momentEndI / maxMagnitude
                        Else
                            maxMagnitudeScale = AppState.MomentArcAngle
                            forceMagnitude = AppState.MomentArcAngle * Sign(momentEndI)
                        End If
                        ' (add, 0) is a point on the arc radius; rotating it gives the arc end,
                        ' where the arrow head goes, and the label position.
                        reactionLineStartPtI = New MathGeometry.TwoDPoint(add, 0)
                        ' The arc end is the radius point rotated by minus the sweep. The label
                        ' point also subtracts the element angle first.
                        reactionStrDirectionAngle = -NumericMath.DegreesToRadians(forceMagnitude)
                        reactionLineAngleI = -NumericMath.DegreesToRadians(forceMagnitude - angle)
                        Dim matrix1Pt1I As MathGeometry.TwoDPoint = MathGeometry.Rotate(reactionLineStartPtI, reactionStrDirectionAngle)
                        reactionLineEndPtI = MathGeometry.Rotate(reactionLineStartPtI, reactionLineAngleI)
                        deltaByToPgtBstartX = matrix1Pt1I.X
                        deltaByToPgtBstartY = matrix1Pt1I.Y
                        ' Arc of radius add around node I, starting at 0 and sweeping
                        ' forceMagnitude degrees.
                        GraphDrawing.DrawArcAtInt(objGraphics, AppState.Scale.View, forcesPen, ModelAndAnalysis.CurrentModel.Node(CInt(nodeA - 1)).X.GivenValue, ModelAndAnalysis.CurrentModel.Node(CInt(nodeA - 1)).Y.GivenValue, add, 0!, CSng(forceMagnitude))
                        'DRAWS ARROWS
                        'ARROWRECTANGLE WIDTH,ARROWRECTSIZE,ARROWROTATIONMAT,ARROWPGTAPOINTMAT,ARROWPGTBPOINTMAT
                        'ARROWPGTBROTATED,ARROWPGTBROTATED
                        dblArrowMathAngle = -NumericMath.DegreesToRadians(maxMagnitudeScale - 18)
                        ' 2x2 rotation matrix [cos, -sin; sin, cos] for an angle 18 degrees short
                        ' of the unsigned sweep, mirrored by the moment's sign. It places the two
                        ' arrow-head points near the arc end.
                        arrowRotationMatrixI = New MathMatrix.Matrix1(2, 2)
                        arrowRotationMatrixI.Item(0, 0) = System.Math.Cos(dblArrowMathAngle * currentForceSign)
                        arrowRotationMatrixI.Item(0, 1) = -System.Math.Sin(dblArrowMathAngle * currentForceSign)
                        arrowRotationMatrixI.Item(1, 0) = System.Math.Sin(dblArrowMathAngle * currentForceSign)
                        arrowRotationMatrixI.Item(1, 1) = System.Math.Cos(dblArrowMathAngle * currentForceSign)
                        arrowPgtAPointMatrix = New MathMatrix.Matrix1(2, 1)
                        arrowPgtBPointMatrix = New MathMatrix.Matrix1(2, 1)
                        ' Arrow-head points before rotation: 2 px either side of the radius along
                        ' the axis and 3 px off it, on the side given by the moment's sign.
                        arrowPgtAPointMatrix.Item(0, 0) = add - arrowHalfLength
                        arrowPgtAPointMatrix.Item(1, 0) = arrowRectangleWidth * currentForceSign
                        arrowPgtBPointMatrix.Item(0, 0) = add + arrowHalfLength
                        arrowPgtBPointMatrix.Item(1, 0) = arrowRectangleWidth * currentForceSign
                        ' Matrix products turn both arrow-head points into offsets around the
                        ' node, in the same frame as the arc end.
                        arrowPgtARotated = arrowRotationMatrixI * arrowPgtAPointMatrix
                        arrowPgtBRotated = arrowRotationMatrixI * arrowPgtBPointMatrix
                        arrowStartAX = arrowPgtARotated.Item(0, 0)
                        arrowStartAY = arrowPgtARotated.Item(1, 0)
                        arrowEndAX = arrowPgtBRotated.Item(0, 0)
                        arrowEndAY = arrowPgtBRotated.Item(1, 0)
                        'DRAWS THE MOMENT ARROWS AND STRING WEIGHTS
                        GraphDrawing.DrawBarOffset(objGraphics, AppState.Scale.View, forcesPen, ptAStart.X, ptAStart.Y, CInt(deltaByToPgtBstartX), CInt(deltaByToPgtBstartY), CInt(arrowStartAX), CInt(arrowStartAY))
                        GraphDrawing.DrawBarOffset(objGraphics, AppState.Scale.View, forcesPen, ptAStart.X, ptAStart.Y, CInt(deltaByToPgtBstartX), CInt(deltaByToPgtBstartY), CInt(arrowEndAX), CInt(arrowEndAY))
                        valueText = NumericMath.FormatFixedDecimals(Abs(momentEndI), ModelAndAnalysis.CurrentModel.Decimals.Moment)
                        If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing Then
                            valueText = valueText + AlphabetLabel.GetUnitLabel(ModelAndAnalysis.CurrentModel.Units.Moment)
                        End If
                        ' The moment label sits at the rotated label point, with a format angle of
                        ' the sweep minus the element angle plus 90 degrees times the sign of that
                        ' difference.
                        GraphDrawing.DrawRotatedText(objGraphics, AppState.Scale.View, forcesFont, forcesBrush, ptAStart.X, ptAStart.Y, valueText, angle, Nothing, GraphDrawing.CreateAngleFormat(forceMagnitude - angle + 90 * Sign(forceMagnitude - angle)), CInt(reactionLineEndPtI.X), CInt(reactionLineEndPtI.Y))
                    End If
                    If momentEndJ <> 0 AndAlso Abs(momentEndJ) > 0.0000000001 Then
                        ' End J uses the same arc scaling, arrow-head construction and label
                        ' placement as end I, drawn around node J.
                        currentForceSign = Math.Sign(momentEndJ)

                        ' Shares maxMagnitude with end I, so the two arcs stay proportional to
                        ' each other.
                        If Abs(momentEndJ) < maxMagnitude Then
                            maxMagnitudeScale = AppState.MomentArcAngle * Abs(momentEndJ) / maxMagnitude
                            forceMagnitude = AppState.MomentArcAngle * momentEndJ / maxMagnitude
                        Else
                            maxMagnitudeScale = AppState.MomentArcAngle
                            forceMagnitude = AppState.MomentArcAngle * Sign(momentEndJ)
                        End If

                        ' Start of the radius point, rotated below to get the arc end and the
                        ' label position at end J.
                        reactionLineStartPtJ = New MathGeometry.TwoDPoint(add, 0)
                        reactionStrDirectionAngle = -NumericMath.DegreesToRadians(forceMagnitude)
                        reactionLineAngleJ = -NumericMath.DegreesToRadians(forceMagnitude - angle)

                        Dim matrix1Pt1J As MathGeometry.TwoDPoint = MathGeometry.Rotate(reactionLineStartPtJ, reactionStrDirectionAngle)

                        reactionLineEndPtJ = MathGeometry.Rotate(reactionLineStartPtJ, reactionLineAngleJ)
                        deltaByToPgtBstartX = matrix1Pt1J.X
                        deltaByToPgtBstartY = matrix1Pt1J.Y
                        reactionLineStartPtJ.X = add : reactionLineStartPtJ.Y = 0
                        Dim matrix1PtJ As MathGeometry.TwoDPoint = MathGeometry.Rotate(reactionLineStartPtJ, reactionStrDirectionAngle)
                        deltaByToPgtBstartX = matrix1PtJ.X
                        deltaByToPgtBstartY = matrix1PtJ.Y

                        ' Arc of radius add around node J, starting at 0 and sweeping the signed
                        ' sweep.
                        GraphDrawing.DrawArcAtInt(objGraphics, AppState.Scale.View, forcesPen, ModelAndAnalysis.CurrentModel.Node(CInt(nodeB - 1)).X.GivenValue, ModelAndAnalysis.CurrentModel.Node(CInt(nodeB - 1)).Y.GivenValue, add, 0!, CSng(forceMagnitude))

                        'DRAWS ARROWS
                        'ARROWRECTANGLEWIDTH,ARROWRECTSIZE,ARROWROTATIONMAT,ARROWPGTAPOINTMAT,ARROWPGTBPOINTMAT
                        'ARROWPGTBROTATED,ARROWPGTBROTATED
                        dblArrowMathAngle = -NumericMath.DegreesToRadians(maxMagnitudeScale - 18)
                        ' Same rotation matrix as at end I: 18 degrees short of the unsigned
                        ' sweep, with its direction set by the moment's sign.
                        arrowRotationMatrixJ = New MathMatrix.Matrix1(2, 2)
                        arrowRotationMatrixJ.Item(0, 0) = System.Math.Cos(dblArrowMathAngle * currentForceSign)
                        arrowRotationMatrixJ.Item(0, 1) = -System.Math.Sin(dblArrowMathAngle * currentForceSign)
                        arrowRotationMatrixJ.Item(1, 0) = System.Math.Sin(dblArrowMathAngle * currentForceSign)
                        arrowRotationMatrixJ.Item(1, 1) = System.Math.Cos(dblArrowMathAngle * currentForceSign)
                        arrowPgtAPointMatrix = New MathMatrix.Matrix1(2, 1)
                        arrowPgtBPointMatrix = New MathMatrix.Matrix1(2, 1)
                        arrowPgtAPointMatrix.Item(0, 0) = add - arrowHalfLength
                        arrowPgtAPointMatrix.Item(1, 0) = arrowRectangleWidth * currentForceSign
                        arrowPgtBPointMatrix.Item(0, 0) = add + arrowHalfLength
                        arrowPgtBPointMatrix.Item(1, 0) = arrowRectangleWidth * currentForceSign
                        arrowPgtARotated = arrowRotationMatrixJ * arrowPgtAPointMatrix
                        arrowPgtBRotated = arrowRotationMatrixJ * arrowPgtBPointMatrix
                        arrowStartBX = arrowPgtARotated.Item(0, 0)
                        arrowStartBY = arrowPgtARotated.Item(1, 0)
                        arrowEndBX = arrowPgtBRotated.Item(0, 0)
                        arrowEndBY = arrowPgtBRotated.Item(1, 0)
                        ' Two strokes from the arc end to the rotated points make the end-J arrow
                        ' head.
                        GraphDrawing.DrawBarOffset(objGraphics, AppState.Scale.View, forcesPen, ptBEnd.X, ptBEnd.Y, CInt(deltaByToPgtBstartX), CInt(deltaByToPgtBstartY), CInt(arrowStartBX), CInt(arrowStartBY))
                        GraphDrawing.DrawBarOffset(objGraphics, AppState.Scale.View, forcesPen, ptBEnd.X, ptBEnd.Y, CInt(deltaByToPgtBstartX), CInt(deltaByToPgtBstartY), CInt(arrowEndBX), CInt(arrowEndBY))
                        valueText = NumericMath.FormatFixedDecimals(Abs(momentEndJ), ModelAndAnalysis.CurrentModel.Decimals.Moment)
                        If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing Then
                            valueText = valueText + AlphabetLabel.GetUnitLabel(ModelAndAnalysis.CurrentModel.Units.Moment)
                        End If
                        ' Label placed and rotated by the same rule as the end-I moment label.
                        GraphDrawing.DrawRotatedText(objGraphics, AppState.Scale.View, forcesFont, forcesBrush, ptBEnd.X, ptBEnd.Y, valueText, angle, Nothing, GraphDrawing.CreateAngleFormat(forceMagnitude - angle + 90 * Sign(forceMagnitude - angle)), CInt(reactionLineEndPtJ.X), CInt(reactionLineEndPtJ.Y))
                    End If
                End If
            End If

            ' The buffer and canvas are released once the overlays are done, so the next paint
            ' relies on RenderBackBuffer at the top of the method to provide a canvas again.
            AppState.Buffer.Dispose()
            AppState.Canvas.Dispose()
        End If
        ' The pen and brush created at the start of this paint are released on every path,
        ' including the zoom-window branch.
        objPenPositions.Dispose()
        objSolidBrush.Dispose()
    End Sub

End Class
