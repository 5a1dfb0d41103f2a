' Renders a 2D frame model and its analysis results into an off-screen bitmap, then copies that
' bitmap to a PictureBox. RenderBackBuffer rebuilds AppState.Canvas and its Graphics.
' DrawModelLayers then stacks the layer routines chosen by the result kind. Each layer reads
' CurrentModel and AppSettings.Current2 and maps model coordinates to pixels through GraphDrawing,
' using the view held in the DiagramState. GetInitialView and ComputeViewFromBounds work out a
' fitted view and diagram scales, which AnimateView and FitViewToPoints apply either at once or
' over eight interpolated frames. ClampViewScale bounds the zoom and the diagram magnifications,
' and DrawGrid needs the Canvas that RenderBackBuffer creates.
Imports PelsaNex.MathGeometry
Imports PelsaNex.MathMatrix
Imports PelsaNex.ModelAndAnalysis

'
'Drawing of the model and the analysis results. Draws on a PictureBox
'
Module ViewRenderer
    ''' <summary>
    ''' Entry point for a full repaint. The whole frame is first drawn into AppState.Canvas and then
    ''' copied to the control in one DrawImage, so the control never shows a partly drawn frame.
    ''' AnimateView and FitViewToPoints call it once per animation frame, and once for a direct
    ''' jump.
    ''' </summary>
    Public Sub RenderToPictureBox(ByVal picture As PictureBox, ByVal state As AppState.DiagramState, ByVal kind As AppState.ResultKind2)
        RenderBackBuffer(picture, state, kind)
        ' A picture box of zero size on the first call leaves no bitmap to copy.
        If AppState.Canvas Is Nothing Then Exit Sub
        ' CreateGraphics gives a temporary surface for the control, and the Using block releases
        ' it right after the copy. The bitmap itself stays in AppState.Canvas until the next
        ' render replaces it.
        Using screen As Graphics = picture.CreateGraphics
            screen.DrawImage(AppState.Canvas, 0, 0)
        End Using
        AppState.Buffer.Dispose()
    End Sub

    ''' <summary>
    ''' Rebuilds the back buffer at the control's current size on every call, so a resize needs no
    ''' separate handling. The new bitmap, with its Graphics in AppState.Buffer, receives the
    ''' background and all layers through DrawModelLayers. The Graphics is released at the end and
    ''' the bitmap is kept.
    ''' </summary>
    Public Sub RenderBackBuffer(ByVal picture As PictureBox, ByVal state As AppState.DiagramState, ByVal kind As AppState.ResultKind2)
        ' A minimized or collapsed control has a zero client dimension. In that case no bitmap is
        ' made, and AppState.Canvas keeps whatever the previous call left, possibly Nothing, which
        ' RenderToPictureBox checks for.
        If picture.ClientSize.Width >= 1 And picture.ClientSize.Height >= 1 Then
            ' Passing the picture box's Graphics gives the bitmap the screen's resolution. The
            ' bitmap it replaces is released.
            If AppState.Canvas IsNot Nothing Then AppState.Canvas.Dispose()
            Using screen As Graphics = picture.CreateGraphics
                ' The bitmap follows picture.Size, the outer size, while the test above uses
                ' ClientSize. With a border the bitmap is slightly larger than the visible area,
                ' and the part beyond the client area is not shown.
                AppState.Canvas = New Bitmap(picture.Size.Width, picture.Size.Height, screen)
            End Using
            ' Every draw routine receives this Graphics as g and reads g.VisibleClipBounds as the
            ' canvas width and height. Titles, the frame icon and the acceleration arrow are
            ' therefore placed relative to the bitmap's edges.
            AppState.Buffer = Graphics.FromImage(AppState.Canvas)
            ' These quality settings apply only to this frame's Graphics: antialiased lines and
            ' ClearType text, with the speed options elsewhere. Images in this module are drawn at
            ' their own pixel size, so the low interpolation mode does not resample them.
            With AppState.Buffer
                .SmoothingMode = Drawing2D.SmoothingMode.AntiAlias 'Default value is SmoothingMode.None
                .TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit 'Default value is TextRenderingHint.SystemDefault
                .CompositingQuality = Drawing2D.CompositingQuality.HighSpeed 'Default value is CompositingQuality.Default
                .InterpolationMode = Drawing2D.InterpolationMode.Low
                .PixelOffsetMode = Drawing2D.PixelOffsetMode.HighSpeed
            End With
            ' Clearing with the background colour wipes the new bitmap before any layer is drawn.
            ' The hinge circles in DrawElements and the start of the acceleration gradient use
            ' this same colour.
            AppState.Buffer.Clear(AppSettings.Current2.ColorsGeneral_Background)
            DrawModelLayers(AppState.Buffer, state, kind)
            AppState.Buffer.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Chooses the title text for the result kind and draws it in bold with the element colour. The
    ''' text comes from ResourceStrings by key. The deflection title also embeds the current
    ''' DeflectionScale, so it changes while AnimateView steps that scale.
    ''' </summary>
    Public Sub DrawTitle(ByVal g As Graphics, ByVal state As AppState.DiagramState, ByVal kind As AppState.ResultKind2)
        Dim width As Integer
        Dim title As String
        width = CInt(g.VisibleClipBounds.Width)
        ' Every font in this module uses this same family key; only the size differs, taken from a
        ' per-layer setting.
        Dim titleFont As New Font(ResourceStrings.Lookup(-418954743), Convert.ToSingle(AppSettings.Current2.FontSize_PictureTitle), FontStyle.Bold)
        Dim titleBrush As New SolidBrush(AppSettings.Current2.ColorsModel_Elements)
        ' A kind not listed in the Select leaves the title empty, so nothing visible is drawn.
        title = String.Empty
        Select Case kind
            Case AppState.ResultKind2.Model
                title = ResourceStrings.Lookup(-418954499)
            Case AppState.ResultKind2.AxialForce
                title = ResourceStrings.Lookup(-418954511)
            Case AppState.ResultKind2.ShearForce
                title = ResourceStrings.Lookup(-418954537)
            Case AppState.ResultKind2.BendingMoment
                title = ResourceStrings.Lookup(-418954571)
            Case AppState.ResultKind2.Deflection
                ' The scale is formatted with two decimals by FormatFixedDecimals and placed
                ' between two looked-up strings. The closing key is the same one that ends the
                ' two-coordinate node label in DrawNodes.
                title = ResourceStrings.Lookup(-418954602) & NumericMath.FormatFixedDecimals(state.Scales.DeflectionScale, 2) & ResourceStrings.Lookup(-418954372)
            Case AppState.ResultKind2.SupportReactions
                title = ResourceStrings.Lookup(-418954380)
        End Select
        ' The title is drawn from origin 0,0 with half the visible width as the horizontal offset,
        ' which ties its position to the middle of the canvas width.
        GraphDrawing.DrawRotatedTextAt(g, titleFont, titleBrush, 0, 0, title, 0, New PointF, GraphDrawing.CreateAngleFormat(-90), CInt(width / 2), 0)
        ' The font and brush are made on every call from the current settings and released before
        ' returning.
        titleFont.Dispose()
        titleBrush.Dispose()
    End Sub

    ''' <summary>
    ''' Draws a fixed 40 by 52 pixel icon near the bottom-right corner when the frame-icon setting
    ''' is on. The target rectangle starts 60 px from the right edge and 72 px from the bottom,
    ''' leaving a 20 px gap on both sides (60 − 40 and 72 − 52). The icon does not move with pan or
    ''' zoom.
    ''' </summary>
    Public Sub DrawFrameIcon(ByVal g As Graphics, ByVal state As AppState.DiagramState)
        Dim height As Integer
        height = CInt(g.VisibleClipBounds.Height)
        If AppSettings.Current2.DrawGeneral_ShowFrame2DIcon = True Then
            Dim iconWidth, iconHeight As Integer
            Dim attributes As New Imaging.ImageAttributes
            Dim icon As New Bitmap(LocalizedResources.GetBitmap3)
            Dim target As Rectangle
            iconWidth = 40
            iconHeight = 52
            target = New Rectangle(CInt(g.VisibleClipBounds.Width - 60), CInt(g.VisibleClipBounds.Height - 72), iconWidth, iconHeight)
            ' The source rectangle takes the top-left 40 × 52 pixels of the bitmap and draws them
            ' at the same size. The ImageAttributes carry no colour key or remap, so the icon
            ' keeps its own colours.
            g.DrawImage(icon, target, 0, 0, iconWidth, iconHeight, GraphicsUnit.Pixel, attributes)
        End If
    End Sub

    ''' <summary>
    ''' Draws the global X and Y axes at the model origin as screen-space arrows of fixed pixel
    ''' size. Only the origin position follows the view; the lengths do not change with zoom. Pens,
    ''' brushes and the font are built before the visibility check and released on both paths.
    ''' </summary>
    Public Sub DrawAxes(ByVal g As Graphics, ByVal state As AppState.DiagramState)
        Dim height As Integer
        Dim axisLength, notchLength, headHeight, headLength, totalLength As Integer
        Dim labelBrush, fillBrush As SolidBrush
        Dim labelFormat As StringFormat
        Dim xPath, yPath As Drawing2D.GraphicsPath
        Dim xArrow, yArrow As PointF()
        height = CInt(g.VisibleClipBounds.Height)
        Dim axesFont As New Font(ResourceStrings.Lookup(-418954743), Convert.ToSingle(AppSettings.Current2.FontSize_Axes), FontStyle.Bold)
        labelBrush = New SolidBrush(AppSettings.Current2.ColorsGeneral_Axes)
        fillBrush = New SolidBrush(AppSettings.Current2.ColorsGeneral_Axes)
        ' The arrow-head fill reuses the axis colour at alpha 110 of 255, about 43% opaque, while
        ' the outline pen stays fully opaque.
        fillBrush.Color = Color.FromArgb(110, labelBrush.Color.R, labelBrush.Color.G, labelBrush.Color.B)
        Dim outlinePen As New Pen(AppSettings.Current2.ColorsGeneral_Axes)
        Dim axisPen As New Pen(AppSettings.Current2.ColorsGeneral_Axes)
        axisPen.Width = 1.6
        axisLength = 75 'Global axes length
        notchLength = 10 'Length of the axes notch
        headLength = 15 'Length of arrow head
        headHeight = 5 'Height of arrow head
        ' Worked numbers: the shaft reaches 75 px from the origin and the head adds 15 px, so each
        ' tip lies 90 px away. The head is 10 px wide (±5), and the shaft starts 10 px behind the
        ' origin.
        totalLength = axisLength + headLength
        If AppSettings.Current2.DrawGeneral_ShowAxes = True Then
            'X axis arrow head
            xArrow = {New PointF(CSng(GraphDrawing.ToAxisLong(0, state.View) + axisLength + headLength), CSng(GraphDrawing.ToAxisLongWithOffset(0, state.View, height))),
                      New PointF(CSng(GraphDrawing.ToAxisLong(0, state.View) + axisLength), CSng(GraphDrawing.ToAxisLongWithOffset(0, state.View, height) + headHeight)),
                      New PointF(CSng(GraphDrawing.ToAxisLong(0, state.View) + axisLength), CSng(GraphDrawing.ToAxisLongWithOffset(0, state.View, height) - headHeight)),
                      New PointF(CSng(GraphDrawing.ToAxisLong(0, state.View) + axisLength + headLength), CSng(GraphDrawing.ToAxisLongWithOffset(0, state.View, height)))}
            ' The X head array runs from the tip (origin + 90 px) to the lower base corner, the
            ' upper base corner and back to the tip. Repeating the first point lets DrawLines
            ' outline a closed triangle while the path is filled.
            xPath = New Drawing2D.GraphicsPath(Drawing2D.FillMode.Alternate)
            xPath.AddLines(xArrow)
            xPath.CloseFigure()
            'Y axis arrow head
            yArrow = {New PointF(CSng(GraphDrawing.ToAxisLong(0, state.View)), CSng(GraphDrawing.ToAxisLongWithOffset(0, state.View, height) - totalLength)),
                      New PointF(CSng(GraphDrawing.ToAxisLong(0, state.View) - headHeight), CSng(GraphDrawing.ToAxisLongWithOffset(0, state.View, height) - axisLength)),
                      New PointF(CSng(GraphDrawing.ToAxisLong(0, state.View) + headHeight), CSng(GraphDrawing.ToAxisLongWithOffset(0, state.View, height) - totalLength + headLength)),
                      New PointF(CSng(GraphDrawing.ToAxisLong(0, state.View)), CSng(GraphDrawing.ToAxisLongWithOffset(0, state.View, height) - totalLength))}
            ' Screen y grows downward, so the Y head is built by subtracting: its tip is 90 px
            ' above the origin and its base corners are 75 px above it, 5 px to either side.
            yPath = New Drawing2D.GraphicsPath(Drawing2D.FillMode.Alternate)
            yPath.AddLines(yArrow)
            yPath.CloseFigure()
            labelFormat = New StringFormat
            ' The X shaft runs from 10 px left of the origin to the head's base. The short notch
            ' crosses the Y axis, and the line stops where the filled head begins.
            g.DrawLine(axisPen, CSng(GraphDrawing.ToAxisLong(0, state.View) - notchLength), CSng(GraphDrawing.ToAxisLongWithOffset(0, state.View, height)), CSng(GraphDrawing.ToAxisLong(0, state.View) + axisLength), CSng(GraphDrawing.ToAxisLongWithOffset(0, state.View, height)))
            g.FillPath(fillBrush, xPath)
            g.DrawLines(outlinePen, xArrow)
            With g
                labelFormat.LineAlignment = StringAlignment.Near
                labelFormat.Alignment = StringAlignment.Center
                ' The X label is centred under the tip. Its anchor is the tip x, 5 px below the
                ' axis line, with horizontal centre and top line alignment.
                .DrawString(ResourceStrings.Lookup(-418954404), axesFont, labelBrush, CSng(GraphDrawing.ToAxisLong(0, state.View) + totalLength), CSng(GraphDrawing.ToAxisLongWithOffset(0, state.View, height) + headHeight), labelFormat)
                ' The Y shaft mirrors the X one, running from 10 px below the origin up to 75 px
                ' above it.
                .DrawLine(axisPen, CSng(GraphDrawing.ToAxisLong(0, state.View)), CSng(GraphDrawing.ToAxisLongWithOffset(0, state.View, height) + notchLength), CSng(GraphDrawing.ToAxisLong(0, state.View)), CSng(GraphDrawing.ToAxisLongWithOffset(0, state.View, height) - axisLength))
                .FillPath(fillBrush, yPath)
                .DrawLines(outlinePen, yArrow)
                ' The alignment is switched before the Y label: right-aligned and vertically
                ' centred, anchored 5 px left of the axis at the tip height, so the text sits
                ' beside the head.
                labelFormat.LineAlignment = StringAlignment.Center
                labelFormat.Alignment = StringAlignment.Far
                .DrawString(ResourceStrings.Lookup(-418954412), axesFont, labelBrush, CSng(GraphDrawing.ToAxisLong(0, state.View) - headHeight), CSng(GraphDrawing.ToAxisLongWithOffset(0, state.View, height) - totalLength), labelFormat)
            End With
        End If
        fillBrush.Dispose()
        labelBrush.Dispose()
        axesFont.Dispose()
        outlinePen.Dispose()
        axisPen.Dispose()
    End Sub

    ''' <summary>
    ''' Draws a dashed grid with one line per GridSize model units, anchored so it moves with the
    ''' pan offsets. It reads AppState.Canvas for its width and height, so it has to run while
    ''' RenderBackBuffer holds a bitmap. Through DrawModelLayers it runs only for the Model kind.
    ''' </summary>
    Public Sub DrawGrid(ByVal g As Graphics, ByVal state As AppState.DiagramState)
        Dim lineIndex As Integer
        Dim spacing As Double
        Dim gridPen As New Pen(AppSettings.Current2.ColorsGeneral_Grid)
        gridPen.DashStyle = Drawing2D.DashStyle.Custom
        ' A custom dash of 2 units on and 3 off, in multiples of the pen width, here 1 px.
        gridPen.DashPattern = New Single() {2, 3}
        ' A grid size of zero or less draws nothing, which also keeps the Mod below from working
        ' with a zero spacing.
        If CDbl(AppSettings.Current2.DrawGeneral_GridSize) > 0 Then
            If AppSettings.Current2.DrawGeneral_ShowGrid = True Then
                Dim lineX, lineY As Single
                Dim offsetX, offsetY As Double
                ' The spacing in pixels is the model grid size times the view scale; for GridSize
                ' 0.5 and Scale 80 it is 40 px.
                spacing = CDbl(AppSettings.Current2.DrawGeneral_GridSize) * state.View.Scale
                ' Mod reduces the pan to less than one spacing, so the loops below can start at
                ' index 0. With spacing 40 and OffsetX 130 the remainder is 10, putting lines at x
                ' = −10, 30, 70 and so on. A negative offset gives a negative remainder and shifts
                ' the lines the other way.
                offsetX = state.View.OffsetX Mod spacing 'Offset X value to keep the original grid origin in view
                offsetY = state.View.OffsetY Mod spacing 'Offset Y value to keep the original grid origin in view
                ' Below 15 px per cell the grid is skipped for this frame, and a warning goes to
                ' the main form's status label instead.
                If spacing < 15 Then
                    AnalysisController.ShowMessage(My.Forms.FrmMain.StatusLabel, ResourceStrings.Lookup(-418954420), AnalysisController.MessageKind.Warning, 4)
                    Exit Sub
                End If
                ' Int(width / spacing) + 1, plus index 0, covers the whole width after the shift.
                ' For width 800 and spacing 40 the loop runs 0 to 21, drawing 22 lines from −10 to
                ' 830 px.
                For lineIndex = 0 To Int(AppState.Canvas.Width / spacing) + 1
                    ' CInt snaps each line to a whole pixel before drawing.
                    lineX = CInt(lineIndex * spacing - offsetX)
                    g.DrawLine(gridPen, lineX, 0, lineX, CSng(AppState.Canvas.Height))
                Next lineIndex
                For lineIndex = 0 To Int(AppState.Canvas.Height / spacing) + 1
                    ' Horizontal lines are counted up from the bottom edge, matching model y,
                    ' which grows upward. They are shifted by the Y remainder in the opposite
                    ' sense to the vertical lines.
                    lineY = CInt(AppState.Canvas.Height - lineIndex * spacing - offsetY)
                    g.DrawLine(gridPen, 0, lineY, CSng(AppState.Canvas.Width), lineY)
                Next lineIndex
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws the acceleration as a fixed-size arrow near the top-right corner, turned to the
    ''' direction of (AccelerationX, AccelerationY), plus an optional text with both components.
    ''' Nothing is drawn when both components are zero. The arrow length does not depend on the
    ''' magnitude.
    ''' </summary>
    Public Sub DrawAcceleration(ByVal g As Graphics, ByVal state As AppState.DiagramState) 'Drawing of the acceleration
        Dim arrowLeft As Integer
        Dim text As String
        Dim arrowTop As Integer
        Dim textBrush As SolidBrush
        Dim angle As Double
        Dim rotation As Drawing2D.Matrix
        Dim fillBrush As SolidBrush
        Dim arrowPath As Drawing2D.GraphicsPath
        Dim accelerationFont As New Font(ResourceStrings.Lookup(-418954743), Convert.ToSingle(AppSettings.Current2.FontSize_Acceleration), FontStyle.Bold)
        textBrush = New SolidBrush(AppSettings.Current2.ColorsModel_Acceleration)
        fillBrush = New SolidBrush(AppSettings.Current2.ColorsModel_Acceleration)
        ' The arrow's gradient ends in the acceleration colour at alpha 180 of 255, about 70%
        ' opaque.
        fillBrush.Color = Color.FromArgb(180, textBrush.Color.R, textBrush.Color.G, textBrush.Color.B)
        Dim textOffset As TwoDPoint
        Dim outlinePen As New Pen(AppSettings.Current2.ColorsModel_Acceleration)
        Dim widePen As New Pen(AppSettings.Current2.ColorsModel_Acceleration)
        widePen.Width = 5
        text = String.Empty
        ' The unrotated arrow is 40 px of shaft plus an 18 px head. Its tail sits 148 px (40 + 18
        ' + 90) left of the right edge, so the unturned tip stops 90 px from that edge, at a fixed
        ' 118 px from the top.
        arrowLeft = CInt(g.VisibleClipBounds.Width - 40 - 18 - 90)
        arrowTop = 118
        Dim arrowPoints As PointF()
        Dim pivot As TwoDPoint
        Dim gradientBrush As Drawing2D.LinearGradientBrush
        If CurrentModel.AccelerationX.GivenValue <> 0 OrElse CurrentModel.AccelerationY.GivenValue <> 0 Then
            ' Outline of the arrow before rotation: a 10 px tall shaft (±5) from the tail to x +
            ' 40, then a head widening to ±10 with its tip at x + 58, and back to the first point
            ' to close it.
            arrowPoints = {New PointF(arrowLeft, arrowTop + 5),
                           New PointF(arrowLeft, arrowTop - 5),
                           New PointF(arrowLeft + 40, arrowTop - 5),
                           New PointF(arrowLeft + 40, arrowTop - 10),
                           New PointF(arrowLeft + 40 + 18, arrowTop),
                           New PointF(arrowLeft + 40, arrowTop + 10),
                           New PointF(arrowLeft + 40, arrowTop + 5),
                           New PointF(arrowLeft, arrowTop + 5)}
            arrowPath = New Drawing2D.GraphicsPath(Drawing2D.FillMode.Alternate)
            arrowPath.AddLines(arrowPoints)
            arrowPath.CloseFigure()

            rotation = New Drawing2D.Matrix
            Dim gradientStart, gradientEnd As Point
            Dim baseOffset As TwoDPoint
            Dim acceleration As New Geometry2.Vector2(CurrentModel.AccelerationX.GivenValue, CurrentModel.AccelerationY.GivenValue)
            ' The model angle is negated because RotateAt turns clockwise for positive degrees on
            ' a surface whose y grows downward, the reverse of the model axes.
            angle = -NumericMath.RadiansToDegrees(acceleration.Angle())
            pivot = New TwoDPoint(arrowLeft, arrowTop)
            ' Rotating about the tail keeps the tail fixed and swings the tip toward the
            ' acceleration direction.
            rotation.RotateAt(CSng(angle), CType(pivot, PointF), Drawing2D.MatrixOrder.Append)
            ' Until the transform is reset, every drawing call on g is rotated. That includes the
            ' gradient brush, whose start and end points are given in unrotated coordinates.
            g.Transform = rotation
            gradientStart = New Point(arrowLeft - 1, 0)
            gradientEnd = New Point(arrowLeft + 40 + 18, 0)
            ' The gradient runs from the background colour just behind the tail to the
            ' semi-transparent fill at the tip, so the arrow fades in from its tail.
            gradientBrush = New Drawing2D.LinearGradientBrush(gradientStart, gradientEnd, AppSettings.Current2.ColorsGeneral_Background, fillBrush.Color)
            ' The vectors setting hides only the arrow; the text below has its own setting.
            If AppSettings.Current2.DrawModel_AccelShowVectors = True Then
                g.FillPath(gradientBrush, arrowPath)
            End If
            ' RotateAt with the opposite angle about the same pivot combines with the first
            ' rotation to give the identity. g.Transform therefore has no rotation when the text
            ' is drawn in plain screen coordinates.
            rotation.RotateAt(CSng(-angle), CType(pivot, PointF))
            g.Transform = rotation

            ' The text anchor is (58, 0), the arrow's full length, turned by the drawing angle and
            ' added to the tail. This places the label at the tip end of the rotated arrow.
            baseOffset.X = 58 : baseOffset.Y = 0
            textOffset = MathGeometry.Rotate(baseOffset, NumericMath.DegreesToRadians(angle))

            If AppSettings.Current2.DrawModel_AccelShowValues = True Then
                ' The label lists both components, even when one of them is zero: the X prefix,
                ' value and optional unit, a separator, then the same for Y. Both use the
                ' acceleration unit.
                text = text & ResourceStrings.Lookup(-418954449) & CurrentModel.AccelerationX.GivenValue.ToString
                If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then text = text & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Acceleration)
                text = text & ResourceStrings.Lookup(-418953302)
                text = text & ResourceStrings.Lookup(-418954463) & CurrentModel.AccelerationY.GivenValue.ToString
                If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then text = text & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Acceleration)
                g.DrawString(text, accelerationFont, textBrush, CSng(arrowLeft + textOffset.X), CSng(arrowTop + textOffset.Y), GraphDrawing.CreateAngleFormat(-angle))
            End If
        End If

        fillBrush.Dispose()
        textBrush.Dispose()
        accelerationFont.Dispose()
        outlinePen.Dispose()
        widePen.Dispose()
    End Sub

    ''' <summary>
    ''' Draws every node with its marker, number and coordinate text. When showSupports is True it
    ''' also draws constraint icons, spring icons and spring stiffness values. alphaPercent is a
    ''' transparency in percent, applied to the marker, texts and icons through nodeColor.
    ''' DrawModelLayers passes 0 for the model view and 65 for the deflection and reaction views.
    ''' </summary>
    Public Sub DrawNodes(ByVal g As Graphics, ByVal state As AppState.DiagramState, ByVal alphaPercent As Integer, ByVal showSupports As Boolean) 'Drawing of the nodes of the structure
        Dim icon As Integer
        Dim nodeColor As Color
        Dim nodeIndex As Long
        Dim text As String
        Dim labelFormat As StringFormat
        Dim nodeBrush As SolidBrush
        Dim coordFont As Font
        Dim attributes As Imaging.ImageAttributes
        Dim height As Integer
        Dim numberFont As Font
        Dim colorMaps() As Imaging.ColorMap

        height = CInt(g.VisibleClipBounds.Height)
        ' Alpha = 2.55 × (100 − alphaPercent): 0 gives 255, fully opaque, and 65 gives CInt(89.25)
        ' = 89.
        nodeColor = Color.FromArgb(CInt(2.55 * (100 - alphaPercent)), AppSettings.Current2.ColorsModel_Nodes.R, AppSettings.Current2.ColorsModel_Nodes.G, AppSettings.Current2.ColorsModel_Nodes.B)
        nodeBrush = New SolidBrush(nodeColor)
        numberFont = New Font(ResourceStrings.Lookup(-418954743), Convert.ToSingle(AppSettings.Current2.FontSize_Nodes), FontStyle.Bold)
        ' Coordinate text uses 85% of the node font size at regular weight, below the bold node
        ' number.
        coordFont = New Font(ResourceStrings.Lookup(-418954743), CSng(0.85 * Convert.ToDouble(AppSettings.Current2.FontSize_Nodes)))

        attributes = New Imaging.ImageAttributes
        ' Pure white pixels in the icons become transparent, so only the drawn symbol covers the
        ' model.
        attributes.SetColorKey(Color.White, Color.White, Imaging.ColorAdjustType.Default)
        ReDim colorMaps(0)
        colorMaps(0) = New Imaging.ColorMap
        ' Black pixels are remapped to nodeColor, so icons drawn in black take the node colour and
        ' its alpha; other colours are left as they are.
        colorMaps(0).OldColor = Color.Black
        colorMaps(0).NewColor = nodeColor
        attributes.SetRemapTable(colorMaps)

        Dim label As String
        Dim xText, yText As String
        Dim supportIcon, springXIcon, springYIcon, springZIcon As Bitmap
        ' Node numbers are 1-based while the model collections are indexed from 0, hence nodeIndex
        ' − 1 on every access.
        For nodeIndex = 1 To CurrentModel.NodeCount()
            If AppSettings.Current2.DrawModel_NodShowNodes = True Then
                GraphDrawing.FillMarker(g, state.View, nodeBrush, CurrentModel.Node(nodeIndex - 1).X.GivenValue, CurrentModel.Node(nodeIndex - 1).Y.GivenValue, 2)
            End If
            If AppSettings.Current2.DrawModel_NodShowNum = True Then
                If AppSettings.Current2.DrawModel_NodABCNumbering = True Then
                    ' With ABC numbering the label comes from AlphabetLabel.ToLetters; otherwise
                    ' it is the plain number.
                    label = AlphabetLabel.ToLetters(nodeIndex)
                Else
                    label = CStr(nodeIndex)
                End If
                GraphDrawing.DrawRotatedText(g, state.View, numberFont, nodeBrush, CurrentModel.Node(nodeIndex - 1).X.GivenValue, CurrentModel.Node(nodeIndex - 1).Y.GivenValue, label, 0, New PointF, Nothing, 2, 2)
            End If
            ' Three exclusive cases: both coordinates, X only and Y only. With both settings off,
            ' no coordinate text is drawn. Each case uses its own prefix keys and adds the
            ' coordinate unit after each value when units are shown.
            If AppSettings.Current2.DrawModel_NodShowXCoord = True AndAlso AppSettings.Current2.DrawModel_NodShowYCoord = True Then
                xText = NumericMath.FormatFixedDecimals(CurrentModel.Node(nodeIndex - 1).X.GivenValue, CurrentModel.Decimals.Coordinates)
                yText = NumericMath.FormatFixedDecimals(CurrentModel.Node(nodeIndex - 1).Y.GivenValue, CurrentModel.Decimals.Coordinates)
                text = ResourceStrings.Lookup(-418954469) & xText
                If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then text = text & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Coordinates)
                text = text & ResourceStrings.Lookup(-418954477) & yText
                If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then text = text & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Coordinates)
                text = text & ResourceStrings.Lookup(-418954372)
                Dim numberSize As New SizeF
                Dim textSize As New SizeF
                ' The coordinate label is placed under the node number. Shifting left by half its
                ' measured width centres it on the node, and the measured height of the number
                ' text sets how far down it goes.
                numberSize = g.MeasureString(CStr(nodeIndex), numberFont, New SizeF(100, 100))
                textSize = g.MeasureString(text, coordFont, New SizeF(500, 500))
                GraphDrawing.DrawRotatedText(g, state.View, coordFont, nodeBrush, CurrentModel.Node(nodeIndex - 1).X.GivenValue, CurrentModel.Node(nodeIndex - 1).Y.GivenValue, text, 0, New PointF, Nothing, CInt(-textSize.Width / 2), CInt(numberSize.Height))
            ElseIf AppSettings.Current2.DrawModel_NodShowXCoord = True AndAlso AppSettings.Current2.DrawModel_NodShowYCoord = False Then
                xText = NumericMath.FormatFixedDecimals(CurrentModel.Node(nodeIndex - 1).X.GivenValue, CurrentModel.Decimals.Coordinates)
                text = ResourceStrings.Lookup(-418954490) & xText
                If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then text = text & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Coordinates)
                Dim numberSize As New SizeF
                Dim textSize As New SizeF
                numberSize = g.MeasureString(CStr(nodeIndex), numberFont, New SizeF(100, 100))
                textSize = g.MeasureString(text, coordFont, New SizeF(500, 500))
                GraphDrawing.DrawRotatedText(g, state.View, coordFont, nodeBrush, CurrentModel.Node(nodeIndex - 1).X.GivenValue, CurrentModel.Node(nodeIndex - 1).Y.GivenValue, text, 0, New PointF, Nothing, CInt(-textSize.Width / 2), CInt(numberSize.Height))
            ElseIf AppSettings.Current2.DrawModel_NodShowYCoord = True AndAlso AppSettings.Current2.DrawModel_NodShowXCoord = False Then
                yText = NumericMath.FormatFixedDecimals(CurrentModel.Node(nodeIndex - 1).Y.GivenValue, CurrentModel.Decimals.Coordinates)
                text = ResourceStrings.Lookup(-418954241) & yText
                If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then text = text & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Coordinates)
                Dim numberSize As New SizeF
                Dim textSize As New SizeF
                numberSize = g.MeasureString(CStr(nodeIndex), numberFont, New SizeF(100, 100))
                textSize = g.MeasureString(text, coordFont, New SizeF(500, 500))
                GraphDrawing.DrawRotatedText(g, state.View, coordFont, nodeBrush, CurrentModel.Node(nodeIndex - 1).X.GivenValue, CurrentModel.Node(nodeIndex - 1).Y.GivenValue, text, 0, New PointF, Nothing, CInt(-textSize.Width / 2), CInt(numberSize.Height))
            End If
            ' Every call to this routine in this module passes True, so this block runs in each
            ' view that draws nodes.
            If showSupports = True Then
                'Draw the constraint and spring icons
                If AppSettings.Current2.DrawModel_NodShowConstraints = True Then
                    ' Only nodes with at least one restrained direction get an icon. The seven
                    ' checks cover each non-empty combination of DX, DY and RZ, so exactly one of
                    ' them sets icon, from 2 (DX only) up to 8 (all three).
                    If CurrentModel.Constraint(nodeIndex - 1).DXCon = True OrElse CurrentModel.Constraint(nodeIndex - 1).DYCon = True OrElse CurrentModel.Constraint(nodeIndex - 1).RZCon = True Then
                        If CurrentModel.Constraint(nodeIndex - 1).DXCon = True AndAlso CurrentModel.Constraint(nodeIndex - 1).DYCon = False AndAlso CurrentModel.Constraint(nodeIndex - 1).RZCon = False Then
                            icon = 2
                        End If
                        If CurrentModel.Constraint(nodeIndex - 1).DXCon = False AndAlso CurrentModel.Constraint(nodeIndex - 1).DYCon = True AndAlso CurrentModel.Constraint(nodeIndex - 1).RZCon = False Then
                            icon = 3
                        End If
                        If CurrentModel.Constraint(nodeIndex - 1).DXCon = False AndAlso CurrentModel.Constraint(nodeIndex - 1).DYCon = False AndAlso CurrentModel.Constraint(nodeIndex - 1).RZCon = True Then
                            icon = 4
                        End If
                        If CurrentModel.Constraint(nodeIndex - 1).DXCon = True AndAlso CurrentModel.Constraint(nodeIndex - 1).DYCon = True AndAlso CurrentModel.Constraint(nodeIndex - 1).RZCon = False Then
                            icon = 5
                        End If
                        If CurrentModel.Constraint(nodeIndex - 1).DXCon = True AndAlso CurrentModel.Constraint(nodeIndex - 1).DYCon = False AndAlso CurrentModel.Constraint(nodeIndex - 1).RZCon = True Then
                            icon = 6
                        End If
                        If CurrentModel.Constraint(nodeIndex - 1).DXCon = False AndAlso CurrentModel.Constraint(nodeIndex - 1).DYCon = True AndAlso CurrentModel.Constraint(nodeIndex - 1).RZCon = True Then
                            icon = 7
                        End If
                        If CurrentModel.Constraint(nodeIndex - 1).DXCon = True AndAlso CurrentModel.Constraint(nodeIndex - 1).DYCon = True AndAlso CurrentModel.Constraint(nodeIndex - 1).RZCon = True Then
                            icon = 8
                        End If
                        ' ImageList images are 0-based, so icons 2 to 8 read images 1 to 7. A new
                        ' Bitmap copy is made from the image each time.
                        supportIcon = New Bitmap(My.Forms.FrmMain.SupportImageList.Images(icon - 1))
                        Dim target As Rectangle
                        ' The 71 × 71 icon is centred on the node pixel. Starting 35 px left and
                        ' up puts the node on the icon's middle column and row (35 + 1 + 35 = 71).
                        target = New Rectangle(CInt(GraphDrawing.ToAxisLong(CurrentModel.Node(nodeIndex - 1).X.GivenValue, state.View) - 35), CInt(GraphDrawing.ToAxisLongWithOffset(CurrentModel.Node(nodeIndex - 1).Y.GivenValue, state.View, height) - 35), 71, 71)
                        g.DrawImage(supportIcon, target, 0, 0, 71, 71, GraphicsUnit.Pixel, attributes)
                    End If
                End If

                If AppSettings.Current2.DrawModel_NodShowSprings = True Then
                    ' Each non-zero stiffness draws its own icon (images 8, 9 and 10 for X, Y and
                    ' rotation) in the same square as the support icon, so several springs at one
                    ' node are layered.
                    If CurrentModel.Spring(nodeIndex - 1).KXStif.GivenValue <> 0 OrElse CurrentModel.Spring(nodeIndex - 1).KYStif.GivenValue <> 0 OrElse CurrentModel.Spring(nodeIndex - 1).KZStif.GivenValue <> 0 Then
                        If CurrentModel.Spring(nodeIndex - 1).KXStif.GivenValue <> 0 Then
                            icon = 9
                            springXIcon = New Bitmap(My.Forms.FrmMain.SupportImageList.Images(icon - 1))
                            Dim target As Rectangle
                            target = New Rectangle(CInt(GraphDrawing.ToAxisLong(CurrentModel.Node(nodeIndex - 1).X.GivenValue, state.View) - 35), CInt(GraphDrawing.ToAxisLongWithOffset(CurrentModel.Node(nodeIndex - 1).Y.GivenValue, state.View, height) - 35), 71, 71)
                            g.DrawImage(springXIcon, target, 0, 0, 71, 71, GraphicsUnit.Pixel, attributes)
                        End If
                        If CurrentModel.Spring(nodeIndex - 1).KYStif.GivenValue <> 0 Then
                            icon = 10
                            springYIcon = New Bitmap(My.Forms.FrmMain.SupportImageList.Images(icon - 1))
                            Dim target As Rectangle
                            target = New Rectangle(CInt(GraphDrawing.ToAxisLong(CurrentModel.Node(nodeIndex - 1).X.GivenValue, state.View) - 35), CInt(GraphDrawing.ToAxisLongWithOffset(CurrentModel.Node(nodeIndex - 1).Y.GivenValue, state.View, height) - 35), 71, 71)
                            g.DrawImage(springYIcon, target, 0, 0, 71, 71, GraphicsUnit.Pixel, attributes)
                        End If
                        If CurrentModel.Spring(nodeIndex - 1).KZStif.GivenValue <> 0 Then
                            icon = 11
                            springZIcon = New Bitmap(My.Forms.FrmMain.SupportImageList.Images(icon - 1))
                            Dim target As Rectangle
                            target = New Rectangle(CInt(GraphDrawing.ToAxisLong(CurrentModel.Node(nodeIndex - 1).X.GivenValue, state.View) - 35), CInt(GraphDrawing.ToAxisLongWithOffset(CurrentModel.Node(nodeIndex - 1).Y.GivenValue, state.View, height) - 35), 71, 71)
                            g.DrawImage(springZIcon, target, 0, 0, 71, 71, GraphicsUnit.Pixel, attributes)
                        End If
                    End If
                End If 'End selecting drawing node springs

                ' A new StringFormat is made per node, and its alignment is set again before each
                ' stiffness label.
                labelFormat = New StringFormat
                labelFormat.LineAlignment = StringAlignment.Near
                labelFormat.Alignment = StringAlignment.Center

                ' Each stiffness value gets its own alignment and pixel offset from the node, so
                ' up to three values at one node are placed apart. X is right- and bottom-aligned
                ' at (−18, −3), Y right- and top-aligned at (−2, 20), and rotation left- and
                ' bottom-aligned at (5, −2).
                If AppSettings.Current2.DrawModel_NodShowSpringValues = True Then
                    If CurrentModel.Spring(nodeIndex - 1).KXStif.GivenValue <> 0 OrElse CurrentModel.Spring(nodeIndex - 1).KYStif.GivenValue <> 0 OrElse CurrentModel.Spring(nodeIndex - 1).KZStif.GivenValue <> 0 Then
                        If CurrentModel.Spring(nodeIndex - 1).KXStif.GivenValue <> 0 Then
                            ' CStr prints the stiffness as given, without the decimal setting used
                            ' for coordinates and loads.
                            text = CStr(CurrentModel.Spring(nodeIndex - 1).KXStif.GivenValue)
                            If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then text = text & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Stiffness)
                            labelFormat.LineAlignment = StringAlignment.Far
                            labelFormat.Alignment = StringAlignment.Far
                            GraphDrawing.DrawRotatedText(g, state.View, coordFont, nodeBrush, CurrentModel.Node(nodeIndex - 1).X.GivenValue, CurrentModel.Node(nodeIndex - 1).Y.GivenValue, text, 0, New PointF, labelFormat, -18, -3)
                        End If
                        If CurrentModel.Spring(nodeIndex - 1).KYStif.GivenValue <> 0 Then
                            text = CStr(CurrentModel.Spring(nodeIndex - 1).KYStif.GivenValue)
                            If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then text = text & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Stiffness)
                            labelFormat.LineAlignment = StringAlignment.Near
                            labelFormat.Alignment = StringAlignment.Far
                            GraphDrawing.DrawRotatedText(g, state.View, coordFont, nodeBrush, CurrentModel.Node(nodeIndex - 1).X.GivenValue, CurrentModel.Node(nodeIndex - 1).Y.GivenValue, text, 0, New PointF, labelFormat, -2, 20)
                        End If
                        If CurrentModel.Spring(nodeIndex - 1).KZStif.GivenValue <> 0 Then
                            text = CStr(CurrentModel.Spring(nodeIndex - 1).KZStif.GivenValue)
                            ' The rotational stiffness uses its own unit label.
                            If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then text = text & AlphabetLabel.GetUnitLabel(CurrentModel.Units.RotationalStiffness)
                            labelFormat.LineAlignment = StringAlignment.Far
                            labelFormat.Alignment = StringAlignment.Near
                            GraphDrawing.DrawRotatedText(g, state.View, coordFont, nodeBrush, CurrentModel.Node(nodeIndex - 1).X.GivenValue, CurrentModel.Node(nodeIndex - 1).Y.GivenValue, text, 0, New PointF, labelFormat, 5, -2)
                        End If
                    End If
                End If
            End If 'End selecting draw constraints and springs
        Next nodeIndex
        nodeBrush.Dispose()
    End Sub

    ''' <summary>
    ''' Draws every member as a line between its end nodes, with a rotated property label and an
    ''' optional direction chevron, then draws hinge circles in a second pass. alphaPercent works as
    ''' in DrawNodes for the wide pen, the thin pen and the label brush. The background brush for
    ''' the hinges stays opaque.
    ''' </summary>
    Public Sub DrawElements(ByVal g As Graphics, ByVal state As AppState.DiagramState, ByVal alphaPercent As Integer) 'Drawing of the elements of the structure
        Dim text As String
        Dim pointI, pointJ As TwoDPoint
        Dim hingeSize As Integer
        Dim elementIndex, hingeIndex As Long
        Dim linePen As Pen
        Dim rotation As Drawing2D.Matrix
        Dim nodeI, nodeJ As Long
        Dim widePen As Pen
        Dim labelBrush As SolidBrush
        Dim hingeAngle As Double
        Dim height As Integer
        Dim labelFormat As StringFormat
        Dim labelPoint As TwoDPoint
        Dim backgroundBrush As SolidBrush
        Dim materialIndex, sectionIndex As Integer
        Dim materialName, sectionName As String
        Dim screenXi, screenYi, screenXj, screenYj As Integer
        Dim labelFont As Font
        Dim elementCount As Long
        Dim displayLength, angleDegrees, angleValue, tick1X, tick2X, tick1Y, tick2Y As Double
        Dim hingeCount As Long
        Dim centerI, centerJ As TwoDPoint

        height = CInt(g.VisibleClipBounds.Height)
        widePen = New Pen(AppSettings.Current2.ColorsModel_Elements)
        ' The member line width comes straight from the element-width setting.
        widePen.Width = CSng(AppSettings.Current2.DrawModel_EleWidth)
        widePen.Color = Color.FromArgb(CInt(2.55 * (100 - alphaPercent)), widePen.Color.R, widePen.Color.G, widePen.Color.B)
        linePen = New Pen(AppSettings.Current2.ColorsModel_Elements)
        linePen.Color = Color.FromArgb(CInt(2.55 * (100 - alphaPercent)), linePen.Color.R, linePen.Color.G, linePen.Color.B)
        labelBrush = New SolidBrush(AppSettings.Current2.ColorsModel_Elements)
        labelBrush.Color = Color.FromArgb(CInt(2.55 * (100 - alphaPercent)), labelBrush.Color.R, labelBrush.Color.G, labelBrush.Color.B)
        ' A background-coloured fill used inside the hinge circles, so the member line running
        ' under a circle is hidden and the circle reads as a hinge.
        backgroundBrush = New SolidBrush(AppSettings.Current2.ColorsGeneral_Background)

        labelFont = New Font(ResourceStrings.Lookup(-418954743), Convert.ToSingle(AppSettings.Current2.FontSize_Elements))

        elementCount = CurrentModel.NumELEMENTS
        For elementIndex = 1 To elementCount
            nodeI = CurrentModel.Element(elementIndex - 1).NodeI
            nodeJ = CurrentModel.Element(elementIndex - 1).NodeJ
            ' Element end references are 1-based node numbers, so node − 1 indexes the node list.
            pointI.X = CurrentModel.Node(nodeI - 1).X.GivenValue : pointI.Y = CurrentModel.Node(nodeI - 1).Y.GivenValue
            pointJ.X = CurrentModel.Node(nodeJ - 1).X.GivenValue : pointJ.Y = CurrentModel.Node(nodeJ - 1).Y.GivenValue
            labelPoint.X = (4.5 * pointI.X + 5.5 * pointJ.X) / 10 : labelPoint.Y = (4.5 * pointI.Y + 5.5 * pointJ.Y) / 10

            CurrentModel.ElementLength(elementIndex)
            ' The length shown in the label comes from ElementLengthDisplay and is formatted with
            ' the Length1 decimals and unit.
            displayLength = CurrentModel.ElementLengthDisplay(elementIndex)
            Dim direction As New Geometry2.Vector2(pointJ.X - pointI.X, pointJ.Y - pointI.Y)
            ' One angle, in radians, serves two uses. Converted to degrees, it turns the label
            ' along the member. Converted with ConvertToBase for angles, it is the value printed
            ' when angles are shown.
            Dim directionAngle As Double = direction.Angle()
            angleDegrees = NumericMath.RadiansToDegrees(directionAngle)
            angleValue = UnitConversion.ConvertToBase(directionAngle, QuantityKind.Angles, CurrentModel.Units)

            If AppSettings.Current2.DrawModel_EleShowLines = True Then
                'Draw member
                GraphDrawing.DrawAxisSegment(g, state.View, widePen, pointI.X, pointI.Y, pointJ.X, pointJ.Y)
            End If

            ' The label is built from optional parts, and each part except the angle ends with the
            ' separator looked up by key -418953302.
            text = String.Empty
            'Label with the element properties
            materialIndex = CInt(CurrentModel.Element(elementIndex - 1).Material)
            sectionIndex = CInt(CurrentModel.Element(elementIndex - 1).Section)
            materialName = CurrentModel.Material(materialIndex - 1).Name
            sectionName = CurrentModel.Section(sectionIndex - 1).Name

            ' Under ABC numbering element numbers use letters, as node numbers do.
            If AppSettings.Current2.DrawModel_EleShowNum = True Then
                If AppSettings.Current2.DrawModel_EleABCNumbering = True Then
                    text = text & AlphabetLabel.ToLetters(elementIndex) & ResourceStrings.Lookup(-418953302)
                Else
                    text = text & CStr(elementIndex) & ResourceStrings.Lookup(-418953302)
                End If
            End If
            If AppSettings.Current2.DrawModel_EleShowMaterials = True Then
                ' An empty material name falls back to a prefix plus the 1-based material index;
                ' sections below work the same way.
                If materialName = String.Empty Then
                    text = text & ResourceStrings.Lookup(-418954256) & CStr(materialIndex) & ResourceStrings.Lookup(-418953302)
                Else
                    text = text & materialName & ResourceStrings.Lookup(-418953302)
                End If
            End If
            If AppSettings.Current2.DrawModel_EleShowSections = True Then
                If sectionName = String.Empty Then
                    text = text & ResourceStrings.Lookup(-418954267) & CStr(sectionIndex) & ResourceStrings.Lookup(-418953302)
                Else
                    text = text & sectionName & ResourceStrings.Lookup(-418953302)
                End If
            End If

            If AppSettings.Current2.DrawModel_EleShowLengths = True Then
                text = text & ResourceStrings.Lookup(-418954278) & NumericMath.FormatFixedDecimals(displayLength, CurrentModel.Decimals.Length1)
                If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then text = text & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Length1)
                text = text & ResourceStrings.Lookup(-418953302)
            End If
            If AppSettings.Current2.DrawModel_EleShowAngles = True Then
                text = text & ResourceStrings.Lookup(-418954292) & NumericMath.FormatFixedDecimals(angleValue, CurrentModel.Decimals.Angle)
                If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then text = text & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Angle)
            End If

            labelFormat = New StringFormat
            labelFormat.LineAlignment = StringAlignment.Near
            labelFormat.Alignment = StringAlignment.Center

            ' The label is rotated by the member angle about its own anchor point, centred
            ' horizontally and top-aligned, so it runs along the member.
            GraphDrawing.DrawRotatedText(g, state.View, labelFont, labelBrush, labelPoint.X, labelPoint.Y, text, CSng(angleDegrees), CType(labelPoint, PointF), labelFormat, 0, 0)

            If AppSettings.Current2.DrawModel_EleShowOrientation = True Then 'Arrow of the element direction
                Dim tickSize As Single
                tickSize = 8
                tick1X = tickSize * Math.Cos(-direction.Angle() - 2.5307274F)
                tick1Y = tickSize * Math.Sin(-direction.Angle() - 2.5307274F)
                tick2X = tickSize * Math.Cos(-direction.Angle() + 2.5307274F)
                tick2Y = tickSize * Math.Sin(-direction.Angle() + 2.5307274F)
                GraphDrawing.DrawAxisTick(g, state.View, linePen, pointJ.X * 0.6F + pointI.X * 0.4F, pointJ.Y * 0.6F + pointI.Y * 0.4F, CInt(tick1X), CInt(tick1Y))
                GraphDrawing.DrawAxisTick(g, state.View, linePen, pointJ.X * 0.6F + pointI.X * 0.4F, pointJ.Y * 0.6F + pointI.Y * 0.4F, CInt(tick2X), CInt(tick2Y))
            End If
        Next elementIndex

        ' Hinges are drawn in a separate pass after all members. A circle is therefore painted
        ' over every member line meeting that node, not only over its own element's line.
        If AppSettings.Current2.DrawModel_EleShowHinges = True Then
            hingeCount = CurrentModel.NumELEMENTS
            For hingeIndex = 1 To hingeCount
                'Draw hinges
                If CurrentModel.Element(hingeIndex - 1).HingeI Or CurrentModel.Element(hingeIndex - 1).HingeJ Then
                    nodeI = CurrentModel.Element(hingeIndex - 1).NodeI
                    nodeJ = CurrentModel.Element(hingeIndex - 1).NodeJ
                    pointI.X = CurrentModel.Node(nodeI - 1).X.GivenValue : pointI.Y = CurrentModel.Node(nodeI - 1).Y.GivenValue
                    pointJ.X = CurrentModel.Node(nodeJ - 1).X.GivenValue : pointJ.Y = CurrentModel.Node(nodeJ - 1).Y.GivenValue
                    labelPoint.X = (4.5 * pointI.X + 5.5 * pointJ.X) / 10 : labelPoint.Y = (4.5 * pointI.Y + 5.5 * pointJ.Y) / 10
                    CurrentModel.ElementLength(hingeIndex)
                    CurrentModel.ElementLengthDisplay(hingeIndex)
                    Dim hingeDirection As New Geometry2.Vector2(pointJ.X - pointI.X, pointJ.Y - pointI.Y)
                    Dim hingeDirectionAngle As Double = hingeDirection.Angle()
                    NumericMath.RadiansToDegrees(hingeDirectionAngle)
                    UnitConversion.ConvertToBase(hingeDirectionAngle, QuantityKind.Angles, CurrentModel.Units)

                    ' The circle diameter in pixels is 0.1 × SymbolSize scaled by the view, the
                    ' same size as the load arrow heads.
                    hingeSize = CInt(GraphDrawing.ToAxisScaled(0.1 * state.Scales.SymbolSize, state.View))
                    screenXi = CInt(GraphDrawing.ToAxisLong(pointI.X, state.View))
                    screenYi = CInt(GraphDrawing.ToAxisLongWithOffset(pointI.Y, state.View, height))
                    screenXj = CInt(GraphDrawing.ToAxisLong(pointJ.X, state.View))
                    screenYj = CInt(GraphDrawing.ToAxisLongWithOffset(pointJ.Y, state.View, height))
                    rotation = New Drawing2D.Matrix
                    If CurrentModel.Element(hingeIndex - 1).HingeI = True Then
                        hingeAngle = -NumericMath.RadiansToDegrees(hingeDirection.Angle())
                        centerI = New TwoDPoint(GraphDrawing.ToAxisLong(pointI.X, state.View), GraphDrawing.ToAxisLongWithOffset(pointI.Y, state.View, height))
                        rotation.RotateAt(CSng(hingeAngle), CType(centerI, PointF), Drawing2D.MatrixOrder.Append)
                        g.Transform = rotation
                        g.FillEllipse(backgroundBrush, New Rectangle(screenXi, CInt(screenYi - hingeSize / 2), hingeSize, hingeSize))
                        g.DrawEllipse(linePen, New Rectangle(screenXi, CInt(screenYi - hingeSize / 2), hingeSize, hingeSize))
                        ' Undoing the rotation about the same centre brings the matrix back to the
                        ' identity before the J block reuses it.
                        rotation.RotateAt(CSng(-hingeAngle), CType(centerI, PointF))
                        g.Transform = rotation
                    End If
                    If CurrentModel.Element(hingeIndex - 1).HingeJ = True Then
                        ' Adding 180° turns the same construction to face back from J, so the J
                        ' circle also sits inside the member.
                        hingeAngle = -NumericMath.RadiansToDegrees(hingeDirection.Angle()) + 180
                        centerJ = New TwoDPoint(GraphDrawing.ToAxisLong(pointJ.X, state.View), GraphDrawing.ToAxisLongWithOffset(pointJ.Y, state.View, height))
                        rotation.RotateAt(CSng(hingeAngle), CType(centerJ, PointF), Drawing2D.MatrixOrder.Append)
                        g.Transform = rotation
                        g.FillEllipse(backgroundBrush, New Rectangle(screenXj, CInt(screenYj - hingeSize / 2), hingeSize, hingeSize))
                        g.DrawEllipse(linePen, New Rectangle(screenXj, CInt(screenYj - hingeSize / 2), hingeSize, hingeSize))
                        rotation.RotateAt(CSng(-hingeAngle), CType(centerJ, PointF))
                        g.Transform = rotation
                    End If
                End If
            Next hingeIndex
        End If
    End Sub

    ''' <summary>
    ''' Draws nodal loads as arrows scaled to the largest force and moment, with optional values.
    ''' Depending on a setting, forces are drawn either as separate X and Y arrows or as one
    ''' resultant arrow. Moments are drawn in both modes as arcs with a two-bar arrowhead. kind
    ''' picks which maxima set the scale.
    ''' </summary>
    Public Sub DrawNodalLoads(ByVal g As Graphics, ByVal state As AppState.DiagramState, ByVal kind As AppState.ResultKind2) 'Drawing of the nodal loads
        Dim arrowAngle, maxForce, maxMoment As Double
        Dim nodeIndex As Integer
        Dim arrowLength As Double
        Dim text As String
        Dim sign As Integer
        Dim x, y As Double
        Dim arrowPen As New Pen(AppSettings.Current2.ColorsModel_NodalLoads)
        arrowPen.Width = 3.5
        Dim fillBrush As SolidBrush
        Dim thinPen As New Pen(AppSettings.Current2.ColorsModel_NodalLoads)
        thinPen.Width = arrowPen.Width / 2
        fillBrush = New SolidBrush(AppSettings.Current2.ColorsModel_NodalLoads)
        fillBrush.Color = Color.FromArgb(160, fillBrush.Color.R, fillBrush.Color.G, fillBrush.Color.B)
        Dim labelFont As New Font(ResourceStrings.Lookup(-418954743), Convert.ToSingle(AppSettings.Current2.FontSize_NodalLoads))
        Dim labelBrush As New SolidBrush(AppSettings.Current2.ColorsModel_NodalLoads)
        Dim arcRadius, resultantMagnitude, signedArc, arrowRotation As Double
        Dim maxArrowLength, headLength, headWidth As Integer
        Dim tipX, tipY As Double
        Dim centerFormat As New StringFormat
        Dim sideFormat As New StringFormat
        centerFormat.LineAlignment = StringAlignment.Near
        centerFormat.Alignment = StringAlignment.Center
        sideFormat.LineAlignment = StringAlignment.Center
        sideFormat.Alignment = StringAlignment.Near

        ' All symbol sizes derive from SymbolSize, a model length, scaled to pixels: the longest
        ' arrow is 0.5 of it, the head length 0.1, the head width 0.06 and the moment arc radius
        ' 0.14.
        maxArrowLength = CInt(GraphDrawing.ToAxisScaled(0.5 * state.Scales.SymbolSize, state.View))
        headLength = CInt(GraphDrawing.ToAxisScaled(0.1 * state.Scales.SymbolSize, state.View))
        headWidth = CInt(GraphDrawing.ToAxisScaled(0.06 * state.Scales.SymbolSize, state.View))
        ' The moment arrowhead's half-width of 3 px and half-length of 2 px are fixed in pixels.
        Dim arrowHalfWidth As Double = 3
        Dim arrowHalfLength As Double = 2
        arcRadius = GraphDrawing.ToAxisScaled(0.14 * state.Scales.SymbolSize, state.View)
        Select Case kind
            Case AppState.ResultKind2.Model
                ' In the reactions view MaxAbsoluteForce(True) and MaxAbsoluteMoment(True) are used, the same
                ' maxima as DrawSupportReactions, so loads and reactions share one scale.
                maxForce = CurrentModel.MaxAbsoluteForce(False)
                maxMoment = CurrentModel.MaxAbsoluteMoment(False)
            Case AppState.ResultKind2.SupportReactions
                maxForce = CurrentModel.MaxAbsoluteForce(True)
                maxMoment = CurrentModel.MaxAbsoluteMoment(True)
        End Select

        Dim resultantOption As Boolean
        Dim firstArm, secondArm, firstTip As Matrix1
        Dim arcAngle As Double
        ' The position is read once per node; all arrows and labels are offsets from it.
        For nodeIndex = 1 To CInt(CurrentModel.NodeCount())
            x = CurrentModel.Node(nodeIndex - 1).X.GivenValue : y = CurrentModel.Node(nodeIndex - 1).Y.GivenValue
            resultantOption = AppSettings.Current2.DrawModel_LoadsResultantForcesOption
            ' The resultant setting is read per node and picks one of two layouts for the force
            ' components.
            Select Case resultantOption
                Case False
                    If CurrentModel.NodalLoad(nodeIndex - 1).FX.GivenValue <> 0 Then
                        ' Positive FX points the arrow at 0° and negative FX at 180°. The label
                        ' shows the absolute value, and the arrow carries the sign.
                        sign = Math.Sign(CurrentModel.NodalLoad(nodeIndex - 1).FX.GivenValue)
                        If sign > 0 Then arrowAngle = 0 Else arrowAngle = 180
                        ' The length is proportional to the load. With maxArrowLength 60 px, FX =
                        ' 5 and maxForce = 20, the arrow is 15 px. Anything shorter than
                        ' AppState.MinArrowLength is raised to it, so small loads stay visible.
                        arrowLength = maxArrowLength * Math.Abs(CurrentModel.NodalLoad(nodeIndex - 1).FX.GivenValue) / maxForce
                        If arrowLength < AppState.MinArrowLength Then arrowLength = AppState.MinArrowLength
                        If AppSettings.Current2.DrawModel_LoadsShowNodal = True Then
                            ' The start offset is −arrowLength and the length is arrowLength.
                            ' Every force arrow in this module follows this pattern, and
                            ' DrawSupportReactions lengthens the offset by a further 18 px.
                            GraphDrawing.DrawTriangleMarker(g, state.View, arrowPen, thinPen, x, y, CInt(-arrowLength), 0, arrowAngle, CInt(arrowLength), headLength, headWidth, True, fillBrush, True)
                        End If
                        If AppSettings.Current2.DrawModel_LoadsShowNodalValues = True Then
                            text = NumericMath.FormatFixedDecimals(Math.Abs(CurrentModel.NodalLoad(nodeIndex - 1).FX.GivenValue), CurrentModel.Decimals.Force)
                            If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then text = text & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Force)
                            ' The value is placed at the arrow's far end from the node, with a
                            ' horizontal offset of −sign × length, so for a positive FX the text
                            ' sits on the negative-x side.
                            GraphDrawing.DrawRotatedText(g, state.View, labelFont, labelBrush, x, y, text, 0, New PointF, GraphDrawing.CreateAngleFormat(180 + arrowAngle), CInt((0 - sign) * arrowLength), 0)
                        End If
                    End If
                    If CurrentModel.NodalLoad(nodeIndex - 1).FY.GivenValue <> 0 Then
                        sign = Math.Sign(CurrentModel.NodalLoad(nodeIndex - 1).FY.GivenValue)
                        arrowLength = maxArrowLength * Math.Abs(CurrentModel.NodalLoad(nodeIndex - 1).FY.GivenValue) / maxForce
                        If arrowLength < AppState.MinArrowLength Then arrowLength = AppState.MinArrowLength
                        ' Positive FY points at 90° and negative FY at 270°.
                        If sign > 0 Then arrowAngle = 90 Else arrowAngle = 270
                        If AppSettings.Current2.DrawModel_LoadsShowNodal = True Then
                            GraphDrawing.DrawTriangleMarker(g, state.View, arrowPen, thinPen, x, y, CInt(-arrowLength), 0, arrowAngle, CInt(arrowLength), headLength, headWidth, True, fillBrush, True)
                        End If
                        If AppSettings.Current2.DrawModel_LoadsShowNodalValues = True Then
                            text = NumericMath.FormatFixedDecimals(Math.Abs(CurrentModel.NodalLoad(nodeIndex - 1).FY.GivenValue), CurrentModel.Decimals.Force)
                            If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then text = text & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Force)
                            ' Here the offset is vertical and uses +sign where the X case uses
                            ' −sign. For FY = −4 the sign is −1 and the offset is (0,
                            ' −arrowLength).
                            GraphDrawing.DrawRotatedText(g, state.View, labelFont, labelBrush, x, y, text, 0, New PointF, GraphDrawing.CreateAngleFormat(180 + arrowAngle), 0, CInt(sign * arrowLength))
                        End If
                    End If
                Case True
                    ' Resultant mode draws one arrow per node along (FX, FY) when either component
                    ' is non-zero. For FX = 3 and FY = 4 the magnitude is 5 and the angle about
                    ' 53.13°, and the arrow length is scaled by 5 / maxForce.
                    If CurrentModel.NodalLoad(nodeIndex - 1).FX.GivenValue <> 0 OrElse CurrentModel.NodalLoad(nodeIndex - 1).FY.GivenValue <> 0 Then
                        Dim resultant As Geometry2.Vector2
                        resultant.X = CurrentModel.NodalLoad(nodeIndex - 1).FX.GivenValue
                        resultant.Y = CurrentModel.NodalLoad(nodeIndex - 1).FY.GivenValue
                        arrowAngle = NumericMath.RadiansToDegrees(resultant.Angle())
                        resultantMagnitude = resultant.Length()
                        arrowLength = maxArrowLength * resultantMagnitude / maxForce
                        If arrowLength < AppState.MinArrowLength Then arrowLength = AppState.MinArrowLength
                        If AppSettings.Current2.DrawModel_LoadsShowNodal = True Then
                            GraphDrawing.DrawTriangleMarker(g, state.View, arrowPen, thinPen, x, y, CInt(-arrowLength), 0, arrowAngle, CInt(arrowLength), headLength, headWidth, True, fillBrush, True)
                        End If
                        If AppSettings.Current2.DrawModel_LoadsShowNodalValues = True Then
                            text = NumericMath.FormatFixedDecimals(resultantMagnitude, CurrentModel.Decimals.Force)
                            If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then text = text & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Force)
                            ' The label offset follows the unit vector of the resultant, with the
                            ' same sign pattern as the separate arrows (−x and +y). (3, 4) gives
                            ' (−0.6, 0.8) × arrowLength.
                            GraphDrawing.DrawRotatedText(g, state.View, labelFont, labelBrush, x, y, text, 0, New PointF, GraphDrawing.CreateAngleFormat(180 + arrowAngle), CInt(-arrowLength * resultant.X / resultantMagnitude), CInt(arrowLength * resultant.Y / resultantMagnitude))
                        End If
                    End If
            End Select
            ' Moments are drawn whichever force mode is in use.
            If CurrentModel.NodalLoad(nodeIndex - 1).MZ.GivenValue <> 0 Then
                sign = Math.Sign(CurrentModel.NodalLoad(nodeIndex - 1).MZ.GivenValue)
                ' The arc sweep is proportional to the moment: an MZ of half of maxMoment sweeps
                ' half of AppState.MomentArcAngle. arcAngle keeps the magnitude for the arrowhead
                ' rotation, and signedArc keeps the sign for the arc and the label.
                arcAngle = AppState.MomentArcAngle * Math.Abs(CurrentModel.NodalLoad(nodeIndex - 1).MZ.GivenValue) / maxMoment
                signedArc = AppState.MomentArcAngle * CurrentModel.NodalLoad(nodeIndex - 1).MZ.GivenValue / maxMoment

                'Draw moment
                Dim startAngle, firstTipX, firstTipY, secondTipX, secondTipY As Double
                Dim arcStart As New TwoDPoint(2, 1)
                startAngle = -NumericMath.DegreesToRadians(signedArc)
                ' The arc end is (arcRadius, 0) rotated by −signedArc in radians. This tip point
                ' anchors both arrowhead bars and the value label.
                arcStart.X = arcRadius : arcStart.Y = 0
                Dim arcEnd As TwoDPoint = MathGeometry.Rotate(arcStart, startAngle)
                tipX = arcEnd.X
                tipY = arcEnd.Y

                If AppSettings.Current2.DrawModel_LoadsShowNodal = True Then
                    ' The arc starts at 0° and sweeps signedArc degrees, so its sense shows the
                    ' sign of the moment.
                    GraphDrawing.DrawArcAtInt(g, state.View, arrowPen, x, y, CInt(arcRadius), 0, CSng(signedArc))

                    ' The arrowhead frame is turned by arcAngle − 18° with the moment's sign, 18°
                    ' short of the arc end, so the two arm points trail behind the tip along the
                    ' arc.
                    arrowRotation = -NumericMath.DegreesToRadians(arcAngle - 18)
                    Dim rotationMatrix As New Matrix1(2, 2)
                    rotationMatrix.Item(0, 0) = Math.Cos(arrowRotation * sign)
                    rotationMatrix.Item(0, 1) = -Math.Sin(arrowRotation * sign)
                    rotationMatrix.Item(1, 0) = Math.Sin(arrowRotation * sign)
                    rotationMatrix.Item(1, 1) = Math.Cos(arrowRotation * sign)
                    firstArm = New Matrix1(2, 1)
                    secondArm = New Matrix1(2, 1)
                    ' Before rotation the arm points lie at radius arcRadius ∓ 2 px and 3 px to
                    ' the side, with the side chosen by the sign. Together with the rotation this
                    ' gives barbs on both sides of the arc.
                    firstArm.Item(0, 0) = arcRadius - arrowHalfLength
                    firstArm.Item(1, 0) = arrowHalfWidth * sign
                    secondArm.Item(0, 0) = arcRadius + arrowHalfLength
                    secondArm.Item(1, 0) = arrowHalfWidth * sign
                    ' Multiplying the 2 × 2 rotation by each 2 × 1 column gives the rotated arm
                    ' points.
                    firstTip = rotationMatrix * firstArm
                    Dim secondTip As Matrix1 = rotationMatrix * secondArm
                    firstTipX = firstTip.Item(0, 0)
                    firstTipY = firstTip.Item(1, 0)
                    secondTipX = secondTip.Item(0, 0)
                    secondTipY = secondTip.Item(1, 0)

                    ' Each bar runs from the tip to one arm point, and the two bars form the
                    ' arrowhead.
                    GraphDrawing.DrawBarOffset(g, state.View, arrowPen, x, y, CInt(tipX), CInt(tipY), CInt(firstTipX), CInt(firstTipY))
                    GraphDrawing.DrawBarOffset(g, state.View, arrowPen, x, y, CInt(tipX), CInt(tipY), CInt(secondTipX), CInt(secondTipY))
                End If

                If AppSettings.Current2.DrawModel_LoadsShowNodalValues = True Then
                    text = CStr(Math.Abs(CurrentModel.NodalLoad(nodeIndex - 1).MZ.GivenValue))
                    text = NumericMath.FormatFixedDecimals(Math.Abs(CurrentModel.NodalLoad(nodeIndex - 1).MZ.GivenValue), CurrentModel.Decimals.Moment)
                    If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then text = text & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Moment)
                    ' The moment value is anchored at the arc tip. The text format angle is
                    ' signedArc plus 90° in the moment's sense.
                    GraphDrawing.DrawRotatedText(g, state.View, labelFont, labelBrush, x, y, text, 0, New PointF, GraphDrawing.CreateAngleFormat(signedArc + 90 * Math.Sign(signedArc)), CInt(tipX), CInt(tipY))
                End If
            End If
        Next nodeIndex
    End Sub

    ''' <summary>
    ''' Draws distributed element loads in screen space as shaded trapezoids with arrows, plus
    ''' optional values. X components become horizontal trapezoids and Y components vertical ones.
    ''' Every element shares one scale: the largest absolute end value over all elements, which is
    ''' drawn 0.4 × SymbolSize pixels long.
    ''' </summary>
    Public Sub DrawElementalLoads(ByVal g As Graphics, ByVal state As AppState.DiagramState) 'Drawing of the elemental loads
        Dim index As Integer
        Dim text As String
        Dim xi, yi As Double
        Dim loadPen As Pen
        Dim elementIndex As Integer
        Dim xj, yj, tickLength As Double
        Dim divisions As Integer
        Dim tickHalfWidth As Double
        Dim horizontalFormat, verticalFormat As StringFormat
        Dim textBrush As SolidBrush
        Dim offsetXi, fXi, fYi, fXj, fYj As Double
        Dim tickValue As Single
        Dim stepX, stepY, maxLoad As Double
        Dim loadFont As Font
        Dim offsetXj, offsetYi, maxLength, offsetYj As Double
        Dim fillBrush As SolidBrush
        Dim pathX, pathY As Drawing2D.GraphicsPath
        Dim height As Integer
        height = CInt(g.VisibleClipBounds.Height)

        textBrush = New SolidBrush(AppSettings.Current2.ColorsModel_ElementalLoads)
        fillBrush = New SolidBrush(AppSettings.Current2.ColorsModel_ElementalLoads)
        ' The fill uses alpha 50 of 255, about 20% opaque, so members and other layers show
        ' through.
        fillBrush.Color = Color.FromArgb(50, textBrush.Color.R, textBrush.Color.G, textBrush.Color.B)

        loadPen = New Pen(AppSettings.Current2.ColorsModel_ElementalLoads)
        loadFont = New Font(ResourceStrings.Lookup(-418954743), Convert.ToSingle(AppSettings.Current2.FontSize_ElementalLoads))

        horizontalFormat = New StringFormat
        horizontalFormat.LineAlignment = StringAlignment.Center

        verticalFormat = New StringFormat
        verticalFormat.Alignment = StringAlignment.Center

        ' maxLength is the pixel height of the largest load; the tick length and half-width size
        ' the arrowheads.
        maxLength = GraphDrawing.ToAxisScaled(0.4 * state.Scales.SymbolSize, state.View)
        tickLength = GraphDrawing.ToAxisScaled(0.08 * state.Scales.SymbolSize, state.View)
        tickHalfWidth = GraphDrawing.ToAxisScaled(0.022 * state.Scales.SymbolSize, state.View)

        'Find the maximum distributed load value
        maxLoad = 0
        Dim larger As Double
        Dim uniformX As Boolean
        Dim pointsX As PointF()
        Dim uniformY As Boolean
        Dim pointsY As PointF()
        Dim loadY, tipXi, tipXj, tipYi, tipYj As Double
        ' The first pass finds the largest absolute end value over both directions and all
        ' elements. Any element drawn by the second pass has a non-zero component, so maxLoad is
        ' positive there and the divisions by it are defined.
        For index = 1 To CInt(CurrentModel.NumELEMENTS)
            Dim loadX As Double = Math.Max(Math.Abs(CurrentModel.ElementalLoad(index - 1).fXi.GivenValue), Math.Abs(CurrentModel.ElementalLoad(index - 1).fXj.GivenValue))
            loadY = Math.Max(Math.Abs(CurrentModel.ElementalLoad(index - 1).fYi.GivenValue), Math.Abs(CurrentModel.ElementalLoad(index - 1).fYj.GivenValue))
            larger = Math.Max(loadX, loadY)
            If larger > maxLoad Then
                maxLoad = larger
            End If
        Next index

        For elementIndex = 1 To CInt(CurrentModel.NumELEMENTS)
            If CurrentModel.ElementalLoad(elementIndex - 1).fXi.GivenValue <> 0 OrElse CurrentModel.ElementalLoad(elementIndex - 1).fXj.GivenValue <> 0 OrElse CurrentModel.ElementalLoad(elementIndex - 1).fYi.GivenValue <> 0 OrElse CurrentModel.ElementalLoad(elementIndex - 1).fYj.GivenValue <> 0 Then
                ' The end points are converted to pixels first, and the trapezoids and ticks below
                ' are built directly in screen coordinates.
                xi = GraphDrawing.ToAxisLong(CurrentModel.Node(CInt(CurrentModel.Element(elementIndex - 1).NodeI - 1)).X.GivenValue, state.View)
                yi = GraphDrawing.ToAxisLongWithOffset(CurrentModel.Node(CInt(CurrentModel.Element(elementIndex - 1).NodeI - 1)).Y.GivenValue, state.View, height)

                xj = GraphDrawing.ToAxisLong(CurrentModel.Node(CInt(CurrentModel.Element(elementIndex - 1).NodeJ - 1)).X.GivenValue, state.View)
                yj = GraphDrawing.ToAxisLongWithOffset(CurrentModel.Node(CInt(CurrentModel.Element(elementIndex - 1).NodeJ - 1)).Y.GivenValue, state.View, height)

                fXi = CurrentModel.ElementalLoad(elementIndex - 1).fXi.GivenValue
                fXj = CurrentModel.ElementalLoad(elementIndex - 1).fXj.GivenValue
                fYi = CurrentModel.ElementalLoad(elementIndex - 1).fYi.GivenValue
                fYj = CurrentModel.ElementalLoad(elementIndex - 1).fYj.GivenValue

                ' One intermediate arrow per 30 px of member, from 1 to 5 divisions: 100 px gives
                ' 3, 20 px gives 0 raised to 1, and 400 px gives 13 lowered to 5.
                divisions = CInt(Int(Math.Sqrt((xi - xj) ^ 2 + (yi - yj) ^ 2) / 30))
                If divisions < 1 Then divisions = 1
                If divisions > 5 Then divisions = 5

                stepX = (xj - xi) / divisions
                stepY = (yj - yi) / divisions

                If fXi <> 0 OrElse fXj <> 0 Then
                    ' X loads are drawn on the side the load comes from, so the offset is negated.
                    ' A positive fXi = 10 with maxLoad 20 and maxLength 40 px places the edge 20
                    ' px to the left, and the arrows point in +x.
                    offsetXi = -fXi / maxLoad * maxLength : offsetXj = -fXj / maxLoad * maxLength
                    tipXi = xi + offsetXi : tipXj = xj + offsetXj

                    If AppSettings.Current2.DrawModel_LoadsShowElementalValues = True Then
                        ' Equal end values get one label at the middle of the load edge; unequal
                        ' ones get a label at each end of the edge.
                        uniformX = fXi = fXj
                        If uniformX Then
                            text = NumericMath.FormatFixedDecimals(Math.Abs(fXi), CurrentModel.Decimals.DistributedLoad)
                            If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then text = text & AlphabetLabel.GetUnitLabel(CurrentModel.Units.DistributedLoad)
                            ' Positive loads, drawn on the left, put the text to the left of its
                            ' anchor (Far); negative loads put it to the right (Near).
                            If fXi > 0 Then horizontalFormat.Alignment = StringAlignment.Far Else horizontalFormat.Alignment = StringAlignment.Near
                            GraphDrawing.DrawRotatedTextAt(g, loadFont, textBrush, (xi + xj + offsetXi + offsetXj) / 2, (yi + yj) / 2, text, 0, New PointF, horizontalFormat, 0, 0)
                        Else
                            text = NumericMath.FormatFixedDecimals(Math.Abs(fXi), CurrentModel.Decimals.DistributedLoad)
                            If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then text = text & AlphabetLabel.GetUnitLabel(CurrentModel.Units.DistributedLoad)
                            If fXi > 0 Then horizontalFormat.Alignment = StringAlignment.Far Else horizontalFormat.Alignment = StringAlignment.Near
                            GraphDrawing.DrawRotatedTextAt(g, loadFont, textBrush, xi + offsetXi, yi, text, 0, New PointF, horizontalFormat, 0, 0)
                            text = NumericMath.FormatFixedDecimals(Math.Abs(fXj), CurrentModel.Decimals.DistributedLoad)
                            If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then text = text & AlphabetLabel.GetUnitLabel(CurrentModel.Units.DistributedLoad)
                            If fXj > 0 Then horizontalFormat.Alignment = StringAlignment.Far Else horizontalFormat.Alignment = StringAlignment.Near
                            GraphDrawing.DrawRotatedTextAt(g, loadFont, textBrush, xj + offsetXj, yj, text, 0, New PointF, horizontalFormat, 0, 0)
                        End If
                    End If
                    If AppSettings.Current2.DrawModel_LoadsShowElemental = True Then
                        'Draw the polygon with the load values
                        pointsX = {New PointF(CSng(xi), CSng(yi)), New PointF(CSng(tipXi), CSng(yi)), New PointF(CSng(tipXj), CSng(yj)), New PointF(CSng(xj), CSng(yj))}
                        pathX = New Drawing2D.GraphicsPath(Drawing2D.FillMode.Alternate)
                        pathX.AddLines(pointsX)
                        pathX.CloseFigure()
                        g.FillPath(fillBrush, pathX)
                        g.DrawLines(loadPen, pointsX)

                        'Draw the arrow heads at the vertices of the distributed load polygon
                        GraphDrawing.DrawSegmentOffset(g, loadPen, CInt(xi), CInt(yi), CInt(-tickLength * Math.Sign(fXi)), CInt(tickHalfWidth))
                        GraphDrawing.DrawSegmentOffset(g, loadPen, CInt(xi), CInt(yi), CInt(-tickLength * Math.Sign(fXi)), CInt(-tickHalfWidth))
                        GraphDrawing.DrawSegmentOffset(g, loadPen, CInt(xj), CInt(yj), CInt(-tickLength * Math.Sign(fXj)), CInt(tickHalfWidth))
                        GraphDrawing.DrawSegmentOffset(g, loadPen, CInt(xj), CInt(yj), CInt(-tickLength * Math.Sign(fXj)), CInt(-tickHalfWidth))

                        ' Interior arrows at each division point. The shaft length is interpolated
                        ' between the two end offsets, and heads are added only where the shaft is
                        ' longer than a head. With divisions = 1 this loop does not run.
                        For index = 1 To divisions - 1
                            tickValue = CSng(offsetXi + (offsetXj - offsetXi) * index / divisions)
                            GraphDrawing.DrawSegmentOffset(g, loadPen, CInt(xi + index * stepX), CInt(yi + index * stepY), CInt(tickValue), 0)
                            If Math.Abs(tickValue) > tickLength Then
                                ' The head direction takes the sign of the same interpolated
                                ' offset as the shaft.
                                GraphDrawing.DrawSegmentOffset(g, loadPen, CInt(xi + index * stepX), CInt(yi + index * stepY), CInt(tickLength * Math.Sign(offsetXi + (offsetXj - offsetXi) * index / divisions)), CInt(tickHalfWidth))
                                GraphDrawing.DrawSegmentOffset(g, loadPen, CInt(xi + index * stepX), CInt(yi + index * stepY), CInt(tickLength * Math.Sign(offsetXi + (offsetXj - offsetXi) * index / divisions)), CInt(-tickHalfWidth))
                            End If
                        Next index
                    End If
                End If

                If fYi <> 0 OrElse fYj <> 0 Then
                    ' Y offsets are not negated. Screen y grows downward, so a positive fY edge
                    ' sits below the member and its arrows point up, again from the side the load
                    ' comes from.
                    offsetYi = fYi / maxLoad * maxLength : offsetYj = fYj / maxLoad * maxLength
                    tipYi = yi + offsetYi : tipYj = yj + offsetYj
                    If AppSettings.Current2.DrawModel_LoadsShowElementalValues = True Then
                        uniformY = fYi = fYj
                        If uniformY Then
                            text = NumericMath.FormatFixedDecimals(Math.Abs(fYi), CurrentModel.Decimals.DistributedLoad)
                            If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then text = text & AlphabetLabel.GetUnitLabel(CurrentModel.Units.DistributedLoad)
                            ' Positive Y loads put the label below its anchor (Near) and negative
                            ' ones above it (Far), so the text lies beyond the load edge.
                            If fYi > 0 Then verticalFormat.LineAlignment = StringAlignment.Near Else verticalFormat.LineAlignment = StringAlignment.Far
                            GraphDrawing.DrawRotatedTextAt(g, loadFont, textBrush, (xi + xj) / 2, (yi + offsetYi + yj + offsetYj) / 2, text, 0, New PointF, verticalFormat, 0, 0)
                        Else
                            text = NumericMath.FormatFixedDecimals(Math.Abs(fYi), CurrentModel.Decimals.DistributedLoad)
                            If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then text = text & AlphabetLabel.GetUnitLabel(CurrentModel.Units.DistributedLoad)
                            If fYi > 0 Then verticalFormat.LineAlignment = StringAlignment.Near Else verticalFormat.LineAlignment = StringAlignment.Far
                            GraphDrawing.DrawRotatedTextAt(g, loadFont, textBrush, xi, yi + offsetYi, text, 0, New PointF, verticalFormat, 0, 0)
                            text = NumericMath.FormatFixedDecimals(Math.Abs(fYj), CurrentModel.Decimals.DistributedLoad)
                            If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then text = text & AlphabetLabel.GetUnitLabel(CurrentModel.Units.DistributedLoad)
                            If fYj > 0 Then verticalFormat.LineAlignment = StringAlignment.Near Else verticalFormat.LineAlignment = StringAlignment.Far
                            GraphDrawing.DrawRotatedTextAt(g, loadFont, textBrush, xj, yj + offsetYj, text, 0, New PointF, verticalFormat, 0, 0)
                        End If
                    End If

                    If AppSettings.Current2.DrawModel_LoadsShowElemental = True Then
                        'Draw the polygon with the load values
                        pointsY = {New PointF(CSng(xi), CSng(yi)), New PointF(CSng(xi), CSng(tipYi)), New PointF(CSng(xj), CSng(tipYj)), New PointF(CSng(xj), CSng(yj))}
                        pathY = New Drawing2D.GraphicsPath(Drawing2D.FillMode.Alternate)
                        pathY.AddLines(pointsY)
                        pathY.CloseFigure()
                        g.FillPath(fillBrush, pathY)
                        g.DrawLines(loadPen, pointsY)

                        'Draw the arrow heads at the vertices of the distributed load polygon
                        GraphDrawing.DrawSegmentOffset(g, loadPen, CInt(xi), CInt(yi), CInt(tickHalfWidth), CInt(tickLength * Math.Sign(fYi)))
                        GraphDrawing.DrawSegmentOffset(g, loadPen, CInt(xi), CInt(yi), CInt(-tickHalfWidth), CInt(tickLength * Math.Sign(fYi)))
                        GraphDrawing.DrawSegmentOffset(g, loadPen, CInt(xj), CInt(yj), CInt(tickHalfWidth), CInt(tickLength * Math.Sign(fYj)))
                        GraphDrawing.DrawSegmentOffset(g, loadPen, CInt(xj), CInt(yj), CInt(-tickHalfWidth), CInt(tickLength * Math.Sign(fYj)))

                        ' The same interior arrows as for X, with vertical shafts; the head
                        ' direction here uses Math.Sign(tickValue) directly.
                        For index = 1 To divisions - 1
                            tickValue = CSng(offsetYi + (offsetYj - offsetYi) * index / divisions)
                            GraphDrawing.DrawSegmentOffset(g, loadPen, CInt(xi + index * stepX), CInt(yi + index * stepY), 0, CInt(tickValue))
                            If Math.Abs(tickValue) > tickLength Then
                                GraphDrawing.DrawSegmentOffset(g, loadPen, CInt(xi + index * stepX), CInt(yi + index * stepY), CInt(tickHalfWidth), CInt(tickLength * Math.Sign(tickValue)))
                                GraphDrawing.DrawSegmentOffset(g, loadPen, CInt(xi + index * stepX), CInt(yi + index * stepY), CInt(-tickHalfWidth), CInt(tickLength * Math.Sign(tickValue)))
                            End If
                        Next index
                    End If
                End If
            End If
        Next elementIndex
    End Sub

    ''' <summary>
    ''' Draws each element's deflected shape as a 32-segment polyline. Local deflections from
    ''' ElementDisplacementAt are turned back to global axes, multiplied by the deflection scale, and added
    ''' to the undeformed position.
    ''' </summary>
    Public Sub DrawDeformedModel(ByVal g As Graphics, ByVal state As AppState.DiagramState) 'Drawing of the deformed shape of the structure
        Dim pointI, pointJ As PointF
        Dim elementIndex As Integer
        Dim lengthSI, flexuralStiffness As Double
        Dim nodeI, nodeJ As Long
        Dim station As Double
        Dim angle As Single
        Dim density, area As Double
        Dim rotatedLoadI As TwoDPoint
        Dim rotationI, rotationJ As Double
        Dim points() As PointF
        Dim height As Integer
        height = CInt(g.VisibleClipBounds.Height)
        Dim loadAtI, loadIncrement As TwoDPoint
        Dim displacementYi, displacementYj, segments, position As Double
        Dim deformedPen As New Pen(AppSettings.Current2.ColorsD_DeformedModel)
        deformedPen.Width = 3
        Dim rotatedLoadJ As TwoDPoint
        Dim localVi, localVj As Double
        Dim screenX, screenY As Object
        Dim inertia, loadXi, loadXj, loadYi, loadYj, displacementXi, displacementXj As Double
        Dim rotatedDisplacementI As TwoDPoint
        Dim localU, displacementU, displacementV As Double
        Dim baseX As Object
        Dim offsetX, offsetY, deformedX As Double

        For elementIndex = 1 To CInt(CurrentModel.NumELEMENTS)
            nodeI = CurrentModel.Element(elementIndex - 1).NodeI
            nodeJ = CurrentModel.Element(elementIndex - 1).NodeJ
            ' The undeformed end positions are stored as singles in given model coordinates; the
            ' stations are placed between them.
            pointI.X = CSng(CurrentModel.Node(nodeI - 1).X.GivenValue) : pointI.Y = CSng(CurrentModel.Node(nodeI - 1).Y.GivenValue)
            pointJ.X = CSng(CurrentModel.Node(nodeJ - 1).X.GivenValue) : pointJ.Y = CSng(CurrentModel.Node(nodeJ - 1).Y.GivenValue)

            Dim elasticModulus As Double = CurrentModel.Material(CInt(CurrentModel.Element(elementIndex - 1).Material - 1)).E.ValueInUnits(QuantityKind.Tensile_Stiffness_ElasticModulus, CurrentModel.Units)
            density = CurrentModel.Material(CInt(CurrentModel.Element(elementIndex - 1).Material - 1)).d.ValueInUnits(QuantityKind.MassDensity, CurrentModel.Units)
            area = CurrentModel.Section(CInt(CurrentModel.Element(elementIndex - 1).Section - 1)).Area.ValueInUnits(QuantityKind.SectionArea, CurrentModel.Units)
            inertia = CurrentModel.Section(CInt(CurrentModel.Element(elementIndex - 1).Section - 1)).I.ValueInUnits(QuantityKind.MomentOfInertiaZZ, CurrentModel.Units)
            flexuralStiffness = elasticModulus * inertia
            lengthSI = CurrentModel.ElementLength(elementIndex)
            CurrentModel.ElementLengthRaw(elementIndex)

            Dim loadPointI, displacementPointI As TwoDPoint
            Dim direction As New Geometry2.Vector2(pointJ.X - pointI.X, pointJ.Y - pointI.Y)
            angle = CSng(direction.Angle())

            ' The distributed load includes self-weight: density × area × acceleration is added to
            ' both ends in each direction. A model with zero element loads but a non-zero
            ' acceleration therefore still has a load here.
            loadXi = CurrentModel.ElementalLoad(elementIndex - 1).fXi.ValueInUnits(QuantityKind.Tensile_LoadFXi, CurrentModel.Units) + density * area * CurrentModel.AccelerationX.ValueInUnits(QuantityKind.ACCELERATION, CurrentModel.Units)
            loadXj = CurrentModel.ElementalLoad(elementIndex - 1).fXj.ValueInUnits(QuantityKind.Tensile_LoadFXi, CurrentModel.Units) + density * area * CurrentModel.AccelerationX.ValueInUnits(QuantityKind.ACCELERATION, CurrentModel.Units)
            loadYi = CurrentModel.ElementalLoad(elementIndex - 1).fYi.ValueInUnits(QuantityKind.Tensile_LoadFXi, CurrentModel.Units) + density * area * CurrentModel.AccelerationY.ValueInUnits(QuantityKind.ACCELERATION, CurrentModel.Units)
            loadYj = CurrentModel.ElementalLoad(elementIndex - 1).fYj.ValueInUnits(QuantityKind.Tensile_LoadFXi, CurrentModel.Units) + density * area * CurrentModel.AccelerationY.ValueInUnits(QuantityKind.ACCELERATION, CurrentModel.Units)

            'Elemental loads in local coordinates
            loadPointI = New TwoDPoint(loadXi, loadYi)
            Dim loadPointJ As New TwoDPoint(loadXj, loadYj)
            rotatedLoadI = MathGeometry.Rotate(loadPointI, -angle)
            rotatedLoadJ = MathGeometry.Rotate(loadPointJ, -angle)
            loadAtI.X = rotatedLoadI.X
            loadIncrement.X = rotatedLoadJ.X - rotatedLoadI.X
            loadAtI.Y = rotatedLoadI.Y
            loadIncrement.Y = rotatedLoadJ.Y - rotatedLoadI.Y

            'Nodal displacements in local coordinates
            displacementXi = CurrentModel.RESULTSNodesDisplacementsMAT.Item(CInt(nodeI - 1), 0)
            displacementYi = CurrentModel.RESULTSNodesDisplacementsMAT.Item(CInt(nodeI - 1), 1)
            displacementXj = CurrentModel.RESULTSNodesDisplacementsMAT.Item(CInt(nodeJ - 1), 0)
            displacementYj = CurrentModel.RESULTSNodesDisplacementsMAT.Item(CInt(nodeJ - 1), 1)
            displacementPointI = New TwoDPoint(displacementXi, displacementYi)
            Dim displacementPointJ As New TwoDPoint(displacementXj, displacementYj)
            ' The end translations are turned into element axes the same way, keeping the
            ' transverse parts localVi and localVj.
            rotatedDisplacementI = MathGeometry.Rotate(displacementPointI, -angle)
            Dim rotatedDisplacementJ As TwoDPoint = MathGeometry.Rotate(displacementPointJ, -angle)
            localVi = rotatedDisplacementI.Y
            localVj = rotatedDisplacementJ.Y

            If CurrentModel.Element(elementIndex - 1).HingeI = False AndAlso CurrentModel.Element(elementIndex - 1).HingeJ = False Then
                rotationI = CurrentModel.RESULTSNodesDisplacementsMAT.Item(CInt(nodeI - 1), 2)
                rotationJ = CurrentModel.RESULTSNodesDisplacementsMAT.Item(CInt(nodeJ - 1), 2)
            ElseIf CurrentModel.Element(elementIndex - 1).HingeI = True AndAlso CurrentModel.Element(elementIndex - 1).HingeJ = False Then
                rotationJ = CurrentModel.RESULTSNodesDisplacementsMAT.Item(CInt(nodeJ - 1), 2)
                rotationI = 3 / (2 * lengthSI) * (localVj - localVi) - rotationJ / 2 + loadAtI.Y * (lengthSI ^ 3) / (48 * flexuralStiffness) + loadIncrement.Y * (lengthSI ^ 3) / (120 * flexuralStiffness)
            ElseIf CurrentModel.Element(elementIndex - 1).HingeI = False AndAlso CurrentModel.Element(elementIndex - 1).HingeJ = True Then
                rotationI = CurrentModel.RESULTSNodesDisplacementsMAT.Item(CInt(nodeI - 1), 2)
                rotationJ = 3 / (2 * lengthSI) * (localVj - localVi) - rotationI / 2 - loadAtI.Y * (lengthSI ^ 3) / (48 * flexuralStiffness) - loadIncrement.Y * (lengthSI ^ 3) / (80 * flexuralStiffness)
            ElseIf CurrentModel.Element(elementIndex - 1).HingeI = True AndAlso CurrentModel.Element(elementIndex - 1).HingeJ = True Then
                rotationI = -(displacementYj - displacementYi) / lengthSI + loadAtI.Y * (lengthSI ^ 3) / (24 * flexuralStiffness) + loadIncrement.Y * (lengthSI ^ 3) * 7 / (360 * flexuralStiffness)
                rotationJ = (displacementYj - displacementYi) / lengthSI - loadAtI.Y * (lengthSI ^ 3) / (24 * flexuralStiffness) - loadIncrement.Y * (lengthSI ^ 3) / (45 * flexuralStiffness)
            End If

            ' 32 segments give 33 points, indices 0 to 32, which matches the upper bound in ReDim.
            segments = 32
            ReDim points(CInt(segments))
            For station = 0 To segments
                position = station / segments * lengthSI
                ' ElementDisplacementAt gives the element-axis displacement at that distance.
                ' ConvertToBase turns each part into the display length unit, and the result is
                ' then rotated back by +angle into global axes.
                Dim deflection As TwoDPoint = CurrentModel.ElementDisplacementAt(elementIndex, position)
                localU = deflection.X
                Dim localV As Double = deflection.Y
                displacementU = UnitConversion.ConvertToBase(localU, QuantityKind.Length1, CurrentModel.Units)
                displacementV = UnitConversion.ConvertToBase(localV, QuantityKind.Length1, CurrentModel.Units)
                baseX = pointI.X + position / lengthSI * (pointJ.X - pointI.X)
                Dim baseY As Object = pointI.Y + position / lengthSI * (pointJ.Y - pointI.Y)
                Dim globalDisplacement As TwoDPoint = MathGeometry.Rotate(New TwoDPoint(displacementU, displacementV), angle)
                offsetX = globalDisplacement.X
                offsetY = globalDisplacement.Y
                ' The deflected point is the undeformed point on the member plus the global
                ' displacement times DeflectionScale. At DeflectionScale 100, a displacement of
                ' 0.01 is drawn 1 model length unit off the member.
                deformedX = CDbl(baseX + offsetX * state.Scales.DeflectionScale)
                Dim deformedY As Double = CDbl(baseY + offsetY * state.Scales.DeflectionScale)
                screenX = GraphDrawing.ToAxisLong(deformedX, state.View)
                ' Screen coordinates use the same mapping as every other layer, so the shape lines
                ' up with the members drawn over it.
                screenY = GraphDrawing.ToAxisLongWithOffset(deformedY, state.View, height)
                points(CInt(station)).X = CSng(screenX)
                points(CInt(station)).Y = CSng(screenY)
                Dim deformedPath As New Drawing2D.GraphicsPath(Drawing2D.FillMode.Alternate)
                deformedPath.AddLines(points)
            Next station

            ' One open polyline is drawn per element; neighbouring shapes join at a node when
            ' their end displacements agree.
            g.DrawLines(deformedPen, points)
        Next elementIndex
    End Sub 'Drawing of the deformed structural shape

    ''' <summary>
    ''' Draws support reactions as arrows and arcs in the reaction colour, for each direction that
    ''' has a constraint or a spring, then a block of equilibrium totals. Arrows use the same maxima
    ''' as DrawNodalLoads in the reactions view, so loads and reactions can be compared by length.
    ''' </summary>
    Public Sub DrawSupportReactions(ByVal g As Graphics, ByVal state As AppState.DiagramState)
        Dim text As String
        Dim nodeIndex, sign As Integer
        Dim arrowLength, x, y, arrowAngle As Double
        Dim momentPen As Pen
        Dim fillBrush As SolidBrush
        Dim reactionM, reactionX, reactionY As Double
        Dim arrowPen As Pen
        Dim arcRadius, signedArc, arrowRotation As Double
        Dim valueFont As Font
        Dim valueBrush As SolidBrush
        Dim forceUnit As String
        Dim tipX, tipY As Double
        Dim penWidth As Single = 3.5
        momentPen = New Pen(AppSettings.Current2.ColorsF_SupportReactions)
        momentPen.Width = penWidth
        valueFont = New Font(ResourceStrings.Lookup(-418954743), Convert.ToSingle(AppSettings.Current2.FontSize_FSupportReactions), FontStyle.Regular)
        Dim maxForce, maxMoment As Double
        Dim centerFormat As StringFormat
        Dim maxArrowLength, headLength, headWidth As Integer
        Dim arrowHalfWidth, arrowHalfLength As Double
        Dim thinPen As Pen
        Dim momentUnit As String
        Dim firstArm, secondArm, firstTip As Matrix1
        Dim arcAngle As Double
        Dim totalsFont As New Font(ResourceStrings.Lookup(-418954743), Convert.ToSingle(AppSettings.Current2.FontSize_FEquilibriumCalculations), FontStyle.Regular)
        valueBrush = New SolidBrush(AppSettings.Current2.ColorsF_SupportReactions)
        Dim totalsBrush As New SolidBrush(AppSettings.Current2.ColorsF_EquilibriumCalculations)

        centerFormat = New StringFormat
        Dim sideFormat As New StringFormat
        centerFormat.LineAlignment = StringAlignment.Near
        centerFormat.Alignment = StringAlignment.Center
        sideFormat.LineAlignment = StringAlignment.Center
        sideFormat.Alignment = StringAlignment.Near

        ' The symbol sizes match DrawNodalLoads. A reaction and a load of equal magnitude
        ' therefore get the same arrow length, apart from the 18 px shift below.
        maxArrowLength = CInt(GraphDrawing.ToAxisScaled(0.5 * state.Scales.SymbolSize, state.View))
        headLength = CInt(GraphDrawing.ToAxisScaled(0.1 * state.Scales.SymbolSize, state.View))
        headWidth = CInt(GraphDrawing.ToAxisScaled(0.06 * state.Scales.SymbolSize, state.View))
        arrowHalfWidth = 3
        arrowHalfLength = 2

        arrowPen = New Pen(AppSettings.Current2.ColorsF_SupportReactions)
        arrowPen.Width = 3.5
        ' The thin pen is half the arrow pen width, 1.75 px.
        thinPen = New Pen(AppSettings.Current2.ColorsF_SupportReactions) With {.Width = arrowPen.Width / 2}

        fillBrush = New SolidBrush(AppSettings.Current2.ColorsF_SupportReactions)
        fillBrush.Color = Color.FromArgb(160, fillBrush.Color.R, fillBrush.Color.G, fillBrush.Color.B)

        arcRadius = GraphDrawing.ToAxisScaled(0.14 * state.Scales.SymbolSize, state.View)

        ' These are the same maxima, called with True, that DrawNodalLoads uses for the reactions
        ' view.
        maxForce = CurrentModel.MaxAbsoluteForce(True)
        maxMoment = CurrentModel.MaxAbsoluteMoment(True)

        ' Round end caps are applied to the arc and the two arrowhead bars.
        momentPen.EndCap = Drawing2D.LineCap.Round

        text = String.Empty
        Dim totalX, totalY, totalM As Double

        For nodeIndex = 1 To CInt(CurrentModel.NodeCount())
            x = CurrentModel.Node(nodeIndex - 1).X.GivenValue : y = CurrentModel.Node(nodeIndex - 1).Y.GivenValue
            'Horizontal reactions of constraints and springs
            If CurrentModel.Constraint(nodeIndex - 1).DXCon = True OrElse CurrentModel.Spring(nodeIndex - 1).KXStif.GivenValue <> 0 Then
                reactionX = UnitConversion.ConvertToBase(CurrentModel.RESULTSConstraintSpringReactionsMAT.Item(nodeIndex - 1, 0), QuantityKind.Reactive_Forces_FR, CurrentModel.Units)
                ' Values of 1e-10 or less in magnitude are treated as zero and draw nothing, which
                ' keeps rounding leftovers off the drawing.
                If reactionX <> 0 AndAlso Math.Abs(reactionX) > 0.0000000001 Then
                    sign = Math.Sign(reactionX)
                    If sign > 0 Then arrowAngle = 0 Else arrowAngle = 180
                    arrowLength = maxArrowLength * Math.Abs(reactionX) / maxForce
                    If arrowLength < AppState.MinArrowLength Then arrowLength = AppState.MinArrowLength

                    If AppSettings.Current2.DrawModel_LoadsShowNodal = True Then
                        ' The start offset is 18 px longer than for a nodal load of the same size,
                        ' so a reaction arrow stands 18 px further from the node than a load arrow
                        ' would.
                        GraphDrawing.DrawTriangleMarker(g, state.View, arrowPen, thinPen, x, y, CInt(-arrowLength - 18), 0, arrowAngle, CInt(arrowLength), headLength, headWidth, True, fillBrush, True)
                    End If
                    If AppSettings.Current2.DrawModel_LoadsShowNodalValues = True Then
                        text = NumericMath.FormatFixedDecimals(Math.Abs(reactionX), CurrentModel.Decimals.Force)
                        If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then text = text & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Force)
                        ' The label follows the same 18 px shift and is placed beyond the arrow's
                        ' far end.
                        GraphDrawing.DrawRotatedText(g, state.View, valueFont, valueBrush, x, y, text, 0, New PointF, GraphDrawing.CreateAngleFormat(180 + arrowAngle), CInt((0 - sign) * (arrowLength + 18)), 0)
                    End If
                End If
            End If

            'Vertical reactions of constraints and springs
            If CurrentModel.Constraint(nodeIndex - 1).DYCon = True OrElse CurrentModel.Spring(nodeIndex - 1).KYStif.GivenValue <> 0 Then
                reactionY = UnitConversion.ConvertToBase(CurrentModel.RESULTSConstraintSpringReactionsMAT.Item(nodeIndex - 1, 1), QuantityKind.Reactive_Forces_FR, CurrentModel.Units)
                If reactionY <> 0 AndAlso Math.Abs(reactionY) > 0.0000000001 Then
                    sign = Math.Sign(reactionY)
                    ' Vertical reactions use 90° for positive and 270° for negative values, as
                    ' nodal loads do.
                    If sign > 0 Then arrowAngle = 90 Else arrowAngle = 270
                    arrowLength = maxArrowLength * Math.Abs(reactionY) / maxForce
                    If arrowLength < AppState.MinArrowLength Then arrowLength = AppState.MinArrowLength
                    If AppSettings.Current2.DrawModel_LoadsShowNodal = True Then
                        GraphDrawing.DrawTriangleMarker(g, state.View, arrowPen, thinPen, x, y, CInt(-arrowLength - 18), 0, arrowAngle, CInt(arrowLength), headLength, headWidth, True, fillBrush, True)
                    End If
                    If AppSettings.Current2.DrawModel_LoadsShowNodalValues = True Then
                        text = NumericMath.FormatFixedDecimals(Math.Abs(reactionY), CurrentModel.Decimals.Force)
                        If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then text = text & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Force)
                        GraphDrawing.DrawRotatedText(g, state.View, valueFont, valueBrush, x, y, text, 0, New PointF, GraphDrawing.CreateAngleFormat(180 + arrowAngle), 0, CInt(sign * (arrowLength + 18)))
                    End If
                End If
            End If

            'Reactive moments of constraints and rotational springs
            If CurrentModel.Constraint(nodeIndex - 1).RZCon = True OrElse CurrentModel.Spring(nodeIndex - 1).KZStif.GivenValue <> 0 Then
                reactionM = UnitConversion.ConvertToBase(CurrentModel.RESULTSConstraintSpringReactionsMAT.Item(nodeIndex - 1, 2), QuantityKind.Reactive_Moments_MR, CurrentModel.Units)
                If reactionM <> 0 AndAlso Math.Abs(reactionM) > 0.0000000001 Then
                    sign = Math.Sign(reactionM)
                    ' Reaction moments use the same arc and arrowhead construction as nodal
                    ' moments, drawn with the round-capped moment pen.
                    arcAngle = AppState.MomentArcAngle * Math.Abs(reactionM) / maxMoment
                    signedArc = AppState.MomentArcAngle * reactionM / maxMoment

                    Dim startAngle, firstTipX, firstTipY, secondTipX, secondTipY As Double
                    Dim arcStart As New TwoDPoint(2, 1)
                    startAngle = -NumericMath.DegreesToRadians(signedArc)
                    arcStart.X = arcRadius : arcStart.Y = 0
                    Dim arcEnd As TwoDPoint = MathGeometry.Rotate(arcStart, startAngle)
                    tipX = arcEnd.X
                    tipY = arcEnd.Y

                    If AppSettings.Current2.DrawModel_LoadsShowNodal = True Then
                        GraphDrawing.DrawArcAtInt(g, state.View, momentPen, x, y, CInt(arcRadius), 0, CSng(signedArc))

                        arrowRotation = -NumericMath.DegreesToRadians(arcAngle - 18)
                        Dim rotationMatrix As New Matrix1(2, 2)
                        rotationMatrix.Item(0, 0) = Math.Cos(arrowRotation * sign)
                        rotationMatrix.Item(0, 1) = -Math.Sin(arrowRotation * sign)
                        rotationMatrix.Item(1, 0) = Math.Sin(arrowRotation * sign)
                        rotationMatrix.Item(1, 1) = Math.Cos(arrowRotation * sign)
                        firstArm = New Matrix1(2, 1)
                        secondArm = New Matrix1(2, 1)
                        firstArm.Item(0, 0) = arcRadius - arrowHalfLength
                        firstArm.Item(1, 0) = arrowHalfWidth * sign
                        secondArm.Item(0, 0) = arcRadius + arrowHalfLength
                        secondArm.Item(1, 0) = arrowHalfWidth * sign
                        firstTip = rotationMatrix * firstArm
                        Dim secondTip As Matrix1 = rotationMatrix * secondArm
                        firstTipX = firstTip.Item(0, 0)
                        firstTipY = firstTip.Item(1, 0)
                        secondTipX = secondTip.Item(0, 0)
                        secondTipY = secondTip.Item(1, 0)
                        GraphDrawing.DrawBarOffset(g, state.View, momentPen, x, y, CInt(tipX), CInt(tipY), CInt(firstTipX), CInt(firstTipY))
                        GraphDrawing.DrawBarOffset(g, state.View, momentPen, x, y, CInt(tipX), CInt(tipY), CInt(secondTipX), CInt(secondTipY))
                    End If
                    If AppSettings.Current2.DrawModel_LoadsShowNodalValues = True Then
                        text = NumericMath.FormatFixedDecimals(Math.Abs(reactionM), CurrentModel.Decimals.Moment)
                        If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then text = text & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Moment)
                        GraphDrawing.DrawRotatedText(g, state.View, valueFont, valueBrush, x, y, text, 0, New PointF, GraphDrawing.CreateAngleFormat(signedArc + 90 * Math.Sign(signedArc)), CInt(tipX), CInt(tipY))
                    End If
                End If
            End If
        Next nodeIndex

        'Equilibrium calculations
        Dim totals() As Double = CurrentModel.TotalNodalLoads()
        ' TotalNodalLoads gives the sums in X, Y and moment, each converted like the single
        ' reactions.
        totalX = UnitConversion.ConvertToBase(totals(0), QuantityKind.Reactive_Forces_FR, CurrentModel.Units)
        totalY = UnitConversion.ConvertToBase(totals(1), QuantityKind.Reactive_Forces_FR, CurrentModel.Units)
        totalM = UnitConversion.ConvertToBase(totals(2), QuantityKind.Reactive_Moments_MR, CurrentModel.Units)

        ' Unit labels are appended only when the units setting is on; otherwise an empty string is
        ' used.
        If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then forceUnit = AlphabetLabel.GetUnitLabel(CurrentModel.Units.Force) Else forceUnit = String.Empty
        ' The totals text is a heading followed by the X and Y force sums and the moment sum, each
        ' with its prefix, decimals, unit and separator.
        text = ResourceStrings.Lookup(-418954302)
        text = text & ResourceStrings.Lookup(-418954330) & NumericMath.FormatFixedDecimals(totalX, CurrentModel.Decimals.Force) & forceUnit & ResourceStrings.Lookup(-418953302)
        text = text & ResourceStrings.Lookup(-418954345) & NumericMath.FormatFixedDecimals(totalY, CurrentModel.Decimals.Force) & forceUnit & ResourceStrings.Lookup(-418953302)
        If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then momentUnit = AlphabetLabel.GetUnitLabel(CurrentModel.Units.Moment) Else momentUnit = String.Empty
        text = text & ResourceStrings.Lookup(-418954368) & NumericMath.FormatFixedDecimals(totalM, CurrentModel.Decimals.Moment) & momentUnit & ResourceStrings.Lookup(-418953302)

        ' The totals are drawn at a fixed canvas position, 20 px and 70 px in, independent of pan
        ' and zoom.
        GraphDrawing.DrawRotatedTextAt(g, totalsFont, totalsBrush, 20, 70, text, 0, New PointF, GraphDrawing.CreateAngleFormat(-45), 0, 0)
    End Sub

    'Axial force diagram
    Public Sub DrawAxialForceDiagram(ByVal g As Graphics, ByVal state As AppState.DiagramState)
        ' Draws the axial force diagram along each member as a polyline of offsets perpendicular
        ' to the member. The area between the member and the curve is filled, with optional end,
        ' intermediate, zero and extreme values. Station values come from BeamFormulas, given the
        ' end-I force, the distributed load including self-weight and the station position.
        Dim pointI, pointJ As PointF
        Dim elementIndex As Long
        Dim divisions, station As Integer
        Dim labelFormat As StringFormat
        Dim lengthSI, zeroPoint, xi, yi, extremePoint, tensionSign As Double
        Dim points As PointF()
        Dim valueBrush As SolidBrush
        Dim zeroText, extremeText As String
        Dim xj, yj, lengthGiven As Double
        Dim zeroIndex As Integer
        Dim fiberSign As Double
        Dim angle As Single
        Dim zeroPoints() As Double
        Dim fXi, fXj, fYi, fYj, density, area, axialI, diagramScale, angleDegrees As Double
        Dim stationText As String
        Dim dashPen As Pen
        Dim nodalFont As Font
        Dim stepX, stepY As Single
        Dim dx, dy As Double
        Dim diagramPath As Drawing2D.GraphicsPath
        Dim stationValue, extremeValue As Double
        Dim height As Integer
        height = CInt(g.VisibleClipBounds.Height)

        valueBrush = New SolidBrush(AppSettings.Current2.ColorsNVM_AxialForce)
        Dim fillBrush As New SolidBrush(AppSettings.Current2.ColorsNVM_AxialForce)
        ' The fill alpha follows the transparency setting in percent, 2.55 × (100 − setting), so
        ' 70% transparency gives CInt(76.5) = 76.
        fillBrush.Color = Color.FromArgb(CInt(2.55 * (100 - AppSettings.Current2.ColorsNVM_FillTransparencyAxialForce)), valueBrush.Color.R, valueBrush.Color.G, valueBrush.Color.B)

        dashPen = New Pen(AppSettings.Current2.ColorsNVM_AxialForce)
        dashPen.DashStyle = Drawing2D.DashStyle.Custom
        ' Dashed ordinates use 3 px on and 6 px off.
        dashPen.DashPattern = New Single() {3, 6}

        Dim outlinePen As New Pen(AppSettings.Current2.ColorsNVM_AxialForce)
        outlinePen.Width = 1.6
        'Leader line with a round anchor
        Dim leaderPen As New Pen(AppSettings.Current2.ColorsNVM_AxialForce)
        leaderPen.Width = 1
        ' The leader line to the extreme value ends in a round anchor.
        leaderPen.EndCap = Drawing2D.LineCap.RoundAnchor

        Dim nodeI, nodeJ As Long
        Dim screenLength As Single
        nodalFont = New Font(ResourceStrings.Lookup(-418954743), Convert.ToSingle(AppSettings.Current2.FontSize_NVMNodalValues))
        Dim intermediateFont As New Font(ResourceStrings.Lookup(-418954743), Convert.ToSingle(AppSettings.Current2.FontSize_NVMIntermediateValues))

        labelFormat = New StringFormat

        ' tensionSign flips which sign is printed as positive, and fiberSign flips which side of
        ' the member positive values are drawn on. Both enter the offset; only tensionSign enters
        ' the printed value.
        If AppSettings.Current2.DrawNVM_AxialPositiveInTension = True Then
            tensionSign = 1
        Else
            tensionSign = -1
        End If
        If AppSettings.Current2.DrawNVM_ALLPositiveDirectionBottomFiber = True Then
            fiberSign = 1
        Else
            fiberSign = -1
        End If

        Dim axialJRaw, axialJ, axialIDisplay, loadDx, loadDy As Double
        Dim distance, projX, projY As Double
        Dim labelPoint As PointF
        Dim zeroProjX, zeroProjY, zeroValue, extremeProjX, extremeProjY, extremeDx, extremeDy As Double
        For elementIndex = 1 To CurrentModel.NumELEMENTS
            nodeI = CurrentModel.Element(elementIndex - 1).NodeI
            nodeJ = CurrentModel.Element(elementIndex - 1).NodeJ
            pointI.X = CSng(CurrentModel.Node(nodeI - 1).X.GivenValue) : pointI.Y = CSng(CurrentModel.Node(nodeI - 1).Y.GivenValue)
            pointJ.X = CSng(CurrentModel.Node(nodeJ - 1).X.GivenValue) : pointJ.Y = CSng(CurrentModel.Node(nodeJ - 1).Y.GivenValue)

            lengthSI = CurrentModel.ElementLength(elementIndex)
            CurrentModel.ElementLengthDisplay(elementIndex)
            lengthGiven = CurrentModel.ElementLengthRaw(elementIndex)
            CurrentModel.Material(CInt(CurrentModel.Element(elementIndex - 1).Material - 1)).E.ValueInUnits(QuantityKind.Tensile_Stiffness_ElasticModulus, CurrentModel.Units)
            density = CurrentModel.Material(CInt(CurrentModel.Element(elementIndex - 1).Material - 1)).d.ValueInUnits(QuantityKind.MassDensity, CurrentModel.Units)
            area = CurrentModel.Section(CInt(CurrentModel.Element(elementIndex - 1).Section - 1)).Area.ValueInUnits(QuantityKind.SectionArea, CurrentModel.Units)

            Dim startValuePoint, startOffset, endOffset, stationOffset As PointF
            Dim zeroDistance As Double
            Dim zeroLabelPoint As PointF
            Dim extremeDistance As Double
            Dim extremeOffset, extremeLabelPoint As PointF
            Dim direction As New Geometry2.Vector2(pointJ.X - pointI.X, pointJ.Y - pointI.Y)
            angle = CSng(direction.Angle())

            axialI = CurrentModel.RESULTSElementLocalForcesMAT.Item(CInt(elementIndex - 1), 0)
            axialJRaw = CurrentModel.RESULTSElementLocalForcesMAT.Item(CInt(elementIndex - 1), 3)
            ' The end values are converted for display, while axialI itself stays unconverted for
            ' the station formula, whose result is converted afterwards.
            Dim axialIValue As Double = UnitConversion.ConvertToBase(axialI, QuantityKind.Reactive_Forces_FR, CurrentModel.Units)
            axialJ = UnitConversion.ConvertToBase(axialJRaw, QuantityKind.Reactive_Forces_FR, CurrentModel.Units)
            axialIDisplay = axialIValue

            xi = GraphDrawing.ToAxisLong(CurrentModel.Node(CInt(CurrentModel.Element(elementIndex - 1).NodeI - 1)).X.GivenValue, state.View)
            yi = GraphDrawing.ToAxisLongWithOffset(CurrentModel.Node(CInt(CurrentModel.Element(elementIndex - 1).NodeI - 1)).Y.GivenValue, state.View, height)
            xj = GraphDrawing.ToAxisLong(CurrentModel.Node(CInt(CurrentModel.Element(elementIndex - 1).NodeJ - 1)).X.GivenValue, state.View)
            yj = GraphDrawing.ToAxisLongWithOffset(CurrentModel.Node(CInt(CurrentModel.Element(elementIndex - 1).NodeJ - 1)).Y.GivenValue, state.View, height)
            screenLength = CSng(Math.Sqrt((xi - xj) ^ 2 + (yi - yj) ^ 2))

            ' The same self-weight adjustment as in DrawDeformedModel: density × area ×
            ' acceleration is added to each end value.
            fXi = CurrentModel.ElementalLoad(CInt(elementIndex - 1)).fXi.ValueInUnits(QuantityKind.Tensile_LoadFXi, CurrentModel.Units) + density * area * CurrentModel.AccelerationX.ValueInUnits(QuantityKind.ACCELERATION, CurrentModel.Units)
            fXj = CurrentModel.ElementalLoad(CInt(elementIndex - 1)).fXj.ValueInUnits(QuantityKind.Tensile_LoadFXi, CurrentModel.Units) + density * area * CurrentModel.AccelerationX.ValueInUnits(QuantityKind.ACCELERATION, CurrentModel.Units)
            fYi = CurrentModel.ElementalLoad(CInt(elementIndex - 1)).fYi.ValueInUnits(QuantityKind.Tensile_LoadFXi, CurrentModel.Units) + density * area * CurrentModel.AccelerationY.ValueInUnits(QuantityKind.ACCELERATION, CurrentModel.Units)
            fYj = CurrentModel.ElementalLoad(CInt(elementIndex - 1)).fYj.ValueInUnits(QuantityKind.Tensile_LoadFXi, CurrentModel.Units) + density * area * CurrentModel.AccelerationY.ValueInUnits(QuantityKind.ACCELERATION, CurrentModel.Units)

            ' One station per 12 px of screen length, rounded with RoundToMultiple to 4 and kept
            ' within 8 to 32. 50 px gives 4, raised to 8; 600 px gives 50, which ends at 32
            ' whichever way it rounds.
            divisions = CInt(Int(screenLength / 12))
            divisions = CInt(NumericMath.RoundToMultiple(divisions, 4))
            If divisions < 8 Then divisions = 8
            If divisions > 32 Then divisions = 32

            ' The per-division screen step along the member. stepX and stepY are overwritten
            ' later, after the station loop, for the zero points.
            stepX = CSng((xj - xi) / divisions)
            stepY = CSng((yj - yi) / divisions)

            ' Pixels per force unit: the view scale times AxialScale, the factor
            ' ComputeViewFromBounds sets so that the largest axial force spans its margin.
            diagramScale = state.View.Scale * state.Scales.AxialScale
            startValuePoint = New PointF(0, CSng(diagramScale * axialIDisplay))
            Dim endValuePoint As New PointF(0, CSng(diagramScale * axialJ))
            startOffset = CType(MathGeometry.Rotate(CType(startValuePoint, TwoDPoint), -angle), PointF)
            endOffset = CType(MathGeometry.Rotate(CType(endValuePoint, TwoDPoint), -angle), PointF)

            ' The array holds divisions + 3 points: index 0 is node I, indices 1 to divisions + 1
            ' are the stations, and the last is node J. Closing the path runs back along the
            ' member, so the fill lies between the member and the curve.
            ReDim points(divisions + 2)
            points(0).X = CSng(xi)
            points(0).Y = CSng(yi)
            points(divisions + 2).X = CSng(xj)
            points(divisions + 2).Y = CSng(yj)

            labelFormat.Alignment = StringAlignment.Center
            angleDegrees = NumericMath.RadiansToDegrees(angle)

            ' dx and dy are the member's projections in given coordinates. Scaled by lengthSI /
            ' lengthGiven, they become the projections in the length the formulas use: if lengthSI
            ' is k times lengthGiven, loadDx = k × dx.
            dx = CurrentModel.Node(CInt(CurrentModel.Element(CInt(elementIndex - 1)).NodeJ - 1)).X.GivenValue - CurrentModel.Node(CInt(CurrentModel.Element(CInt(elementIndex - 1)).NodeI - 1)).X.GivenValue
            dy = CurrentModel.Node(CInt(CurrentModel.Element(CInt(elementIndex - 1)).NodeJ - 1)).Y.GivenValue - CurrentModel.Node(CInt(CurrentModel.Element(CInt(elementIndex - 1)).NodeI - 1)).Y.GivenValue

            loadDx = dx / lengthGiven * lengthSI
            loadDy = dy / lengthGiven * lengthSI

            For station = 0 To divisions
                distance = station / divisions * lengthSI
                projX = station / divisions * loadDx
                projY = station / divisions * loadDy

                Dim basePoint As New PointF(CSng(xi + station * stepX), CSng(yi + station * stepY))
                stationValue = UnitConversion.ConvertToBase(BeamFormulas.SegmentMomentPositive(axialI, fXi, fXj, fYi, fYj, projX, projY, lengthSI, distance), QuantityKind.Reactive_Forces_FR, CurrentModel.Units)

                ' The ordinate (0, −scale × value × signs) is turned by −angle into the screen
                ' frame. For a horizontal member a positive product moves the point up, since
                ' screen y grows downward.
                stationOffset = CType(MathGeometry.Rotate(CType(New PointF(0, CSng(-diagramScale * stationValue * tensionSign * fiberSign)), TwoDPoint), -angle), PointF)
                points(station + 1).X = basePoint.X + stationOffset.X
                points(station + 1).Y = basePoint.Y + stationOffset.Y

                ' The printed value is −value × tensionSign; fiberSign only changes the side on
                ' which it is drawn.
                stationText = NumericMath.FormatFixedDecimals(-stationValue * tensionSign, CurrentModel.Decimals.Force)
                If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then stationText = stationText & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Force)

                labelPoint = New PointF(basePoint.X + stationOffset.X, basePoint.Y + stationOffset.Y)
                ' LineAlignment follows the side the ordinate is drawn on: Far for a non-negative
                ' signed product and Near otherwise.
                If stationValue * tensionSign * fiberSign >= 0 Then labelFormat.LineAlignment = StringAlignment.Far Else labelFormat.LineAlignment = StringAlignment.Near

                If station = 0 OrElse station = divisions Then
                    If AppSettings.Current2.DrawNVM_ShowNodalValues = True Then
                        GraphDrawing.DrawRotatedTextAt(g, nodalFont, valueBrush, labelPoint.X, labelPoint.Y, stationText, CSng(angleDegrees), labelPoint, labelFormat, 0, 0)
                    End If
                End If
                ' Dashed ordinates are drawn at every second station and values at every fourth
                ' interior station. For 16 divisions that gives 9 dashed lines (stations 0, 2, …,
                ' 16) and values at 4, 8 and 12.
                If station Mod 2 = 0 AndAlso AppSettings.Current2.DrawNVM_ShowIntermediateLines = True Then
                    GraphDrawing.DrawSegmentOffset(g, dashPen, CInt(basePoint.X), CInt(basePoint.Y), CInt(stationOffset.X), CInt(stationOffset.Y))
                End If
                If station Mod 4 = 0 AndAlso station <> 0 AndAlso station <> divisions AndAlso AppSettings.Current2.DrawNVM_ShowIntermediateValues = True Then
                    GraphDrawing.DrawRotatedTextAt(g, intermediateFont, valueBrush, labelPoint.X, labelPoint.Y, stationText, CSng(angleDegrees), labelPoint, labelFormat, 0, 0)
                End If
            Next station

            'Axial force zero points
            If AppSettings.Current2.DrawNVM_ShowZeroValues = True Then
                ' Zeros are searched only when the element carries distributed load, self-weight
                ' included.
                If fXi <> 0 OrElse fXj <> 0 OrElse fYi <> 0 OrElse fYj <> 0 Then
                    ReDim zeroPoints(1)
                    ' The result holds two candidate positions. NaN marks a missing one, and the
                    ' second is skipped when it equals the first, so a repeated root gets one
                    ' label.
                    zeroPoints = CurrentModel.ElementMomentZeroesWithLoad(elementIndex)
                    For zeroIndex = 0 To 1
                        If Not Double.IsNaN(zeroPoints(zeroIndex)) AndAlso Not (zeroIndex = 1 And zeroPoints(1) = zeroPoints(0)) Then
                            zeroPoint = zeroPoints(zeroIndex)
                            zeroDistance = UnitConversion.ConvertToBase(zeroPoint, QuantityKind.dDistance_Locations_x, CurrentModel.Units)
                            ' Positions at either end are left out, since the end values are
                            ' labelled separately.
                            If zeroPoint <> 0 AndAlso zeroPoint <> lengthSI Then
                                zeroProjX = zeroPoint * dx / lengthGiven : zeroProjY = zeroPoint * dy / lengthGiven
                                stepX = CSng(zeroPoint / lengthSI * (xj - xi)) : stepY = CSng(zeroPoint / lengthSI * (yj - yi))
                                zeroValue = UnitConversion.ConvertToBase(BeamFormulas.SegmentMomentPositive(axialI, fXi, fXj, fYi, fYj, zeroProjX, zeroProjY, lengthSI, zeroPoint), QuantityKind.Reactive_Forces_FR, CurrentModel.Units)
                                labelFormat.LineAlignment = StringAlignment.Far
                                Dim zeroBase As New PointF(CSng(xi + stepX), CSng(yi + stepY))
                                If zeroPoint <> 0 AndAlso zeroPoint <> lengthSI Then
                                    zeroLabelPoint = New PointF(zeroBase.X, zeroBase.Y)
                                    ' The zero label gives the value at that point with
                                    ' tensionSign, then the text for key -418952085 and the
                                    ' distance from I, each with optional units. It is drawn at
                                    ' the member, not on the curve.
                                    zeroText = NumericMath.FormatFixedDecimals(zeroValue * tensionSign, CurrentModel.Decimals.Force)
                                    If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then zeroText = zeroText & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Force)
                                    zeroText = zeroText & ResourceStrings.Lookup(-418952085) & NumericMath.FormatFixedDecimals(CDbl(zeroDistance.ToString), CurrentModel.Decimals.Length1)
                                    If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then zeroText = zeroText & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Length1)
                                    GraphDrawing.DrawRotatedTextAt(g, nodalFont, valueBrush, zeroLabelPoint.X, zeroLabelPoint.Y, zeroText, CSng(angleDegrees), zeroLabelPoint, labelFormat, 0, 0)
                                End If
                            End If
                        End If
                    Next zeroIndex
                End If
            End If

            'Axial force extreme value
            If AppSettings.Current2.DrawNVM_ShowMinMaxValues = True Then
                ' FindElementXCrossing gives the position of the extreme, or NaN when there is
                ' none. The value there is recomputed with the same formula as the stations.
                extremePoint = CurrentModel.FindElementXCrossing(elementIndex)
                extremeDistance = UnitConversion.ConvertToBase(extremePoint, QuantityKind.dDistance_Locations_x, CurrentModel.Units)
                If Not Double.IsNaN(extremePoint) Then
                    extremeProjX = extremePoint * dx / lengthGiven : extremeProjY = extremePoint * dy / lengthGiven
                    extremeDx = extremePoint * (xj - xi) / lengthSI : extremeDy = extremePoint * (yj - yi) / lengthSI
                    extremeValue = UnitConversion.ConvertToBase(BeamFormulas.SegmentMomentPositive(axialI, fXi, fXj, fYi, fYj, extremeProjX, extremeProjY, lengthSI, extremePoint), QuantityKind.Reactive_Forces_FR, CurrentModel.Units)
                    If extremeValue * tensionSign * fiberSign >= 0 Then labelFormat.LineAlignment = StringAlignment.Far Else labelFormat.LineAlignment = StringAlignment.Near
                    Dim extremeBase As New PointF(CSng(xi + extremeDx), CSng(yi + extremeDy))
                    extremeOffset = CType(MathGeometry.Rotate(CType(New PointF(0, CSng(-diagramScale * extremeValue * tensionSign * fiberSign)), TwoDPoint), -angle), PointF)
                    If extremePoint <> 0 AndAlso extremePoint <> lengthSI Then
                        ' A leader runs from the member to the curve at the extreme, and the label
                        ' sits at its curve end, printed with the same sign rule as the stations.
                        GraphDrawing.DrawSegmentOffset(g, leaderPen, CInt(extremeBase.X), CInt(extremeBase.Y), CInt(extremeOffset.X), CInt(extremeOffset.Y))
                        extremeLabelPoint = New PointF(extremeBase.X + extremeOffset.X, extremeBase.Y + extremeOffset.Y)
                        extremeText = NumericMath.FormatFixedDecimals(-extremeValue * tensionSign, CurrentModel.Decimals.Force)
                        If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then extremeText = extremeText & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Force)
                        extremeText = extremeText & ResourceStrings.Lookup(-418952085) & NumericMath.FormatFixedDecimals(CDbl(extremeDistance.ToString), CurrentModel.Decimals.Length1)
                        If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then extremeText = extremeText & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Length1)
                        GraphDrawing.DrawRotatedTextAt(g, nodalFont, valueBrush, extremeLabelPoint.X, extremeLabelPoint.Y, extremeText, CSng(angleDegrees), extremeLabelPoint, labelFormat, 0, 0)
                    End If
                End If
            End If

            diagramPath = New Drawing2D.GraphicsPath(Drawing2D.FillMode.Alternate)
            diagramPath.AddLines(points)
            diagramPath.CloseFigure()
            If AppSettings.Current2.DrawNVM_ShowFill = True Then g.FillPath(fillBrush, diagramPath)

            g.DrawLines(outlinePen, points)

            ' The alignment is reset for the next element, which also sets it before its first
            ' label.
            labelFormat.LineAlignment = StringAlignment.Far
            labelFormat.Alignment = StringAlignment.Center
        Next elementIndex
        labelFormat.Dispose()
    End Sub

    'Shear force diagram
    Public Sub DrawShearForceDiagram(ByVal g As Graphics, ByVal state As AppState.DiagramState)
        ' Same layout as the axial diagram, using shear from column 1 and the shear scale. Shear
        ' zero points are searched whenever the element has distributed load. Zero and extreme
        ' labels follow the zero-values and min/max settings, as in the axial diagram.
        Dim pointI, pointJ As PointF
        Dim elementIndex As Long
        Dim divisions, station As Integer
        Dim lengthSI As Double
        Dim labelFormat As StringFormat
        Dim zeroPoint, xi, yi, extremePoint As Double
        Dim valueBrush As SolidBrush
        Dim shearSign As Double
        Dim points As PointF()
        Dim zeroText, extremeText As String
        Dim xj, yj, lengthGiven As Double
        Dim zeroIndex As Integer
        Dim fiberSign As Double
        Dim angle As Single
        Dim zeroPoints() As Double
        Dim fXi, fXj, fYi, fYj, density, area, shearI, diagramScale, angleDegrees As Double
        Dim stationText As String
        Dim dashPen, leaderPen As Pen
        Dim nodalFont As Font
        Dim stepX, stepY As Single
        Dim dx, dy As Double
        Dim diagramPath As Drawing2D.GraphicsPath
        Dim stationValue, extremeValue As Double
        Dim height As Integer
        height = CInt(g.VisibleClipBounds.Height)

        valueBrush = New SolidBrush(AppSettings.Current2.ColorsNVM_ShearForce)
        Dim fillBrush As New SolidBrush(AppSettings.Current2.ColorsNVM_ShearForce)
        ' The fill alpha comes from the shear transparency setting, by the same 2.55 × (100 −
        ' percent) rule as the axial diagram.
        fillBrush.Color = Color.FromArgb(CInt(2.55 * (100 - AppSettings.Current2.ColorsNVM_FillTransparencyShearForce)), valueBrush.Color.R, valueBrush.Color.G, valueBrush.Color.B)

        dashPen = New Pen(AppSettings.Current2.ColorsNVM_ShearForce)
        dashPen.DashStyle = Drawing2D.DashStyle.Custom
        dashPen.DashPattern = New Single() {3, 6}

        Dim outlinePen As New Pen(AppSettings.Current2.ColorsNVM_ShearForce)
        outlinePen.Width = 1.6

        'Leader line with a round anchor
        leaderPen = New Pen(AppSettings.Current2.ColorsNVM_ShearForce)
        leaderPen.Width = 1
        leaderPen.EndCap = Drawing2D.LineCap.RoundAnchor

        nodalFont = New Font(ResourceStrings.Lookup(-418954743), Convert.ToSingle(AppSettings.Current2.FontSize_NVMNodalValues))
        Dim nodeI, nodeJ As Long
        Dim screenLength As Single
        Dim shearJRaw As Double
        Dim intermediateFont As New Font(ResourceStrings.Lookup(-418954743), Convert.ToSingle(AppSettings.Current2.FontSize_NVMIntermediateValues))
        labelFormat = New StringFormat

        ' shearSign flips the printed sign and, together with fiberSign, the side on which the
        ' ordinates are drawn.
        If AppSettings.Current2.DrawNVM_ShearPositiveClockwise Then
            shearSign = 1
        Else
            shearSign = -1
        End If
        If AppSettings.Current2.DrawNVM_ALLPositiveDirectionBottomFiber = True Then
            fiberSign = 1
        Else
            fiberSign = -1
        End If

        Dim shearIDisplay, loadDx, loadDy As Double
        Dim distance, projX, projY As Double
        Dim labelPoint As PointF
        Dim zeroProjX, zeroProjY, zeroValue, extremeProjX, extremeProjY, extremeDx, extremeDy As Double
        For elementIndex = 1 To CurrentModel.NumELEMENTS
            nodeI = CurrentModel.Element(elementIndex - 1).NodeI
            nodeJ = CurrentModel.Element(elementIndex - 1).NodeJ
            pointI.X = CSng(CurrentModel.Node(nodeI - 1).X.GivenValue) : pointI.Y = CSng(CurrentModel.Node(nodeI - 1).Y.GivenValue)
            pointJ.X = CSng(CurrentModel.Node(nodeJ - 1).X.GivenValue) : pointJ.Y = CSng(CurrentModel.Node(nodeJ - 1).Y.GivenValue)

            lengthSI = CurrentModel.ElementLength(elementIndex)
            CurrentModel.ElementLengthDisplay(elementIndex)
            lengthGiven = CurrentModel.ElementLengthRaw(elementIndex)

            CurrentModel.Material(CInt(CurrentModel.Element(elementIndex - 1).Material - 1)).E.ValueInUnits(QuantityKind.Tensile_Stiffness_ElasticModulus, CurrentModel.Units)
            density = CurrentModel.Material(CInt(CurrentModel.Element(elementIndex - 1).Material - 1)).d.ValueInUnits(QuantityKind.MassDensity, CurrentModel.Units)
            area = CurrentModel.Section(CInt(CurrentModel.Element(elementIndex - 1).Section - 1)).Area.ValueInUnits(QuantityKind.SectionArea, CurrentModel.Units)

            Dim startValuePoint, startOffset, endOffset As PointF
            Dim extremeDistance As Double
            Dim stationOffset As PointF
            Dim zeroDistance As Double
            Dim zeroLabelPoint, extremeOffset, extremeLabelPoint As PointF
            Dim direction As New Geometry2.Vector2(pointJ.X - pointI.X, pointJ.Y - pointI.Y)
            angle = CSng(direction.Angle())

            ' Column 1 of the local force row is the shear at end I, the value that feeds the
            ' station formula.
            shearI = CurrentModel.RESULTSElementLocalForcesMAT.Item(CInt(elementIndex - 1), 1)
            shearJRaw = CurrentModel.RESULTSElementLocalForcesMAT.Item(CInt(elementIndex - 1), 4)
            Dim shearIValue As Double = UnitConversion.ConvertToBase(shearI, QuantityKind.Reactive_Forces_FR, CurrentModel.Units)
            UnitConversion.ConvertToBase(shearJRaw, QuantityKind.Reactive_Forces_FR, CurrentModel.Units)
            shearIDisplay = shearIValue

            xi = GraphDrawing.ToAxisLong(CurrentModel.Node(CInt(CurrentModel.Element(elementIndex - 1).NodeI - 1)).X.GivenValue, state.View)
            yi = GraphDrawing.ToAxisLongWithOffset(CurrentModel.Node(CInt(CurrentModel.Element(elementIndex - 1).NodeI - 1)).Y.GivenValue, state.View, height)
            xj = GraphDrawing.ToAxisLong(CurrentModel.Node(CInt(CurrentModel.Element(elementIndex - 1).NodeJ - 1)).X.GivenValue, state.View)
            yj = GraphDrawing.ToAxisLongWithOffset(CurrentModel.Node(CInt(CurrentModel.Element(elementIndex - 1).NodeJ - 1)).Y.GivenValue, state.View, height)
            screenLength = CSng(Math.Sqrt((xi - xj) ^ 2 + (yi - yj) ^ 2))

            fXi = CurrentModel.ElementalLoad(CInt(elementIndex - 1)).fXi.ValueInUnits(QuantityKind.Tensile_LoadFXi, CurrentModel.Units) + density * area * CurrentModel.AccelerationX.ValueInUnits(QuantityKind.ACCELERATION, CurrentModel.Units)
            fXj = CurrentModel.ElementalLoad(CInt(elementIndex - 1)).fXj.ValueInUnits(QuantityKind.Tensile_LoadFXi, CurrentModel.Units) + density * area * CurrentModel.AccelerationX.ValueInUnits(QuantityKind.ACCELERATION, CurrentModel.Units)
            fYi = CurrentModel.ElementalLoad(CInt(elementIndex - 1)).fYi.ValueInUnits(QuantityKind.Tensile_LoadFXi, CurrentModel.Units) + density * area * CurrentModel.AccelerationY.ValueInUnits(QuantityKind.ACCELERATION, CurrentModel.Units)
            fYj = CurrentModel.ElementalLoad(CInt(elementIndex - 1)).fYj.ValueInUnits(QuantityKind.Tensile_LoadFXi, CurrentModel.Units) + density * area * CurrentModel.AccelerationY.ValueInUnits(QuantityKind.ACCELERATION, CurrentModel.Units)

            ' Rounded to a multiple of 4, then clamped to 8 to 32, as in the axial and moment
            ' diagrams, so the count is never 0.
            divisions = CInt(Int(screenLength / 12))
            divisions = CInt(NumericMath.RoundToMultiple(divisions, 4))
            If divisions < 8 Then divisions = 8
            If divisions > 32 Then divisions = 32

            stepX = CSng((xj - xi) / divisions)
            stepY = CSng((yj - yi) / divisions)

            diagramScale = state.View.Scale * state.Scales.ShearScale
            startValuePoint = New PointF(0, CSng(diagramScale * shearIDisplay))
            Dim endValuePoint As New PointF(0, CSng(diagramScale * shearJRaw))
            startOffset = CType(MathGeometry.Rotate(CType(startValuePoint, TwoDPoint), -angle), PointF)
            endOffset = CType(MathGeometry.Rotate(CType(endValuePoint, TwoDPoint), -angle), PointF)

            ReDim points(divisions + 2)
            points(0).X = CSng(xi)
            points(0).Y = CSng(yi)
            points(divisions + 2).X = CSng(xj)
            points(divisions + 2).Y = CSng(yj)

            labelFormat.Alignment = StringAlignment.Center

            dx = CurrentModel.Node(CInt(CurrentModel.Element(CInt(elementIndex - 1)).NodeJ - 1)).X.GivenValue - CurrentModel.Node(CInt(CurrentModel.Element(CInt(elementIndex - 1)).NodeI - 1)).X.GivenValue
            dy = CurrentModel.Node(CInt(CurrentModel.Element(CInt(elementIndex - 1)).NodeJ - 1)).Y.GivenValue - CurrentModel.Node(CInt(CurrentModel.Element(CInt(elementIndex - 1)).NodeI - 1)).Y.GivenValue

            loadDx = dx / lengthGiven * lengthSI
            loadDy = dy / lengthGiven * lengthSI
            angleDegrees = NumericMath.RadiansToDegrees(angle)

            For station = 0 To divisions
                distance = station / divisions * lengthSI
                projX = station / divisions * loadDx
                projY = station / divisions * loadDy

                Dim basePoint As New PointF(CSng(xi + station * stepX), CSng(yi + station * stepY))
                ' The station value is the negated result of SegmentMomentNegative with the end-I
                ' shear, converted as a force. From there, the offset, label side and printed sign
                ' follow the axial rules, with shearSign in place of tensionSign.
                stationValue = UnitConversion.ConvertToBase(-BeamFormulas.SegmentMomentNegative(shearI, fXi, fXj, fYi, fYj, projX, projY, lengthSI, distance), QuantityKind.Reactive_Forces_FR, CurrentModel.Units)
                stationOffset = CType(MathGeometry.Rotate(CType(New PointF(0, CSng(-diagramScale * stationValue * shearSign * fiberSign)), TwoDPoint), -angle), PointF)

                stationText = NumericMath.FormatFixedDecimals(-stationValue * shearSign, CurrentModel.Decimals.Force)
                If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then stationText = stationText & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Force)

                labelPoint = New PointF(basePoint.X + stationOffset.X, basePoint.Y + stationOffset.Y)
                If stationValue * shearSign * fiberSign >= 0 Then labelFormat.LineAlignment = StringAlignment.Far Else labelFormat.LineAlignment = StringAlignment.Near

                points(station + 1).X = basePoint.X + stationOffset.X
                points(station + 1).Y = basePoint.Y + stationOffset.Y

                If station = 0 OrElse station = divisions Then
                    If AppSettings.Current2.DrawNVM_ShowNodalValues = True Then
                        GraphDrawing.DrawRotatedTextAt(g, nodalFont, valueBrush, labelPoint.X, labelPoint.Y, stationText, CSng(angleDegrees), labelPoint, labelFormat, 0, 0)
                    End If
                End If
                If station Mod 2 = 0 AndAlso AppSettings.Current2.DrawNVM_ShowIntermediateLines = True Then
                    GraphDrawing.DrawSegmentOffset(g, dashPen, CInt(basePoint.X), CInt(basePoint.Y), CInt(stationOffset.X), CInt(stationOffset.Y))
                End If
                If station Mod 4 = 0 AndAlso station <> 0 AndAlso station <> divisions AndAlso AppSettings.Current2.DrawNVM_ShowIntermediateValues = True Then
                    GraphDrawing.DrawRotatedTextAt(g, intermediateFont, valueBrush, labelPoint.X, labelPoint.Y, stationText, CSng(angleDegrees), labelPoint, labelFormat, 0, 0)
                End If
            Next station

            'Shear force zero points
            If fXi <> 0 OrElse fXj <> 0 OrElse fYi <> 0 OrElse fYj <> 0 Then
                ReDim zeroPoints(1)
                zeroPoints = CurrentModel.ElementMomentZeroes(elementIndex)
                For zeroIndex = 0 To 1
                    If Not Double.IsNaN(zeroPoints(zeroIndex)) AndAlso Not (zeroIndex = 1 And zeroPoints(1) = zeroPoints(0)) Then
                        zeroPoint = zeroPoints(zeroIndex)
                        zeroDistance = UnitConversion.ConvertToBase(zeroPoint, QuantityKind.dDistance_Locations_x, CurrentModel.Units)
                        If zeroPoint <> 0 AndAlso zeroPoint <> lengthSI Then
                            zeroProjX = zeroPoint * dx / lengthGiven : zeroProjY = zeroPoint * dy / lengthGiven
                            stepX = CSng(zeroPoint / lengthSI * (xj - xi)) : stepY = CSng(zeroPoint / lengthSI * (yj - yi))
                            zeroValue = UnitConversion.ConvertToBase(BeamFormulas.SegmentMomentNegative(shearI, fXi, fXj, fYi, fYj, zeroProjX, zeroProjY, lengthSI, zeroPoint), QuantityKind.Reactive_Forces_FR, CurrentModel.Units)
                            labelFormat.LineAlignment = StringAlignment.Far
                            Dim zeroBase As New PointF(CSng(xi + stepX), CSng(yi + stepY))
                            If AppSettings.Current2.DrawNVM_ShowZeroValues = True AndAlso zeroPoint <> 0 AndAlso zeroPoint <> lengthSI Then
                                zeroLabelPoint = New PointF(zeroBase.X, zeroBase.Y)
                                zeroText = NumericMath.FormatFixedDecimals(zeroValue * shearSign, CurrentModel.Decimals.Force)
                                If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then zeroText = zeroText & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Force)
                                zeroText = zeroText & ResourceStrings.Lookup(-418952085) & NumericMath.FormatFixedDecimals(CDbl(zeroDistance.ToString), CurrentModel.Decimals.Length1)
                                If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then zeroText = zeroText & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Length1)
                                GraphDrawing.DrawRotatedTextAt(g, nodalFont, valueBrush, zeroLabelPoint.X, zeroLabelPoint.Y, zeroText, CSng(angleDegrees), zeroLabelPoint, labelFormat, 0, 0)
                            End If
                        End If
                    End If
                Next zeroIndex
            End If

            'Shear force extreme value
            extremePoint = CurrentModel.FindElementYCrossing(elementIndex)
            extremeDistance = UnitConversion.ConvertToBase(extremePoint, QuantityKind.dDistance_Locations_x, CurrentModel.Units)
            If Not Double.IsNaN(extremePoint) Then
                extremeProjX = extremePoint * dx / lengthGiven : extremeProjY = extremePoint * dy / lengthGiven
                extremeDx = extremePoint * (xj - xi) / lengthSI : extremeDy = extremePoint * (yj - yi) / lengthSI
                extremeValue = UnitConversion.ConvertToBase(-BeamFormulas.SegmentMomentNegative(shearI, fXi, fXj, fYi, fYj, extremeProjX, extremeProjY, lengthSI, extremePoint), QuantityKind.Reactive_Forces_FR, CurrentModel.Units)
                If extremeValue * shearSign * fiberSign >= 0 Then labelFormat.LineAlignment = StringAlignment.Far Else labelFormat.LineAlignment = StringAlignment.Near
                Dim extremeBase As New PointF(CSng(xi + extremeDx), CSng(yi + extremeDy))
                extremeOffset = CType(MathGeometry.Rotate(CType(New PointF(0, CSng(-diagramScale * extremeValue * shearSign * fiberSign)), TwoDPoint), -angle), PointF)
                If AppSettings.Current2.DrawNVM_ShowMinMaxValues = True AndAlso extremePoint <> 0 AndAlso extremePoint <> lengthSI Then
                    GraphDrawing.DrawSegmentOffset(g, leaderPen, CInt(extremeBase.X), CInt(extremeBase.Y), CInt(extremeOffset.X), CInt(extremeOffset.Y))
                    extremeLabelPoint = New PointF(extremeBase.X + extremeOffset.X, extremeBase.Y + extremeOffset.Y)
                    extremeText = NumericMath.FormatFixedDecimals(-extremeValue * shearSign, CurrentModel.Decimals.Force)
                    If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then extremeText = extremeText & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Force)
                    extremeText = extremeText & ResourceStrings.Lookup(-418952085) & NumericMath.FormatFixedDecimals(CDbl(extremeDistance.ToString), CurrentModel.Decimals.Length1)
                    If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then extremeText = extremeText & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Length1)
                    GraphDrawing.DrawRotatedTextAt(g, nodalFont, valueBrush, extremeLabelPoint.X, extremeLabelPoint.Y, extremeText, CSng(angleDegrees), extremeLabelPoint, labelFormat, 0, 0)
                End If
            End If

            ' The fill and outline work as in the axial diagram.
            diagramPath = New Drawing2D.GraphicsPath(Drawing2D.FillMode.Alternate)
            diagramPath.AddLines(points)
            diagramPath.CloseFigure()
            If AppSettings.Current2.DrawNVM_ShowFill = True Then g.FillPath(fillBrush, diagramPath)

            g.DrawLines(outlinePen, points)

            labelFormat.LineAlignment = StringAlignment.Far
            labelFormat.Alignment = StringAlignment.Center
        Next elementIndex
        valueBrush.Dispose()
    End Sub

    'Bending moment diagram
    Public Sub DrawBendingMomentDiagram(ByVal g As Graphics, ByVal state As AppState.DiagramState)
        ' Draws the bending moment diagram per member, with the same station, fill and label
        ' scheme as the axial and shear diagrams, using MomentScale and momentSign. Extremes are
        ' labelled at the positions from ElementMomentZeroes, and zero points at those from
        ' ElementPassPositions.
        Dim pointI, pointJ As PointF
        Dim elementIndex As Long
        Dim divisions, station As Integer
        Dim lengthSI As Double
        Dim labelFormat As StringFormat
        Dim momentSign, extremeCandidate, zeroPoint, xi, yi As Double
        Dim points As PointF()
        Dim valueBrush As SolidBrush
        Dim fiberSign As Double
        Dim extremeText, zeroText As String
        Dim xj, yj, lengthGiven As Double
        Dim extremeIndex As Integer
        Dim angle As Single
        Dim extremePoints() As Double
        Dim zeroIndex As Integer
        Dim fXi, fXj, fYi, fYj, density, area, angleDegrees, momentI, shearI, diagramScale As Double
        Dim stationText As String
        Dim zeroPoints() As Double
        Dim dashPen, leaderPen As Pen
        Dim nodalFont As Font
        Dim stepX, stepY As Single
        Dim dx, dy As Double
        Dim diagramPath As Drawing2D.GraphicsPath
        Dim stationValue, extremeValue As Double
        Dim height As Integer
        height = CInt(g.VisibleClipBounds.Height)

        valueBrush = New SolidBrush(AppSettings.Current2.ColorsNVM_BendingMoment)
        Dim fillBrush As New SolidBrush(AppSettings.Current2.ColorsNVM_BendingMoment)
        ' The fill alpha comes from the moment transparency setting, 2.55 × (100 − percent).
        fillBrush.Color = Color.FromArgb(CInt(2.55 * (100 - AppSettings.Current2.ColorsNVM_FillTransparencyBendingMoment)), valueBrush.Color.R, valueBrush.Color.G, valueBrush.Color.B)

        dashPen = New Pen(AppSettings.Current2.ColorsNVM_BendingMoment)
        dashPen.DashStyle = Drawing2D.DashStyle.Custom
        dashPen.DashPattern = New Single() {3, 6}

        Dim outlinePen As New Pen(AppSettings.Current2.ColorsNVM_BendingMoment)
        outlinePen.Width = 1.6

        'Leader line with a round anchor
        leaderPen = New Pen(AppSettings.Current2.ColorsNVM_BendingMoment)
        leaderPen.Width = 1
        leaderPen.EndCap = Drawing2D.LineCap.RoundAnchor

        nodalFont = New Font(ResourceStrings.Lookup(-418954743), Convert.ToSingle(AppSettings.Current2.FontSize_NVMNodalValues))
        Dim nodeI, nodeJ As Long
        Dim intermediateFont As New Font(ResourceStrings.Lookup(-418954743), Convert.ToSingle(AppSettings.Current2.FontSize_NVMIntermediateValues))

        labelFormat = New StringFormat

        ' momentSign sets which sign is printed as positive, and together with fiberSign it also
        ' decides which side the ordinates are drawn on.
        If AppSettings.Current2.DrawNVM_MomentPositiveBottomFiberTension = True Then
            momentSign = 1
        Else
            momentSign = -1
        End If
        If AppSettings.Current2.DrawNVM_ALLPositiveDirectionBottomFiber = True Then
            fiberSign = 1
        Else
            fiberSign = -1
        End If

        Dim momentIDisplay, momentJ, startMoment, loadDx, loadDy As Double
        Dim distance, projX, projY As Double
        Dim labelPoint As PointF
        Dim extremeProjX, extremeProjY, extremeDx, extremeDy As Double
        Dim lastZeroIndex As Integer
        Dim zeroProjX, zeroProjY, zeroValue As Double
        For elementIndex = 1 To CurrentModel.NumELEMENTS
            nodeI = CurrentModel.Element(elementIndex - 1).NodeI
            nodeJ = CurrentModel.Element(elementIndex - 1).NodeJ
            pointI.X = CSng(CurrentModel.Node(nodeI - 1).X.GivenValue) : pointI.Y = CSng(CurrentModel.Node(nodeI - 1).Y.GivenValue)
            pointJ.X = CSng(CurrentModel.Node(nodeJ - 1).X.GivenValue) : pointJ.Y = CSng(CurrentModel.Node(nodeJ - 1).Y.GivenValue)

            lengthSI = CurrentModel.ElementLength(elementIndex)
            CurrentModel.ElementLengthDisplay(elementIndex)
            lengthGiven = CurrentModel.ElementLengthRaw(elementIndex)
            CurrentModel.Material(CInt(CurrentModel.Element(elementIndex - 1).Material - 1)).E.ValueInUnits(QuantityKind.Tensile_Stiffness_ElasticModulus, CurrentModel.Units)
            density = CurrentModel.Material(CInt(CurrentModel.Element(elementIndex - 1).Material - 1)).d.ValueInUnits(QuantityKind.MassDensity, CurrentModel.Units)
            area = CurrentModel.Section(CInt(CurrentModel.Element(elementIndex - 1).Section - 1)).Area.ValueInUnits(QuantityKind.SectionArea, CurrentModel.Units)

            Dim startValuePoint, startOffset, endOffset, stationOffset As PointF
            Dim extremeDistance As Double
            Dim extremeOffset, extremeLabelPoint As PointF
            Dim zeroDistance As Double
            Dim zeroLabelPoint As PointF
            Dim direction As New Geometry2.Vector2(pointJ.X - pointI.X, pointJ.Y - pointI.Y)
            angle = CSng(direction.Angle())
            angleDegrees = NumericMath.RadiansToDegrees(angle)

            ' Columns 2 and 5 are the end moments and columns 1 and 4 the end shears. The station
            ' formula takes the end-I moment and shear.
            momentI = CurrentModel.RESULTSElementLocalForcesMAT.Item(CInt(elementIndex - 1), 2) 'Mi
            Dim momentJRaw As Double = CurrentModel.RESULTSElementLocalForcesMAT.Item(CInt(elementIndex - 1), 5) 'Mj
            momentIDisplay = UnitConversion.ConvertToBase(momentI, QuantityKind.Reactive_Moments_MR, CurrentModel.Units)
            momentJ = UnitConversion.ConvertToBase(momentJRaw, QuantityKind.Reactive_Moments_MR, CurrentModel.Units)
            shearI = CurrentModel.RESULTSElementLocalForcesMAT.Item(CInt(elementIndex - 1), 1) 'Vi
            Dim shearJRaw As Double = CurrentModel.RESULTSElementLocalForcesMAT.Item(CInt(elementIndex - 1), 4) 'Vj
            UnitConversion.ConvertToBase(shearI, QuantityKind.Reactive_Forces_FR, CurrentModel.Units)
            UnitConversion.ConvertToBase(shearJRaw, QuantityKind.Reactive_Forces_FR, CurrentModel.Units)
            startMoment = -momentIDisplay

            xi = GraphDrawing.ToAxisLong(CurrentModel.Node(CInt(CurrentModel.Element(elementIndex - 1).NodeI - 1)).X.GivenValue, state.View)
            yi = GraphDrawing.ToAxisLongWithOffset(CurrentModel.Node(CInt(CurrentModel.Element(elementIndex - 1).NodeI - 1)).Y.GivenValue, state.View, height)
            xj = GraphDrawing.ToAxisLong(CurrentModel.Node(CInt(CurrentModel.Element(elementIndex - 1).NodeJ - 1)).X.GivenValue, state.View)
            yj = GraphDrawing.ToAxisLongWithOffset(CurrentModel.Node(CInt(CurrentModel.Element(elementIndex - 1).NodeJ - 1)).Y.GivenValue, state.View, height)

            fXi = CurrentModel.ElementalLoad(CInt(elementIndex - 1)).fXi.ValueInUnits(QuantityKind.Tensile_LoadFXi, CurrentModel.Units) + density * area * CurrentModel.AccelerationX.ValueInUnits(QuantityKind.ACCELERATION, CurrentModel.Units)
            fXj = CurrentModel.ElementalLoad(CInt(elementIndex - 1)).fXj.ValueInUnits(QuantityKind.Tensile_LoadFXi, CurrentModel.Units) + density * area * CurrentModel.AccelerationX.ValueInUnits(QuantityKind.ACCELERATION, CurrentModel.Units)
            fYi = CurrentModel.ElementalLoad(CInt(elementIndex - 1)).fYi.ValueInUnits(QuantityKind.Tensile_LoadFXi, CurrentModel.Units) + density * area * CurrentModel.AccelerationY.ValueInUnits(QuantityKind.ACCELERATION, CurrentModel.Units)
            fYj = CurrentModel.ElementalLoad(CInt(elementIndex - 1)).fYj.ValueInUnits(QuantityKind.Tensile_LoadFXi, CurrentModel.Units) + density * area * CurrentModel.AccelerationY.ValueInUnits(QuantityKind.ACCELERATION, CurrentModel.Units)

            ' The station count is worked out as in the other diagrams: 12 px per station, rounded
            ' with RoundToMultiple to 4 and kept within 8 to 32.
            divisions = CInt(Int(CSng(Math.Sqrt((xi - xj) ^ 2 + (yi - yj) ^ 2)) / 12))
            divisions = CInt(NumericMath.RoundToMultiple(divisions, 4))
            If divisions < 8 Then divisions = 8
            If divisions > 32 Then divisions = 32

            stepX = CSng((xj - xi) / divisions)
            stepY = CSng((yj - yi) / divisions)

            ' Pixels per moment unit: the view scale times MomentScale.
            diagramScale = state.View.Scale * state.Scales.MomentScale
            startValuePoint = New PointF(0, CSng(diagramScale * startMoment * momentSign * fiberSign))
            Dim endValuePoint As New PointF(0, CSng(diagramScale * momentJ * momentSign * fiberSign))
            startOffset = CType(MathGeometry.Rotate(CType(startValuePoint, TwoDPoint), -angle), PointF)
            endOffset = CType(MathGeometry.Rotate(CType(endValuePoint, TwoDPoint), -angle), PointF)

            ReDim points(divisions + 2)
            points(0).X = CSng(xi)
            points(0).Y = CSng(yi)
            points(divisions + 2).X = CSng(xj)
            points(divisions + 2).Y = CSng(yj)

            labelFormat.Alignment = StringAlignment.Center

            dx = CurrentModel.Node(CInt(CurrentModel.Element(CInt(elementIndex - 1)).NodeJ - 1)).X.GivenValue - CurrentModel.Node(CInt(CurrentModel.Element(CInt(elementIndex - 1)).NodeI - 1)).X.GivenValue
            dy = CurrentModel.Node(CInt(CurrentModel.Element(CInt(elementIndex - 1)).NodeJ - 1)).Y.GivenValue - CurrentModel.Node(CInt(CurrentModel.Element(CInt(elementIndex - 1)).NodeI - 1)).Y.GivenValue

            loadDx = dx / lengthGiven * lengthSI
            loadDy = dy / lengthGiven * lengthSI

            For station = 0 To divisions
                distance = station / divisions * lengthSI
                projX = station / divisions * loadDx
                projY = station / divisions * loadDy

                Dim basePoint As New PointF(CSng(xi + station * stepX), CSng(yi + station * stepY))
                ' The station value comes from BeamFormulas.EndDeflection with the end-I moment
                ' and shear, the loads and the station, converted as a moment.
                stationValue = UnitConversion.ConvertToBase(BeamFormulas.EndDeflection(momentI, shearI, fXi, fXj, fYi, fYj, projX, projY, lengthSI, distance), QuantityKind.Reactive_Moments_MR, CurrentModel.Units)
                stationOffset = CType(MathGeometry.Rotate(CType(New PointF(0, CSng(-diagramScale * stationValue * momentSign * fiberSign)), TwoDPoint), -angle), PointF)
                points(station + 1).X = basePoint.X + stationOffset.X
                points(station + 1).Y = basePoint.Y + stationOffset.Y

                labelPoint = New PointF(basePoint.X + stationOffset.X, basePoint.Y + stationOffset.Y)
                ' The printed value is −value × momentSign, and the label side follows value ×
                ' momentSign × fiberSign.
                stationText = NumericMath.FormatFixedDecimals(-stationValue * momentSign, CurrentModel.Decimals.Moment)
                If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then stationText = stationText & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Moment)
                If stationValue * momentSign * fiberSign >= 0 Then labelFormat.LineAlignment = StringAlignment.Far Else labelFormat.LineAlignment = StringAlignment.Near

                If station = 0 OrElse station = divisions Then
                    If AppSettings.Current2.DrawNVM_ShowNodalValues = True Then
                        GraphDrawing.DrawRotatedTextAt(g, nodalFont, valueBrush, labelPoint.X, labelPoint.Y, stationText, CSng(angleDegrees), labelPoint, labelFormat, 0, 0)
                    End If
                End If
                If station Mod 2 = 0 AndAlso AppSettings.Current2.DrawNVM_ShowIntermediateLines = True Then
                    GraphDrawing.DrawSegmentOffset(g, dashPen, CInt(basePoint.X), CInt(basePoint.Y), CInt(stationOffset.X), CInt(stationOffset.Y))
                End If
                If station Mod 4 = 0 AndAlso station <> 0 AndAlso station <> divisions AndAlso AppSettings.Current2.DrawNVM_ShowIntermediateValues = True Then
                    GraphDrawing.DrawRotatedTextAt(g, intermediateFont, valueBrush, labelPoint.X, labelPoint.Y, stationText, CSng(angleDegrees), labelPoint, labelFormat, 0, 0)
                End If
            Next station

            'Bending moment extreme values, at the shear force zero points
            If AppSettings.Current2.DrawNVM_ShowMinMaxValues = True Then
                ' Extremes are looked for only when the element has distributed load; without any,
                ' no interior extreme label is drawn.
                If fXi <> 0 OrElse fXj <> 0 OrElse fYi <> 0 OrElse fYj <> 0 Then
                    ReDim extremePoints(1)
                    ' There are two candidate positions: NaN means none, the second is skipped
                    ' when it equals the first, and positions at the ends are excluded.
                    extremePoints = CurrentModel.ElementMomentZeroes(elementIndex)
                    For extremeIndex = 0 To 1
                        If Not Double.IsNaN(extremePoints(extremeIndex)) AndAlso Not (extremeIndex = 1 And extremePoints(1) = extremePoints(0)) Then
                            extremeCandidate = extremePoints(extremeIndex)
                            extremeDistance = UnitConversion.ConvertToBase(extremeCandidate, QuantityKind.dDistance_Locations_x, CurrentModel.Units)
                            If extremeCandidate <> 0 AndAlso extremeCandidate <> lengthSI Then
                                extremeProjX = extremeCandidate * dx / lengthGiven
                                extremeProjY = extremeCandidate * dy / lengthGiven
                                extremeDx = extremeCandidate * (xj - xi) / lengthSI
                                extremeDy = extremeCandidate * (yj - yi) / lengthSI
                                ' The value at each candidate is recomputed with the station
                                ' formula, and the leader and label are drawn as for the axial
                                ' extreme.
                                extremeValue = UnitConversion.ConvertToBase(BeamFormulas.EndDeflection(momentI, shearI, fXi, fXj, fYi, fYj, extremeProjX, extremeProjY, lengthSI, extremeCandidate), QuantityKind.Reactive_Moments_MR, CurrentModel.Units)
                                If extremeValue * momentSign * fiberSign >= 0 Then labelFormat.LineAlignment = StringAlignment.Far Else labelFormat.LineAlignment = StringAlignment.Near
                                Dim extremeBase As New PointF(CSng(xi + extremeDx), CSng(yi + extremeDy))
                                extremeOffset = CType(MathGeometry.Rotate(CType(New PointF(0, CSng(-diagramScale * extremeValue * momentSign * fiberSign)), TwoDPoint), -angle), PointF)
                                If extremeCandidate <> 0 AndAlso extremeCandidate <> lengthSI Then
                                    GraphDrawing.DrawSegmentOffset(g, leaderPen, CInt(extremeBase.X), CInt(extremeBase.Y), CInt(extremeOffset.X), CInt(extremeOffset.Y))
                                    extremeLabelPoint = New PointF(extremeBase.X + extremeOffset.X, extremeBase.Y + extremeOffset.Y)
                                    extremeText = NumericMath.FormatFixedDecimals(-extremeValue * momentSign, CurrentModel.Decimals.Moment)
                                    If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then extremeText = extremeText & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Moment)
                                    extremeText = extremeText & ResourceStrings.Lookup(-418952085) & NumericMath.FormatFixedDecimals(CDbl(extremeDistance.ToString), CurrentModel.Decimals.Length1)
                                    If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then extremeText = extremeText & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Length1)
                                    GraphDrawing.DrawRotatedTextAt(g, nodalFont, valueBrush, extremeLabelPoint.X, extremeLabelPoint.Y, extremeText, CSng(angleDegrees), extremeLabelPoint, labelFormat, 0, 0)
                                End If
                            End If
                        End If
                    Next extremeIndex
                End If
            End If

            'Bending moment zero points
            If AppSettings.Current2.DrawNVM_ShowZeroValues = True Then
                zeroPoints = CurrentModel.ElementPassPositions(elementIndex)
                ' ElementPassPositions may return Nothing or any number of entries. Nothing shows no
                ' zeros.
                If zeroPoints IsNot Nothing Then
                    ' Each non-NaN position away from the ends gets a label at the member, with
                    ' its value and its distance from I. Unlike the other diagrams, this loop
                    ' takes as many positions as the array holds.
                    lastZeroIndex = zeroPoints.Length - 1
                    For zeroIndex = 0 To lastZeroIndex
                        If Not Double.IsNaN(zeroPoints(zeroIndex)) Then
                            zeroPoint = zeroPoints(zeroIndex)
                            zeroDistance = UnitConversion.ConvertToBase(zeroPoint, QuantityKind.dDistance_Locations_x, CurrentModel.Units)
                            If zeroPoint <> 0 AndAlso zeroPoint <> lengthSI Then
                                zeroProjX = zeroPoint * dx / lengthGiven
                                zeroProjY = zeroPoint * dy / lengthGiven
                                stepX = CSng(zeroPoint / lengthSI * (xj - xi))
                                stepY = CSng(zeroPoint / lengthSI * (yj - yi))
                                zeroValue = UnitConversion.ConvertToBase(BeamFormulas.EndDeflection(momentI, shearI, fXi, fXj, fYi, fYj, zeroProjX, zeroProjY, lengthSI, zeroPoint), QuantityKind.Reactive_Moments_MR, CurrentModel.Units)
                                labelFormat.LineAlignment = StringAlignment.Far
                                Dim zeroBase As New PointF(CSng(xi + stepX), CSng(yi + stepY))
                                If zeroPoint <> 0 AndAlso zeroPoint <> lengthSI Then
                                    zeroLabelPoint = New PointF(zeroBase.X, zeroBase.Y)
                                    zeroText = NumericMath.FormatFixedDecimals(-zeroValue * momentSign, CurrentModel.Decimals.Moment)
                                    If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then zeroText = zeroText & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Moment)
                                    zeroText = zeroText & ResourceStrings.Lookup(-418952085) & NumericMath.FormatFixedDecimals(CDbl(zeroDistance.ToString), CurrentModel.Decimals.Length1)
                                    If AppSettings.Current2.DrawModel_ShowUnitsOnDrawing = True Then zeroText = zeroText & AlphabetLabel.GetUnitLabel(CurrentModel.Units.Length1)
                                    GraphDrawing.DrawRotatedTextAt(g, nodalFont, valueBrush, zeroLabelPoint.X, zeroLabelPoint.Y, zeroText, CSng(angleDegrees), zeroLabelPoint, labelFormat, 0, 0)
                                End If
                            End If
                        End If
                    Next zeroIndex
                End If
            End If

            ' The filled shape closes along the member, while the outline is drawn without that
            ' closing segment.
            diagramPath = New Drawing2D.GraphicsPath(Drawing2D.FillMode.Alternate)
            diagramPath.AddLines(points)
            diagramPath.CloseFigure()
            If AppSettings.Current2.DrawNVM_ShowFill = True Then g.FillPath(fillBrush, diagramPath)

            g.DrawLines(outlinePen, points)

            labelFormat.LineAlignment = StringAlignment.Far
            labelFormat.Alignment = StringAlignment.Center
        Next elementIndex
    End Sub

    ''' <summary>
    ''' Draws one frame: the title, then the layers for the kind in back-to-front order, each
    ''' painting over the ones before. Result diagrams come before the members, so the member lines
    ''' lie over the fill. In the deflection view the members and nodes are drawn 65% transparent
    ''' (alpha 89) over the deformed shape.
    ''' </summary>
    Public Sub DrawModelLayers(ByVal g As Graphics, ByVal state As AppState.DiagramState, ByVal kind As AppState.ResultKind2) 'Drawing a result - main
        DrawTitle(g, state, kind)
        Select Case kind
            Case AppState.ResultKind2.Model
                ' The grid and axes are drawn only in the Model view.
                DrawGrid(g, state)
                DrawAxes(g, state)
                DrawFrameIcon(g, state)
                DrawElements(g, state, 0)
                DrawElementalLoads(g, state)
                DrawNodalLoads(g, state, kind)
                DrawNodes(g, state, 0, True)
                DrawAcceleration(g, state)
            Case AppState.ResultKind2.AxialForce
                ' The clamp works on the state passed to this routine, so the result layers below
                ' use the clamped scales.
                ClampViewScale(state)
                DrawFrameIcon(g, state)
                DrawAxialForceDiagram(g, state)
                DrawElements(g, state, 0)
            Case AppState.ResultKind2.ShearForce
                ClampViewScale(state)
                DrawFrameIcon(g, state)
                DrawShearForceDiagram(g, state)
                DrawElements(g, state, 0)
            Case AppState.ResultKind2.BendingMoment
                ClampViewScale(state)
                DrawFrameIcon(g, state)
                DrawBendingMomentDiagram(g, state)
                DrawElements(g, state, 0)
            Case AppState.ResultKind2.Deflection
                ClampViewScale(state)
                DrawFrameIcon(g, state)
                DrawDeformedModel(g, state) 'Deflected shape
                DrawElements(g, state, 65)
                DrawNodes(g, state, 65, True)
            Case AppState.ResultKind2.SupportReactions
                DrawFrameIcon(g, state)
                DrawElements(g, state, 0)
                DrawElementalLoads(g, state)
                DrawNodalLoads(g, state, kind)
                ' In the reaction view the nodes are drawn 65% transparent, and the reactions are
                ' drawn last, on top of every other layer.
                DrawNodes(g, state, 65, True)
                DrawAcceleration(g, state)
                DrawSupportReactions(g, state)
        End Select
    End Sub

    ''' <summary>
    ''' Moves the view to the fitted view from GetInitialView, either at once or over eight frames.
    ''' View scale, offsets and SymbolSize are applied in both modes. Only the diagram scale of the
    ''' current kind changes; the others keep their values. The status bar is refreshed when asked.
    ''' </summary>
    Public Sub AnimateView(ByVal picture As PictureBox, ByRef state As AppState.DiagramState, ByVal animate As Boolean, ByVal refreshStatus As Boolean, ByVal kind As AppState.ResultKind2)
        Dim target As AppState.DiagramState
        ' The target is computed once from the starting state, and the frames only interpolate
        ' toward it.
        target = GetInitialView(picture, state, kind)
        If animate = True Then
            Dim fraction As Double
            Dim stepIndex As Integer
            Dim startScale, startOffsetX, startOffsetY, startSymbolSize, startAxialScale, startShearScale, startMomentScale, startDeflectionScale As Double
            startScale = state.View.Scale
            startOffsetX = state.View.OffsetX
            startOffsetY = state.View.OffsetY
            startSymbolSize = state.Scales.SymbolSize
            startAxialScale = state.Scales.AxialScale
            startShearScale = state.Scales.ShearScale
            startMomentScale = state.Scales.MomentScale
            startDeflectionScale = state.Scales.DeflectionScale
            For stepIndex = 1 To 8
                ' Linear interpolation from the start values: with a start scale of 10 and a
                ' target of 26, frame 1 uses 12 and frame 8 reaches 26 exactly.
                fraction = stepIndex / 8
                state.View.Scale = startScale + (target.View.Scale - startScale) * fraction
                ' The offsets are rounded to whole pixels on every frame.
                state.View.OffsetX = CInt(startOffsetX + (target.View.OffsetX - startOffsetX) * fraction)
                state.View.OffsetY = CInt(startOffsetY + (target.View.OffsetY - startOffsetY) * fraction)
                state.Scales.SymbolSize = startSymbolSize + (target.Scales.SymbolSize - startSymbolSize) * fraction
                Select Case kind
                    Case AppState.ResultKind2.AxialForce
                        state.Scales.AxialScale = startAxialScale + (target.Scales.AxialScale - startAxialScale) * fraction
                    Case AppState.ResultKind2.ShearForce
                        state.Scales.ShearScale = startShearScale + (target.Scales.ShearScale - startShearScale) * fraction
                    Case AppState.ResultKind2.BendingMoment
                        state.Scales.MomentScale = startMomentScale + (target.Scales.MomentScale - startMomentScale) * fraction
                    Case AppState.ResultKind2.Deflection
                        state.Scales.DeflectionScale = startDeflectionScale + (target.Scales.DeflectionScale - startDeflectionScale) * fraction
                End Select
                ' Each frame is drawn and copied to the control before the next step.
                RenderToPictureBox(picture, state, kind)
            Next stepIndex
        Else
            ' Without animation the target values are copied in one step. As in the animated
            ' branch, only the current kind's diagram scale is taken.
            state.View.Scale = target.View.Scale
            state.View.OffsetX = target.View.OffsetX
            state.View.OffsetY = target.View.OffsetY
            state.Scales.SymbolSize = target.Scales.SymbolSize
            Select Case kind
                Case AppState.ResultKind2.AxialForce
                    state.Scales.AxialScale = target.Scales.AxialScale
                Case AppState.ResultKind2.ShearForce
                    state.Scales.ShearScale = target.Scales.ShearScale
                Case AppState.ResultKind2.BendingMoment
                    state.Scales.MomentScale = target.Scales.MomentScale
                Case AppState.ResultKind2.Deflection
                    state.Scales.DeflectionScale = target.Scales.DeflectionScale
            End Select
            RenderToPictureBox(picture, state, kind)
        End If
        If refreshStatus = True Then
            My.Forms.FrmMain.SetStatusBarItems()
        End If
    End Sub

    ''' <summary>
    ''' Fits the view to the box spanned by two model points, at once or over eight frames. When
    ''' withMargin is True a margin of a tenth of the control's diagonal is used, and the same flag
    ''' decides whether the symbol and diagram scales are recomputed. All four diagram scales are
    ''' interpolated, and the status bar is refreshed at the end.
    ''' </summary>
    Public Sub FitViewToPoints(ByVal picture As PictureBox, ByRef state As AppState.DiagramState, ByVal firstPoint As TwoDPoint, ByVal secondPoint As TwoDPoint, ByVal kind As AppState.ResultKind2, ByVal withMargin As Boolean, ByVal animate As Boolean)
        Dim pictureWidth, pictureHeight As Double
        Dim diagonal As Double
        Dim fraction As Double
        Dim stepIndex As Integer
        Dim margin As Double
        Dim startScale, startOffsetX, startOffsetY, startSymbolSize, startAxialScale, startShearScale, startMomentScale, startDeflectionScale As Double
        Dim targetScale, targetOffsetX, targetOffsetY, targetSymbolSize, targetAxialScale, targetShearScale, targetMomentScale, targetDeflectionScale As Double
        Dim target As AppState.DiagramState

        pictureWidth = picture.Width
        pictureHeight = picture.Height
        diagonal = Math.Sqrt(pictureWidth ^ 2 + pictureHeight ^ 2)
        ' For an 800 × 600 control the diagonal is 1000 px, so the margin is 100 px.
        If withMargin = True Then margin = diagonal / 10 Else margin = 0
        startScale = state.View.Scale
        startOffsetX = state.View.OffsetX
        startOffsetY = state.View.OffsetY
        startSymbolSize = state.Scales.SymbolSize
        startAxialScale = state.Scales.AxialScale
        startShearScale = state.Scales.ShearScale
        startMomentScale = state.Scales.MomentScale
        startDeflectionScale = state.Scales.DeflectionScale
        ' withMargin is passed as computeScales, so a fit without a margin keeps the current
        ' symbol and diagram scales.
        target = ComputeViewFromBounds(picture, firstPoint, secondPoint, CInt(margin), state, withMargin, kind)
        targetScale = target.View.Scale
        targetOffsetX = target.View.OffsetX
        targetOffsetY = target.View.OffsetY
        targetSymbolSize = target.Scales.SymbolSize
        targetAxialScale = target.Scales.AxialScale
        targetShearScale = target.Scales.ShearScale
        targetMomentScale = target.Scales.MomentScale
        targetDeflectionScale = target.Scales.DeflectionScale

        If animate = False Then
            state.View.Scale = targetScale
            ' The offsets are stored as whole pixels.
            state.View.OffsetX = CInt(targetOffsetX)
            state.View.OffsetY = CInt(targetOffsetY)
            state.Scales.SymbolSize = targetSymbolSize
            state.Scales.AxialScale = targetAxialScale
            state.Scales.ShearScale = targetShearScale
            state.Scales.MomentScale = targetMomentScale
            state.Scales.DeflectionScale = targetDeflectionScale
            RenderToPictureBox(picture, state, kind)
        Else
            ' Eight frames, as in AnimateView, with all four diagram scales interpolated together.
            For stepIndex = 1 To 8
                fraction = stepIndex / 8
                state.View.Scale = startScale + (targetScale - startScale) * fraction
                state.View.OffsetX = CInt(startOffsetX + (targetOffsetX - startOffsetX) * fraction)
                state.View.OffsetY = CInt(startOffsetY + (targetOffsetY - startOffsetY) * fraction)
                state.Scales.SymbolSize = startSymbolSize + (targetSymbolSize - startSymbolSize) * fraction
                state.Scales.AxialScale = startAxialScale + (targetAxialScale - startAxialScale) * fraction
                state.Scales.ShearScale = startShearScale + (targetShearScale - startShearScale) * fraction
                state.Scales.MomentScale = startMomentScale + (targetMomentScale - startMomentScale) * fraction
                state.Scales.DeflectionScale = startDeflectionScale + (targetDeflectionScale - startDeflectionScale) * fraction
                RenderToPictureBox(picture, state, kind)
            Next stepIndex
        End If
        My.Forms.FrmMain.SetStatusBarItems()
    End Sub

    'View that shows the whole model
    Public Function GetInitialView(ByVal picture As PictureBox, ByVal state As AppState.DiagramState, ByVal kind As AppState.ResultKind2) As AppState.DiagramState
        ' Returns a view that shows the whole model and leaves state unchanged. The margin is 20%
        ' of the smaller control side, so 800 × 600 gives 120 px. With zero or one node the
        ' current scale is kept. Two or more nodes go through ComputeViewFromBounds with scale
        ' computation on.
        Dim view As AppState.DiagramState
        Dim pictureWidth, pictureHeight As Double
        Dim nodeCount As Long
        Dim margin As Double
        pictureWidth = picture.Width
        pictureHeight = picture.Height

        margin = Math.Min(pictureWidth, pictureHeight) * 0.2

        nodeCount = CurrentModel.NodeCount()
        ' With no nodes there is nothing to fit, so the scale is kept and fixed offsets are used.
        ' The symbol and diagram scales are kept too.
        view.Scales = state.Scales
        If nodeCount = 0 Then
            view.View.Scale = state.View.Scale
            view.View.OffsetX = -100
            view.View.OffsetY = 100
        ElseIf nodeCount = 1 Then
            ' One node keeps the scale. The offsets are its scaled coordinates shifted by half the
            ' control width and height, with y measured from the bottom, the same pattern
            ' ComputeViewFromBounds uses to centre a span.
            view.View.Scale = state.View.Scale
            view.View.OffsetX = CInt(GraphDrawing.ToAxisScaled(CurrentModel.Node(0).X.GivenValue, state.View) - pictureWidth / 2)
            view.View.OffsetY = CInt(pictureHeight - GraphDrawing.ToAxisScaled(CurrentModel.Node(0).Y.GivenValue, state.View) - pictureHeight / 2)
        ElseIf nodeCount >= 2 Then
            Dim bounds() As TwoDPoint
            Dim lowerCorner As TwoDPoint
            Dim upperCorner As TwoDPoint
            ' The first two entries of BoundingBoxCorners are the corners passed to the fit.
            bounds = CurrentModel.BoundingBoxCorners()
            lowerCorner = bounds(0)
            upperCorner = bounds(1)
            ' The fitted view, including its scales, replaces the copy made above.
            view = ComputeViewFromBounds(picture, lowerCorner, upperCorner, CInt(margin), state, True, kind)
        End If
        Return view
    End Function

    ''' <summary>
    ''' Computes a view that fits the box spanned by two model points inside the control minus a
    ''' margin, starting from a copy of state. The axis that needs the smaller scale gets the
    ''' margin, and the other axis is centred. With computeScales on, the symbol size or the diagram
    ''' scale for kind is set so the largest value spans margin − 20 pixels, or 30 px for
    ''' deflection. The result is clamped before returning.
    ''' </summary>
    Public Function ComputeViewFromBounds(ByVal picture As PictureBox, ByVal firstPoint As TwoDPoint, ByVal secondPoint As TwoDPoint, ByVal margin As Integer, ByVal state As AppState.DiagramState, ByVal computeScales As Boolean, ByVal kind As AppState.ResultKind2) As AppState.DiagramState
        Dim view As AppState.DiagramState
        Dim scaleX, scaleY, maxAxial, maxShear, maxMoment, maxDeflection As Double
        view.View.Scale = state.View.Scale
        view.View.OffsetX = state.View.OffsetX
        view.View.OffsetY = state.View.OffsetY
        view.Scales.SymbolSize = state.Scales.SymbolSize
        view.Scales.AxialScale = state.Scales.AxialScale
        view.Scales.ShearScale = state.Scales.ShearScale
        view.Scales.MomentScale = state.Scales.MomentScale
        view.Scales.DeflectionScale = state.Scales.DeflectionScale
        Dim minPoint, maxPoint As TwoDPoint
        ' The corners may be given in any order; the minimum and maximum are taken per axis.
        minPoint.X = Math.Min(firstPoint.X, secondPoint.X)
        minPoint.Y = Math.Min(firstPoint.Y, secondPoint.Y)
        maxPoint.X = Math.Max(firstPoint.X, secondPoint.X)
        maxPoint.Y = Math.Max(firstPoint.Y, secondPoint.Y)
        Dim available As Double
        Dim availableWidth As Integer
        Dim availableHeight As Integer
        ' When both corners are equal, neither scale can be computed, so the copy of state is
        ' returned instead of a fit.
        If minPoint.X = maxPoint.X AndAlso minPoint.Y = maxPoint.Y Then
            Return view
        End If
        If maxPoint.X - minPoint.X <> 0 Then
            ' A control narrower than twice the margin uses its full width, and the same holds for
            ' height.
            If picture.Width > 2 * margin Then
                availableWidth = picture.Width - 2 * margin
            Else
                availableWidth = picture.Width
            End If
            ' Example: for an 800 × 600 control, margin 120 and a 10 × 4 model box, 560 / 10 gives
            ' scaleX 56 and 360 / 4 gives scaleY 90.
            scaleX = availableWidth / (maxPoint.X - minPoint.X)
        End If
        If maxPoint.Y - minPoint.Y <> 0 Then
            If picture.Height > 2 * margin Then
                availableHeight = picture.Height - 2 * margin
            Else
                availableHeight = picture.Height
            End If
            scaleY = availableHeight / (maxPoint.Y - minPoint.Y)
        End If
        ' The smaller positive scale wins, so the box fits both ways; in the example scaleX 56 is
        ' chosen. A flat box (equal y) leaves scaleY at 0 and takes the X branch. A box with equal
        ' x leaves scaleX at 0, fails the first test and takes the Y branch.
        If maxPoint.Y = minPoint.Y OrElse (scaleX <= scaleY AndAlso scaleX > 0) Then
            view.View.Scale = scaleX
            ' The chosen axis places the box's minimum at the margin. The other axis centres the
            ' scaled extent in the control, with y measured from the bottom edge.
            view.View.OffsetX = CInt(GraphDrawing.ToAxisScaled(minPoint.X, view.View) - margin)
            view.View.OffsetY = CInt(picture.Height - GraphDrawing.ToAxisScaled(maxPoint.Y, view.View) - (picture.Height - GraphDrawing.ToAxisScaled(maxPoint.Y - minPoint.Y, view.View)) / 2)
        ElseIf maxPoint.X = minPoint.X OrElse (scaleX > scaleY AndAlso scaleY > 0) Then
            view.View.Scale = scaleY
            view.View.OffsetX = CInt(GraphDrawing.ToAxisScaled(minPoint.X, view.View) - (picture.Width - GraphDrawing.ToAxisScaled(maxPoint.X - minPoint.X, view.View)) / 2)
            view.View.OffsetY = CInt(picture.Height - GraphDrawing.ToAxisScaled(maxPoint.Y, view.View) - margin)
        End If
        ' Diagram ordinates for the largest value are made margin − 20 px long; with a margin of
        ' 120 that is 100 px.
        available = margin - 20
        Dim deflectionTarget As Double = 30
        If kind <> AppState.ResultKind2.Model Then
            ' Maxima are read only for result kinds. The Model kind keeps them at zero and uses
            ' SymbolSize instead.
            Dim maxima() As Double = CurrentModel.MaxForcesInUnits()
            maxAxial = maxima(0)
            maxShear = maxima(1)
            maxMoment = maxima(2)
            maxDeflection = CurrentModel.MaxDisplacementInUnits()
        End If
        If computeScales = True Then
            Select Case kind
                Case AppState.ResultKind2.Model, AppState.ResultKind2.SupportReactions
                    ' SymbolSize is a model length: 10 × DefaultSymbolSize pixels at the fitted scale.
                    view.Scales.SymbolSize = GraphDrawing.ScaleAxisValue(AppState.DefaultSymbolSize, view.View) * 10
                Case AppState.ResultKind2.AxialForce
                    If Math.Abs(maxAxial) > 0.0000000001 Then
                        ' The scale is set so that View.Scale × AxialScale × maxAxial equals
                        ' available. With available 100, Scale 56 and maxAxial 50, AxialScale =
                        ' 100 / 56 / 50, and the largest ordinate is drawn 100 px long. The 1e-10
                        ' test leaves the scale unchanged when there is no axial force; shear and
                        ' moment follow the same rule.
                        view.Scales.AxialScale = available / view.View.Scale / maxAxial
                    End If
                Case AppState.ResultKind2.ShearForce
                    If Math.Abs(maxShear) > 0.0000000001 Then
                        view.Scales.ShearScale = available / view.View.Scale / maxShear
                    End If
                Case AppState.ResultKind2.BendingMoment
                    If Math.Abs(maxMoment) > 0.0000000001 Then
                        view.Scales.MomentScale = available / view.View.Scale / maxMoment
                    End If
                Case AppState.ResultKind2.Deflection
                    If maxDeflection <> 0 Then
                        ' The largest displacement is scaled to about 30 px on screen. A zero
                        ' maximum leaves DeflectionScale as it was.
                        view.Scales.DeflectionScale = deflectionTarget / view.View.Scale / maxDeflection
                    End If
            End Select
        End If
        ' The clamp also caps the newly computed magnifications.
        ClampViewScale(view)
        Return view
    End Function

    ''' <summary>
    ''' Keeps the zoom between 5e-7 and 2e6. Once the model has been analysed, it also caps each
    ''' diagram magnification so that its largest value is at most 10000 px on screen. It works in
    ''' place on the DiagramState passed by reference.
    ''' </summary>
    Public Sub ClampViewScale(ByRef state As AppState.DiagramState)
        'Limit the view scale
        If state.View.Scale > 2000000.0 Then
            state.View.Scale = 2000000.0
        ElseIf state.View.Scale < 0.0000005 Then
            state.View.Scale = 0.0000005
        End If
        'Limit the diagram magnifications
        If CurrentModel.Analyzed = True Then
            ' Without analysis results the diagram scales are left as they are, and only the zoom
            ' is limited.
            Dim maxima() As Double
            maxima = CurrentModel.MaxForcesInUnits()
            Dim maxDeflection As Double
            maxDeflection = CurrentModel.MaxDisplacementInUnits()
            ' Example: Scale 2, AxialScale 100 and a maximum axial force of 80 give 16000 px, over
            ' the limit. AxialScale becomes 10000 / 80 / 2 = 62.5, and the ordinate is then
            ' exactly 10000 px.
            If state.View.Scale * state.Scales.AxialScale * maxima(0) > 10000.0 Then state.Scales.AxialScale = 10000.0 / maxima(0) / state.View.Scale
            If state.View.Scale * state.Scales.ShearScale * maxima(1) > 10000.0 Then state.Scales.ShearScale = 10000.0 / maxima(1) / state.View.Scale
            If state.View.Scale * state.Scales.MomentScale * maxima(2) > 10000.0 Then state.Scales.MomentScale = 10000.0 / maxima(2) / state.View.Scale
            If state.View.Scale * state.Scales.DeflectionScale * maxDeflection > 10000.0 Then state.Scales.DeflectionScale = 10000.0 / maxDeflection / state.View.Scale
        End If
    End Sub
End Module
