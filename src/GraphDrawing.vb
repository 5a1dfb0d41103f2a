' Converts between axis values and pixel positions on a GDI+ canvas, and draws lines, circles,
' markers, arcs, rotated text and triangle markers at those positions, along with a few color and
' alignment helpers. A horizontal pixel is the value times Scale minus OffsetX. A vertical pixel
' is measured up from the bottom: the visible clip height minus the value times Scale minus
' OffsetY, so larger values appear higher. Each routine that takes axis values reads
' VisibleClipBounds.Height at draw time, so its output depends on the clip in force. The rotating
' routines replace the canvas Transform with their own matrix, and leave the canvas with an
' identity transform afterwards instead of the one it had before.
Imports System.Drawing.Drawing2D
Imports PelsaNex.MathGeometry

Friend Module GraphDrawing
    ''' <summary>
    ''' Maps an axis value to a horizontal pixel: with Scale 10 and OffsetX 5, the value 2 gives 15.
    ''' CLng rounds ties to even.
    ''' </summary>
    Public Function ToAxisLong(ByVal a As Double, ByVal b As AppState.Axis) As Long
        Return CLng(a * b.Scale - b.OffsetX)
    End Function

    ''' <summary>
    ''' Vertical counterpart, flipped so that values grow upward: PixelDim 400, Scale 10, OffsetY 20
    ''' and value 3 give 400 - 30 - 20 = 350.
    ''' </summary>
    Public Function ToAxisLongWithOffset(ByVal a As Double, ByVal b As AppState.Axis, ByVal PixelDim As Integer) As Long
        Return CLng(PixelDim - a * b.Scale - b.OffsetY)
    End Function

    ''' <summary>
    ''' Inverse of ToAxisLong: pixel 15 with Scale 10 and OffsetX 5 returns 2.
    ''' </summary>
    Public Function ToAxisValue(ByVal a As Integer, ByVal b As AppState.Axis) As Double
        Return ((a + b.OffsetX) / b.Scale)
    End Function

    ''' <summary>
    ''' Inverse of ToAxisLongWithOffset: pixel row 350 with DimY 400, OffsetY 20 and Scale 10
    ''' returns 3.
    ''' </summary>
    Public Function ToAxisValueWithOffset(ByVal a As Integer, ByVal b As AppState.Axis, ByVal DimY As Integer) As Double
        Return ((DimY - a - b.OffsetY) / b.Scale)
    End Function

    ''' <summary>
    ''' Scales a length with no offset, for widths and diameters rather than positions.
    ''' </summary>
    Public Function ToAxisScaled(ByVal a As Double, ByVal b As AppState.Axis) As Long
        Return CLng(a * b.Scale)
    End Function

    ''' <summary>
    ''' Converts a pixel length back to axis units, again with no offset.
    ''' </summary>
    Public Function ScaleAxisValue(ByVal a As Integer, ByVal b As AppState.Axis) As Double
        Return a / b.Scale
    End Function

    ''' <summary>
    ''' Both endpoints are in axis units, and the vertical mapping uses the current visible clip
    ''' height.
    ''' </summary>
    Public Sub DrawAxisSegment(ByVal canvas As Graphics, ByVal Vision As AppState.Axis, ByVal cPen As Pen,
                     ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double)
        canvas.DrawLine(cPen, CSng(ToAxisLong(x1, Vision)),
                        CSng(ToAxisLongWithOffset(y1, Vision, CInt(canvas.VisibleClipBounds.Height))),
                        CSng(ToAxisLong(x2, Vision)),
                        CSng(ToAxisLongWithOffset(y2, Vision, CInt(canvas.VisibleClipBounds.Height))))
    End Sub

    ''' <summary>
    ''' The second endpoint is a displacement (w1, h1) in axis units, added before mapping so that
    ''' it scales with the plot.
    ''' </summary>
    Public Sub DrawAxisSegmentOffset(ByVal canvas As Graphics, ByVal Vision As AppState.Axis, ByVal cPen As Pen,
                     ByVal x1 As Double, ByVal y1 As Double, ByVal w1 As Double, ByVal h1 As Double)
        canvas.DrawLine(cPen, CSng(ToAxisLong(x1, Vision)),
                        CSng(ToAxisLongWithOffset(y1, Vision, CInt(canvas.VisibleClipBounds.Height))),
                        CSng(ToAxisLong(x1 + w1, Vision)),
                        CSng(ToAxisLongWithOffset(y1 + h1, Vision, CInt(canvas.VisibleClipBounds.Height))))
    End Sub

    ''' <summary>
    ''' The tick is anchored at an axis point, but dx and dy are in pixels, so it keeps its screen
    ''' size under zoom; a positive dy points down on screen.
    ''' </summary>
    Public Sub DrawAxisTick(ByVal canvas As Graphics, ByVal Vision As AppState.Axis, ByVal cPen As Pen,
                         ByVal xReal As Double, ByVal yReal As Double, ByVal dx As Integer, ByVal dy As Integer)
        Dim x1 As Integer = CInt(ToAxisLong(xReal, Vision))
        Dim y1 As Integer = CInt(ToAxisLongWithOffset(yReal, Vision, CInt(canvas.VisibleClipBounds.Height)))
        canvas.DrawLine(cPen, x1, y1, x1 + dx, y1 + dy)
    End Sub

    ''' <summary>
    ''' Pixel-space line with no axis conversion; DrawTriangleMarker uses it for the marker shaft.
    ''' </summary>
    Public Sub DrawSegment(ByVal canvas As Graphics, ByVal pen As Pen, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
        canvas.DrawLine(pen, x1, y1, x2, y2)
    End Sub

    Public Sub DrawSegmentOffset(ByVal canvas As Graphics, ByVal pen As Pen, ByVal x1 As Integer, ByVal y1 As Integer, ByVal w As Integer, ByVal h As Integer)
        canvas.DrawLine(pen, x1, y1, x1 + w, y1 + h)
    End Sub

    ''' <summary>
    ''' Starts dx, dy pixels from the mapped point and runs a further w, h pixels, so the segment
    ''' keeps a fixed pixel length wherever the point lands.
    ''' </summary>
    Public Sub DrawBar(ByVal canvas As Graphics, ByVal Vision As AppState.Axis, ByVal cPen As Pen,
                     ByVal xReal As Double, ByVal yReal As Double, ByVal dx As Integer, ByVal dy As Integer, ByVal w As Integer, ByVal h As Integer)
        canvas.DrawLine(cPen, CSng(ToAxisLong(xReal, Vision) + dx),
                        CSng(ToAxisLongWithOffset(yReal, Vision, CInt(canvas.VisibleClipBounds.Height)) + dy),
                        CSng(ToAxisLong(xReal, Vision) + dx + w),
                        CSng(ToAxisLongWithOffset(yReal, Vision, CInt(canvas.VisibleClipBounds.Height)) + dy + h))
    End Sub

    ''' <summary>
    ''' Both ends are pixel offsets from the same mapped point; dx1 -5 and dx2 5 give a 10-pixel
    ''' horizontal bar centered on it.
    ''' </summary>
    Public Sub DrawBarOffset(ByVal canvas As Graphics, ByVal Vision As AppState.Axis, ByVal cPen As Pen,
                     ByVal xReal As Double, ByVal yReal As Double, ByVal dx1 As Integer, ByVal dy1 As Integer, ByVal dx2 As Integer, ByVal dy2 As Integer)
        canvas.DrawLine(cPen, CSng(ToAxisLong(xReal, Vision) + dx1),
                        CSng(ToAxisLongWithOffset(yReal, Vision, CInt(canvas.VisibleClipBounds.Height)) + dy1),
                        CSng(ToAxisLong(xReal, Vision) + dx2),
                        CSng(ToAxisLongWithOffset(yReal, Vision, CInt(canvas.VisibleClipBounds.Height)) + dy2))
    End Sub

    ''' <summary>
    ''' The rectangle corner is the mapped point (x - r, y - r), the lower-left of the circle on
    ''' screen, and the negated scaled diameter as height spans upward from there; with Scale 10 and
    ''' r 1 the box is 20 by -20.
    ''' </summary>
    Public Sub DrawCircleOutline(ByVal canvas As Graphics, ByVal vision As AppState.Axis, ByVal cPen As Pen,
                            ByVal xReal As Double, ByVal yReal As Double, ByVal r As Double)
        canvas.DrawEllipse(cPen, New Rectangle(CInt(ToAxisLong(xReal - r, vision)),
                           CInt(ToAxisLongWithOffset(yReal - r, vision, CInt(canvas.VisibleClipBounds.Height))),
                           CInt(ToAxisScaled(2 * r, vision)), CInt(-ToAxisScaled(2 * r, vision))))
    End Sub

    ''' <summary>
    ''' Same rectangle as DrawCircleOutline, filled with a brush.
    ''' </summary>
    Public Sub FillCircle(ByVal canvas As Graphics, ByVal vision As AppState.Axis, ByVal cBrush As Brush,
                            ByVal xReal As Double, ByVal yReal As Double, ByVal r As Double)
        canvas.FillEllipse(cBrush, New Rectangle(CInt(ToAxisLong(xReal - r, vision)),
                           CInt(ToAxisLongWithOffset(yReal - r, vision, CInt(canvas.VisibleClipBounds.Height))),
                           CInt(ToAxisScaled(2 * r, vision)), CInt(-ToAxisScaled(2 * r, vision))))
    End Sub

    ''' <summary>
    ''' Radius r is in pixels, so the marker size stays constant under zoom; the corner sits r
    ''' pixels left of and below the center, and the negative height spans upward.
    ''' </summary>
    Public Sub DrawMarker(ByVal canvas As Graphics, ByVal vision As AppState.Axis, ByVal cPen As Pen,
                            ByVal xRealCenter As Double, ByVal yRealCenter As Double, ByVal r As Integer)
        canvas.DrawEllipse(cPen, New Rectangle(CInt(ToAxisLong(xRealCenter, vision) - r),
                           CInt(ToAxisLongWithOffset(yRealCenter, vision, CInt(canvas.VisibleClipBounds.Height)) + r),
                           2 * r, -2 * r))
    End Sub

    ''' <summary>
    ''' Same geometry as DrawMarker, but the center is already in pixels.
    ''' </summary>
    Public Sub DrawMarkerAt(ByVal canvas As Graphics, ByVal cPen As Pen,
                            ByVal xCenter As Double, ByVal yCenter As Double, ByVal r As Integer)
        canvas.DrawEllipse(cPen, New Rectangle(CInt(xCenter - r), CInt(yCenter + r), 2 * r, -2 * r))
    End Sub

    ''' <summary>
    ''' Filled form of DrawMarker with a Double radius; Long minus Double yields a Double, and CInt
    ''' rounds ties to even.
    ''' </summary>
    Public Sub FillMarker(ByVal canvas As Graphics, ByVal vision As AppState.Axis, ByVal cBrush As Brush,
                            ByVal xRealCenter As Double, ByVal yRealCenter As Double, ByVal r As Double)
        canvas.FillEllipse(cBrush, New Rectangle(CInt(ToAxisLong(xRealCenter, vision) - r),
                  CInt(ToAxisLongWithOffset(yRealCenter, vision, CInt(canvas.VisibleClipBounds.Height)) + r), CInt(2 * r),
                  CInt(-2 * r)))
    End Sub

    ''' <summary>
    ''' Fills first and then outlines the identical rectangle, so the outline stays visible on top
    ''' of the fill.
    ''' </summary>
    Public Sub FillAndDrawMarker(ByVal canvas As Graphics, ByVal vision As AppState.Axis, ByVal cBrush As Brush,
                            ByVal cPen As Pen,
                          ByVal xRealCenterCcenter As Double, ByVal yRealCenterCcenter As Double,
                          ByVal r As Double)
        canvas.FillEllipse(cBrush, New Rectangle(CInt(ToAxisLong(xRealCenterCcenter, vision) - r),
  CInt(ToAxisLongWithOffset(yRealCenterCcenter, vision, CInt(canvas.VisibleClipBounds.Height)) + r), CInt(2 * r),
  CInt(-2 * r)))

        canvas.DrawEllipse(cPen, New Rectangle(CInt(ToAxisLong(xRealCenterCcenter, vision) - r),
 CInt(ToAxisLongWithOffset(yRealCenterCcenter, vision, CInt(canvas.VisibleClipBounds.Height)) + r), CInt(2 * r),
 CInt(-2 * r)))
    End Sub

    ''' <summary>
    ''' The corner is taken at y + r, the top of the circle on screen, with a positive height. The
    ''' angles are negated because GDI+ measures clockwise on a downward y axis, so a positive
    ''' StartAngle here sweeps counterclockwise on the upward plot.
    ''' </summary>
    Public Sub DrawArcAt(ByVal canvas As Graphics, ByVal vision As AppState.Axis, ByVal cPen As Pen,
                         ByVal xRealCenter As Double, ByVal yRealCenter As Double, ByVal r As Double,
                         ByVal StartAngle As Single, ByVal SweepAngle As Single)
        Dim temp As Rectangle = New Rectangle(CInt(ToAxisLong(xRealCenter - r, vision)),
        CInt(ToAxisLongWithOffset(yRealCenter + r, vision, CInt(canvas.VisibleClipBounds.Height))), CInt(ToAxisScaled(2 * r, vision)), CInt(ToAxisScaled(2 * r, vision)))
        canvas.DrawArc(cPen, temp, -StartAngle, -SweepAngle)
    End Sub

    ''' <summary>
    ''' The radius is in pixels around the mapped center; 2 * r is positive only when r is above
    ''' zero, so a zero or negative radius draws nothing.
    ''' </summary>
    Public Sub DrawArcAtInt(ByVal canvas As Graphics, ByVal vision As AppState.Axis, ByVal cPen As Pen,
                      ByVal xRealCenter As Double, ByVal yRealCenter As Double, ByVal r As Integer,
                      ByVal StartAngle As Single, ByVal SweepAngle As Single)
        Dim temp As Rectangle = New Rectangle(CInt(ToAxisLong(xRealCenter, vision) - r),
        CInt(ToAxisLongWithOffset(yRealCenter, vision, CInt(canvas.VisibleClipBounds.Height)) - r), 2 * r, 2 * r)
        If temp.Height > 0 Then
            If temp.Width > 0 Then
                canvas.DrawArc(cPen, temp, -StartAngle, -SweepAngle)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ellipse with separate half-width and half-height in axis units, using the lower-left corner
    ''' and negative height; halfW 1 and halfH 0.5 at Scale 10 give a 20 by -10 box.
    ''' </summary>
    Public Sub DrawOffsetCircle(ByVal canvas As Graphics, ByVal vision As AppState.Axis, ByVal cPen As Pen,
                             ByVal xRealCenter As Double, ByVal yRealCenter As Double, ByVal halfW As Double,
                             ByVal halfH As Double)
        canvas.DrawEllipse(cPen, New Rectangle(CInt(ToAxisLong(xRealCenter - halfW, vision)),
   CInt(ToAxisLongWithOffset(yRealCenter - halfH, vision, CInt(canvas.VisibleClipBounds.Height))),
   CInt(ToAxisScaled(2 * halfW, vision)), CInt(-ToAxisScaled(2 * halfH, vision))))
    End Sub

    ''' <summary>
    ''' Filled form of DrawOffsetCircle, using the same rectangle.
    ''' </summary>
    Public Sub FillOffsetCircle(ByVal canvas As Graphics, ByVal vision As AppState.Axis, ByVal cBrush As Brush,
                             ByVal xRealCenter As Double, ByVal yRealCenter As Double, ByVal halfW As Double,
                             ByVal halfH As Double)
        canvas.FillEllipse(cBrush, New Rectangle(CInt(ToAxisLong(xRealCenter - halfW, vision)),
   CInt(ToAxisLongWithOffset(yRealCenter - halfH, vision, CInt(canvas.VisibleClipBounds.Height))),
   CInt(ToAxisScaled(2 * halfW, vision)), CInt(-ToAxisScaled(2 * halfH, vision))))
    End Sub

    ''' <summary>
    ''' Draws text at an axis point, rotated by angle_deg around cpoint, which is also in axis
    ''' units. The angle is negated so that positive values turn the text counterclockwise on
    ''' screen. distX and distY are pixel offsets applied before rotation, so they turn with the
    ''' text.
    ''' </summary>
    Public Sub DrawRotatedText(ByVal canvas As Graphics, ByVal vision As AppState.Axis, ByVal cFont As Font,
             ByVal cBrush As Brush, ByVal x As Double, ByVal y As Double, ByVal text As String,
            ByVal angle_deg As Single, ByVal cpoint As PointF,
            ByVal cstringformat As StringFormat, ByVal distX As Integer, ByVal distY As Integer)
        Dim y0 As Integer
        ' The clip height is captured once and reused for both the pivot and the text position.
        y0 = CInt(canvas.VisibleClipBounds.Height)

        'Save the matrix to reset it...
        Dim form As StringFormat
        Dim osavedMatrix As Matrix = New Matrix()

        'Create Stringformat object when argument is nothing
        form = New StringFormat
        ' A caller-supplied format is used as is; otherwise the text's top-left corner sits at the
        ' drawing point.
        If cstringformat Is Nothing Then
            form.LineAlignment = StringAlignment.Near
            form.Alignment = StringAlignment.Near
        Else
            form = cstringformat
        End If

        ' cpoint is a structure passed by value, so replacing (0, 0) with the text anchor affects
        ' only this call; a pivot at the origin itself cannot be requested.
        If cpoint.X = 0 AndAlso cpoint.Y = 0 Then
            cpoint.X = CSng(x)
            cpoint.Y = CSng(y)
        End If

        Dim r0 As PointF
        r0 = New PointF(CSng(ToAxisLong(cpoint.X, vision)), CSng(ToAxisLongWithOffset(cpoint.Y, vision, y0)))

        ' The matrix starts as identity, so any transform the canvas already had is replaced while
        ' the text is drawn.
        osavedMatrix.RotateAt(-angle_deg, r0, MatrixOrder.Append)

        canvas.Transform = osavedMatrix
        canvas.DrawString(text, cFont, cBrush, CSng(ToAxisLong(x, vision) + distX), CSng(ToAxisLongWithOffset(y, vision, y0) + distY), form)

        ' Prepending the opposite rotation about the same pivot brings the matrix back to
        ' identity, and that identity becomes the canvas transform.
        osavedMatrix.RotateAt(angle_deg, r0)

        canvas.Transform = osavedMatrix
        osavedMatrix.Dispose()
    End Sub

    'Special Case where the transform belongs to the object
    Public Sub DrawRotatedTextAt(ByVal canvas As Graphics, ByVal cFont As Font,
             ByVal cBrush As Brush, ByVal xr As Double, ByVal yr As Double, ByVal text As String,
            ByVal angle_deg As Single, ByVal cpoint As PointF,
            ByVal cstringformat As StringFormat, ByVal distX As Integer, ByVal distY As Integer)
        'Save the matrix to reset it...
        Dim form As StringFormat
        ' Pixel-space counterpart of DrawRotatedText: xr, yr and cpoint are used directly, with no
        ' axis mapping, and a zero cpoint again means rotating about the text position.
        Dim osavedMatrix As Matrix = New Matrix()

        'Create Stringformat object when argument is nothing
        form = New StringFormat
        If cstringformat Is Nothing Then
            form.LineAlignment = StringAlignment.Near
            form.Alignment = StringAlignment.Near
        Else
            form = cstringformat
        End If

        If cpoint.X = 0 AndAlso cpoint.Y = 0 Then
            cpoint.X = CSng(xr)
            cpoint.Y = CSng(yr)
        End If

        Dim r0 As PointF
        r0 = New PointF(cpoint.X, cpoint.Y)

        ' Same rotate, draw and rotate-back sequence as DrawRotatedText, ending with an identity
        ' transform on the canvas.
        osavedMatrix.RotateAt(-angle_deg, r0, MatrixOrder.Append)

        canvas.Transform = osavedMatrix
        canvas.DrawString(text, cFont, cBrush, CSng(xr + distX), CSng(yr + distY), form)

        osavedMatrix.RotateAt(angle_deg, r0)

        canvas.Transform = osavedMatrix
        osavedMatrix.Dispose()
    End Sub

    ''' <summary>
    ''' Draws a shaft and a triangular head near an axis point, rotated counterclockwise by
    ''' AngleInDegree about that point's pixel position. All sizes and offsets are in pixels.
    ''' </summary>
    Public Sub DrawTriangleMarker(ByVal canvas As Graphics, ByVal vision As AppState.Axis, ByVal cPen As Pen, ByVal DPen As Pen,
           ByVal xReal As Double, ByVal yReal As Double, ByVal DistX As Integer, ByVal DistY As Integer, ByVal AngleInDegree As Double, ByVal largerTriangleSide As Integer, ByVal smallerTriangleSide As Integer, ByVal base As Integer, ByVal isfilled As Boolean, ByVal FillingBrush As Brush, ByVal IsEquilateral As Boolean)
        ' Keeps the division smallerTriangleSide / largerTriangleSide below from dividing by zero.
        If largerTriangleSide = 0 Then
            largerTriangleSide = 1
        End If

        Dim TMatrix As New Matrix
        Dim xPixel As Integer = CInt(ToAxisLong(xReal, vision))
        Dim yPixel As Integer = CInt(ToAxisLongWithOffset(yReal, vision, CInt(canvas.VisibleClipBounds.Height)))

        Dim x0 As Integer = xPixel + DistX
        ' DistY is subtracted so that a positive value moves the marker up on screen, matching the
        ' axis direction.
        Dim y0 As Integer = yPixel - DistY
        ' Unrotated, the marker points right: the tip is at x0 + largerTriangleSide, and the base
        ' is a vertical edge smallerTriangleSide pixels behind it and base pixels tall. With x0
        ' 100, y0 50, larger 10, smaller 4 and base 6, the vertices are (106, 47), (110, 50) and
        ' (106, 53).
        Dim xBase As Integer = x0 + largerTriangleSide - smallerTriangleSide
        Dim yMid As Integer = y0

        Dim x1 As Integer = xBase
        Dim y1 As Integer = CInt(yMid - base / 2)
        Dim x2 As Integer = x0 + largerTriangleSide
        Dim y2 As Integer = yMid
        Dim x3 As Integer = x1
        Dim y3 As Integer = CInt(yMid + base / 2)
        Dim RadialScale As Double

        ' When smallerTriangleSide exceeds largerTriangleSide, the base moves back to x0 and its
        ' height shrinks by smaller/larger. With larger 4, smaller 8, base 6 and y0 50,
        ' RadialScale is 2 and the base ends are CInt(48.5) = 48 and CInt(51.5) = 52.
        If IsEquilateral Then
            If (largerTriangleSide < smallerTriangleSide) Then
                RadialScale = smallerTriangleSide / largerTriangleSide
                xBase = x0
                yMid = y0
                x1 = xBase
                y1 = CInt(yMid - base / 2 / RadialScale)
                x3 = x1
                y3 = CInt(yMid + base / 2 / RadialScale)
            End If
        End If
        ' The pivot is the unshifted mapped point, so DistX and DistY rotate around it together
        ' with the triangle.
        Dim pivot As TwoDPoint = New TwoDPoint(xPixel, yPixel)
        TMatrix.RotateAt(CSng(-AngleInDegree), CType(pivot, PointF), MatrixOrder.Append)
        canvas.Transform = TMatrix

        Dim curvePoints() As PointF = New PointF(2) {}
        curvePoints(0).X = x1
        curvePoints(0).Y = y1
        curvePoints(1).X = x2
        curvePoints(1).Y = y2
        curvePoints(2).X = x3
        curvePoints(2).Y = y3

        Dim path As GraphicsPath = New GraphicsPath(FillMode.Alternate)
        path.StartFigure()
        path.AddLines(curvePoints)

        ' Outline mode runs the shaft to the tip and leaves the path open, so two edges meet at
        ' the tip. Filled mode stops the shaft at the base midpoint, closes the figure, fills it
        ' and outlines it with DPen.
        Select Case isfilled
            Case False
                DrawSegment(canvas, cPen, x0, y0, x2, y2)
                canvas.DrawPath(DPen, path)
            Case True
                DrawSegment(canvas, cPen, x0, y0, xBase, yMid)
                path.CloseFigure()
                canvas.FillPath(FillingBrush, path)
                canvas.DrawPath(DPen, path)
        End Select

        ' Undoes the rotation by prepending the opposite one, leaving the canvas with an identity
        ' transform.
        TMatrix.RotateAt(CSng(AngleInDegree), CType(pivot, PointF))
        canvas.Transform = TMatrix
        path.Dispose()
        TMatrix.Dispose()
    End Sub

    ''' <summary>
    ''' Three-argument FromArgb makes the result fully opaque whatever the input alpha; (10, 200,
    ''' 255) becomes (245, 55, 0).
    ''' </summary>
    Public Function InvertColor(ByVal OrgColor As Color) As Color
        Return Color.FromArgb(255 - OrgColor.R, 255 - OrgColor.G, 255 - OrgColor.B)
    End Function

    ''' <summary>
    ''' Ramps through blue, cyan, green, yellow and red, with one channel interpolated between 0 and
    ''' 255 in each quarter. Select Case takes the first band that matches, so a boundary value
    ''' falls in the lower band. Inputs above 1, or NaN, match no case and leave every channel at 0,
    ''' which gives black.
    ''' </summary>
    Public Function ColorFromRatio(ByVal PointA As Double) As Color
        Dim R, G, B As Double
        Select Case PointA
            Case <= 1 / 4
                R = 0
                G = NumericMath.InterpolateLinear(0, PointA, 1 / 4, 0, 255)
                B = 255
            Case <= 1 / 2
                R = 0
                G = 255
                B = NumericMath.InterpolateLinear(1 / 4, PointA, 1 / 2, 255, 0)
            Case <= 3 / 4
                R = NumericMath.InterpolateLinear(1 / 2, PointA, 3 / 4, 0, 255)
                G = 255
                B = 0
            Case <= 1
                R = 255
                G = NumericMath.InterpolateLinear(3 / 4, PointA, 1, 255, 0)
                B = 0
        End Select

        Return Color.FromArgb(CInt(R), CInt(G), CInt(B))
    End Function

    ''' <summary>
    ''' Blends symmetrically about zero: values from -LeftLimit to 0 pass from LeftColor to
    ''' CenterColor, and positive values pass from CenterColor toward RightColor at +LeftLimit. Zero
    ''' itself takes the left branch, and the result is opaque.
    ''' </summary>
    Public Function InterpolateColor(ByVal PointA As Double, ByVal LeftLimit As Double, ByVal CenterColor As Color, ByVal LeftColor As Color, ByVal RightColor As Color) As Color
        Dim R, G, B As Double
        Dim LeftLimitNeg As Double = -LeftLimit
        Select Case PointA
            Case <= 0
                R = NumericMath.InterpolateLinear(LeftLimitNeg, PointA, 0, LeftColor.R, CenterColor.R)
                G = NumericMath.InterpolateLinear(LeftLimitNeg, PointA, 0, LeftColor.G, CenterColor.G)
                B = NumericMath.InterpolateLinear(LeftLimitNeg, PointA, 0, LeftColor.B, CenterColor.B)

            Case Else
                R = NumericMath.InterpolateLinear(0, PointA, LeftLimit, CenterColor.R, RightColor.R)
                G = NumericMath.InterpolateLinear(0, PointA, LeftLimit, CenterColor.G, RightColor.G)
                B = NumericMath.InterpolateLinear(0, PointA, LeftLimit, CenterColor.B, RightColor.B)
        End Select

        Return Color.FromArgb(CInt(R), CInt(G), CInt(B))
    End Function

    ''' <summary>
    ''' Picks the alignment so that a label at a point sits outward in direction Ang, measured
    ''' counterclockwise from the right. At 0 the label is to the right and vertically centered, at
    ''' 90 its bottom rests on the point, at 180 it is to the left, and at 270 it hangs below. The
    ''' caller owns the returned StringFormat.
    ''' </summary>
    Public Function CreateAngleFormat(ByVal Ang As Double) As StringFormat
        Dim cf As New StringFormat
        ' Reduces the angle to one turn before the band lookup, adding 360 when the remainder is
        ' negative.
        Ang -= NumericMath.RoundToMultiple(Ang, 360)
        If Ang < 0 Then
            Ang += 360
        End If

        ' Adjacent ranges share their endpoints, and the first match wins, so 22.5 falls in the
        ' first band and 67.5 in the second.
        Select Case Ang '= offset to internal angle
            Case 0 To 22.5
                cf.Alignment = StringAlignment.Near
                cf.LineAlignment = StringAlignment.Center
            Case 22.5 To 67.5
                cf.Alignment = StringAlignment.Near
                cf.LineAlignment = StringAlignment.Far
            Case 67.5 To 112.5
                cf.Alignment = StringAlignment.Center
                cf.LineAlignment = StringAlignment.Far
            Case 112.5 To 157.5
                cf.Alignment = StringAlignment.Far
                cf.LineAlignment = StringAlignment.Far
            Case 157.5 To 202.5
                cf.Alignment = StringAlignment.Far
                cf.LineAlignment = StringAlignment.Center
            Case 202.5 To 247.5
                cf.Alignment = StringAlignment.Far
                cf.LineAlignment = StringAlignment.Near
            Case 247.5 To 292.5
                cf.Alignment = StringAlignment.Center
                cf.LineAlignment = StringAlignment.Near
            Case 292.5 To 337.5
                cf.Alignment = StringAlignment.Near
                cf.LineAlignment = StringAlignment.Near
            Case 337.5 To 360
                cf.Alignment = StringAlignment.Near
                cf.LineAlignment = StringAlignment.Center
        End Select
        Return cf
    End Function
End Module
