''' <summary>
''' Provides 2D and 3D computational geometry on two value-type point structures: vector arithmetic,
''' distances, areas, angles, polar conversion, perpendicular feet, and line and segment
''' intersection. The higher-level routines build on the lower ones. Triangle areas from points go
''' through the distance functions into Heron's formula, the angle routines combine dot products
''' with magnitudes, and the polar conversions rest on PolarAngle2D. A line is carried as a
''' ThreeDPoint holding A, B and C of A·x + B·y = C; LineCoefficients2D builds it and
''' SolveLinearSystem2x2 intersects two of them. The module keeps no state, and every function takes
''' its points by value.
''' </summary>
Friend Module MathGeometry
#Region "Structures"
  ''' <summary>
  ''' 表示二维平面中的一点，具有X坐标和Y坐标
  ''' </summary>
  ''' <remarks></remarks>
  <Serializable> _
  Public Structure TwoDPoint
    ''' <summary>
    ''' Dim inside a Structure makes these fields Public. The same type also carries vectors, as in
    ''' the dot and cross products, and polar pairs with the length in X and the angle in Y.
    ''' </summary>
    Dim X As Double 'x轴
    Dim Y As Double 'y轴

    Sub New(ByVal _X As Double, ByVal _Y As Double)
      X = _X
      Y = _Y
    End Sub
    ''' <summary>
    ''' 用于将PointF隐式转换为TwoDPoint
    ''' </summary>
    Public Shared Widening Operator CType(ByVal A As System.Drawing.PointF) As TwoDPoint
      ' Widening is right here because Single to Double loses nothing, so a PointF can be passed
      ' wherever a TwoDPoint is expected.
      Dim B As New TwoDPoint

      B.X = A.X
      B.Y = A.Y

      Return B
    End Operator
    ''' <summary>
    ''' 用于将TwoDPoint显式转换为PointF
    ''' </summary>
    Public Shared Narrowing Operator CType(ByVal A As TwoDPoint) As System.Drawing.PointF
      ' Narrowing because Double to Single can lose precision, so under Option Strict an explicit
      ' CType is required.
      Dim B As New System.Drawing.PointF

      B.X = A.X
      B.Y = A.Y

      Return B
    End Operator
    ''' <summary>
    ''' 运算符+，用于两个二维点的相加
    ''' </summary>
    Public Shared Operator +(ByVal A As TwoDPoint, ByVal B As TwoDPoint) As TwoDPoint
      Dim C As New TwoDPoint

      C.X = A.X + B.X
      C.Y = A.Y + B.Y

      Return C
    End Operator
    ''' <summary>
    ''' 运算符-，用于两个二维点的差
    ''' </summary>
    Public Shared Operator -(ByVal A As TwoDPoint, ByVal B As TwoDPoint) As TwoDPoint
      ' A - B gives the vector from B to A, e.g. (3,5) - (1,2) = (2,3), which is how callers turn
      ' two points into a direction for the vector functions.
      Dim C As New TwoDPoint

      C.X = A.X - B.X
      C.Y = A.Y - B.Y

      Return C
    End Operator
  End Structure
  ''' <summary>
  ''' 表示三维空间中的一点，具有X坐标、Y坐标和Z坐标
  ''' </summary>
  ''' <remarks></remarks>
  <Serializable()> _
  Public Structure ThreeDPoint
    ''' <summary>
    ''' X轴坐标
    ''' </summary>
    ''' <remarks></remarks>
    Public X As Double
    ''' <summary>
    ''' Y轴坐标
    ''' </summary>
    ''' <remarks></remarks>
    Public Y As Double
    ''' <summary>
    ''' Z轴坐标
    ''' </summary>
    ''' <remarks></remarks>
    Public Z As Double

    Sub New(ByVal _X As Double, ByVal _Y As Double, ByVal _Z As Double)
      X = _X
      Y = _Y
      Z = _Z
    End Sub
  End Structure
#End Region
#Region "Public Functions" '计算几何
  ''' <summary>
  ''' 将二维点绕原点旋转
  ''' </summary>
  ''' <param name="A">初始点</param>
  ''' <param name="Angle">旋转角（弧度制）</param>
  ''' <returns>旋转后的点</returns>
  ''' <remarks></remarks>
  Public Function Rotate(ByVal A As TwoDPoint, ByVal Angle As Double) As TwoDPoint
    ' Standard rotation matrix, counter-clockwise for a positive angle with Y pointing up: (1,0)
    ' rotated by π/2 gives (cos π/2, sin π/2) ≈ (0,1).
    Dim C As TwoDPoint
    C.X = Math.Cos(Angle) * A.X - Math.Sin(Angle) * A.Y
    C.Y = Math.Sin(Angle) * A.X + Math.Cos(Angle) * A.Y
    Return C
  End Function
  ''' <summary>
  ''' 判断二维点是否在二维三角形内
  ''' </summary>
  ''' <param name="T1">三角形顶点1</param>
  ''' <param name="T2">三角形顶点2</param>
  ''' <param name="T3">三角形顶点3</param>
  ''' <param name="P">点</param>
  ''' <returns>如果点在三角形内(包含在边上)，返回True，否则返回False</returns>
  ''' <remarks></remarks>
  Public Function IsPointInTriangle(ByVal T1 As TwoDPoint, ByVal T2 As TwoDPoint, ByVal T3 As TwoDPoint, ByVal P As TwoDPoint) As Boolean
    ' Each value is the side-of-edge test for P against one edge (T1→T2, T2→T3, T3→T1), and its
    ' sign tells which side P is on.
    Dim ABC As Double = (T2.Y - T1.Y) * (P.X - T1.X) + (T1.X - T2.X) * (P.Y - T1.Y)
    Dim BCA As Double = (T3.Y - T2.Y) * (P.X - T2.X) + (T2.X - T3.X) * (P.Y - T2.Y)
    Dim CAB As Double = (T1.Y - T3.Y) * (P.X - T3.X) + (T3.X - T1.X) * (P.Y - T3.Y)

    ' Accepting all-nonnegative or all-nonpositive makes the test independent of vertex winding,
    ' and zero counts, so edge points pass. E.g. T=(0,0),(1,0),(0,1), P=(0.2,0.2) gives -0.2,
    ' -0.6, -0.2, all ≤ 0, so True.
    If ABC >= 0 AndAlso BCA >= 0 AndAlso CAB >= 0 _
    OrElse ABC <= 0 AndAlso BCA <= 0 AndAlso CAB <= 0 Then
      Return True
    Else
      Return False
    End If
  End Function
  ''' <summary>
  ''' 计算梯形面积
  ''' </summary>
  ''' <param name="V1">上底</param>
  ''' <param name="V2">下底</param>
  ''' <param name="V3">高</param>
  ''' <returns>梯形面积</returns>
  ''' <remarks></remarks>
  Public Function TrapezoidAreaObject(ByVal V1, ByVal V2, ByVal V3)
    ' Parameters are untyped Objects, so the arithmetic is late bound. The expression equals
    ' (V1+V2)·V3/2, e.g. 2, 4, 3 gives 6 + 3 = 9.
    Return V1 * V3 + 0.5 * V3 * (V2 - V1)
  End Function
  ''' <summary>
  ''' 计算加权平均值
  ''' </summary>
  ''' <param name="V1">值1</param>
  ''' <param name="V2">值2</param>
  ''' <param name="V3">值3</param>
  ''' <returns>加权平均值</returns>
  ''' <remarks></remarks>
  Public Function WeightedMeanObject(ByVal V1, ByVal V2, ByVal V3)
    ' Computes (V1 + 2·V2)·V3 / (3·(V1+V2)). E.g. 2, 4, 3 gives 10·3/18 ≈ 1.667, and V1 = V2
    ' always gives V3/2.
    Return (V1 + 2 * V2) * V3 / (3 * (V1 + V2))
  End Function
  ''' <summary>
  ''' 计算三角形面积
  ''' </summary>
  ''' <param name="A">边1长度</param>
  ''' <param name="B">边2长度</param>
  ''' <param name="C">边3长度</param>
  ''' <returns>三角形面积</returns>
  ''' <remarks></remarks>
  Public Function TriangleArea(ByVal A As Double, ByVal B As Double, ByVal C As Double) As Double
    ' Heron's formula with P as the semi-perimeter. E.g. sides 3, 4, 5 give P = 6, radicand
    ' 6·3·2·1 = 36, area 6.
    Dim P As Double = (A + B + C) / 2
    ' If the sides break the triangle inequality this product is negative and Math.Sqrt returns
    ' NaN rather than throwing.
    Dim SquarePowerS As Double = P * (P - A) * (P - B) * (P - C)
    Return Math.Sqrt(SquarePowerS)
  End Function
  ''' <summary>
  ''' 计算三角形面积
  ''' </summary>
  ''' <param name="P1">点1</param>
  ''' <param name="P2">点2</param>
  ''' <param name="P3">点3</param>
  ''' <returns>三角形面积</returns>
  ''' <remarks></remarks>
  Public Function TriangleAreaFromPoints2D(ByVal P1 As TwoDPoint, ByVal P2 As TwoDPoint, ByVal P3 As TwoDPoint) As Double
    ' Reduces the points to side lengths so Heron's formula applies. For collinear points the
    ' radicand is near zero and rounding can make it slightly negative, giving NaN.
    Dim A As Double = Distance2D(P1, P2)
    Dim B As Double = Distance2D(P2, P3)
    Dim C As Double = Distance2D(P1, P3)
    Return TriangleArea(A, B, C)
  End Function
  ''' <summary>
  ''' 计算三角形面积
  ''' </summary>
  ''' <param name="P1">点1</param>
  ''' <param name="P2">点2</param>
  ''' <param name="P3">点3</param>
  ''' <returns>三角形面积</returns>
  ''' <remarks></remarks>
  Public Function TriangleAreaFromPoints3D(ByVal P1 As ThreeDPoint, ByVal P2 As ThreeDPoint, ByVal P3 As ThreeDPoint) As Double
    ' Same reduction as the 2D version; only the distance function differs, so the result holds
    ' for a triangle at any orientation in space.
    Dim A As Double = Distance3D(P1, P2)
    Dim B As Double = Distance3D(P2, P3)
    Dim C As Double = Distance3D(P1, P3)
    Return TriangleArea(A, B, C)
  End Function
  ''' <summary>
  ''' 获取两点之间距离
  ''' </summary>
  ''' <param name="P1">点1</param>
  ''' <param name="P2">点2</param>
  ''' <returns>两点间距离</returns>
  ''' <remarks></remarks>
  Public Function Distance2D(ByVal P1 As TwoDPoint, ByVal P2 As TwoDPoint) As Double
    Return Math.Sqrt(Math.Pow(P1.X - P2.X, 2) + Math.Pow(P1.Y - P2.Y, 2))
  End Function
  ''' <summary>
  ''' 获取两点之间距离
  ''' </summary>
  ''' <param name="P1">点1</param>
  ''' <param name="P2">点2</param>
  ''' <returns>两点间距离</returns>
  ''' <remarks></remarks>
  Public Function Distance3D(ByVal P1 As ThreeDPoint, ByVal P2 As ThreeDPoint) As Double
    Return Math.Sqrt(Math.Pow(P1.X - P2.X, 2) + Math.Pow(P1.Y - P2.Y, 2) + Math.Pow(P1.Z - P2.Z, 2))
  End Function
  ''' <summary>
  ''' 计算两点间中点
  ''' </summary>
  ''' <param name="P1">点1</param>
  ''' <param name="P2">点2</param>
  ''' <returns>中点</returns>
  ''' <remarks></remarks>
  Public Function Midpoint2D(ByVal P1 As TwoDPoint, ByVal P2 As TwoDPoint) As TwoDPoint
    Dim MidPoint As New TwoDPoint
    MidPoint.X = (P1.X + P2.X) / 2
    MidPoint.Y = (P1.Y + P2.Y) / 2
    Return MidPoint
  End Function
  ''' <summary>
  ''' 计算两点间中点
  ''' </summary>
  ''' <param name="P1">点1</param>
  ''' <param name="P2">点2</param>
  ''' <returns>中点</returns>
  ''' <remarks></remarks>
  Public Function Midpoint3D(ByVal P1 As ThreeDPoint, ByVal P2 As ThreeDPoint) As ThreeDPoint
    Dim MidPoint As New ThreeDPoint
    MidPoint.X = (P1.X + P2.X) / 2
    MidPoint.Y = (P1.Y + P2.Y) / 2
    MidPoint.Z = (P1.Z + P2.Z) / 2
    Return MidPoint
  End Function
  ''' <summary>
  ''' 计算点到直线的距离
  ''' </summary>
  ''' <param name="LineP1">直线点1</param>
  ''' <param name="LineP2">直线点2</param>
  ''' <param name="PointP">需计算的点</param>
  ''' <returns>点到直线的距离</returns>
  ''' <remarks></remarks>
  Public Function DistancePointToLine2D(ByVal LineP1 As TwoDPoint, ByVal LineP2 As TwoDPoint, ByVal PointP As TwoDPoint) As Double
    ' A, B, C define A·x + B·y + C = 0 through the two points; C has the opposite sign to
    ' LineCoefficients2D's Z because the constant is on the left here.
    Dim A As Double = LineP1.Y - LineP2.Y
    Dim B As Double = LineP2.X - LineP1.X
    Dim C As Double = LineP1.X * LineP2.Y - LineP1.Y * LineP2.X
    ' The normalised absolute residual is the distance. E.g. line (0,0)-(2,0) gives A=0, B=2, C=0;
    ' P=(1,3) gives |6|/2 = 3. Coincident line points make the denominator zero.
    Return Math.Abs((A * PointP.X + B * PointP.Y + C)) / Math.Sqrt(Math.Pow(A, 2) + Math.Pow(B, 2))
  End Function
  ''' <summary>
  ''' 计算点到直线的距离
  ''' </summary>
  ''' <param name="LineP1">直线点1</param>
  ''' <param name="LineP2">直线点2</param>
  ''' <param name="PointP">需计算的点</param>
  ''' <returns>点到直线的距离</returns>
  ''' <remarks></remarks>
  Public Function TriangleHeight3D(ByVal LineP1 As ThreeDPoint, ByVal LineP2 As ThreeDPoint, ByVal PointP As ThreeDPoint) As Double
    Dim A, B, C, D As Double
    ' Height from PointP onto the base line is 2·area/base. E.g. (0,0,0),(2,0,0),(1,3,0) gives
    ' area 3, base 2, height 3.
    A = 2
    B = TriangleAreaFromPoints3D(LineP1, LineP2, PointP)
    C = Distance3D(LineP1, LineP2)
    D = A * B / C
    Return D
  End Function
  ''' <summary>
  ''' 计算二维空间中两点的点积
  ''' </summary>
  ''' <param name="A">A点</param>
  ''' <param name="B">B点</param>
  ''' <returns>点积</returns>
  ''' <remarks></remarks>
  Public Function DotProduct2D(ByVal A As TwoDPoint, ByVal B As TwoDPoint) As Double
    Return A.X * B.X + A.Y * B.Y
  End Function
  ''' <summary>
  ''' 计算三维空间中两点的点积
  ''' </summary>
  ''' <param name="A">A点</param>
  ''' <param name="B">B点</param>
  ''' <returns>点积</returns>
  ''' <remarks></remarks>
  Public Function DotProduct3D(ByVal A As ThreeDPoint, ByVal B As ThreeDPoint) As Double
    Return A.X * B.X + A.Y * B.Y + A.Z * B.Z
  End Function
  ''' <summary>
  ''' 计算两点的叉积的z分量（组成格式和下面三维叉积对应）
  ''' </summary>
  ''' <param name="A">A点</param>
  ''' <param name="B">B点</param>
  ''' <returns>叉积</returns>
  ''' <remarks></remarks>
  Public Function CrossProduct2D(ByVal A As TwoDPoint, ByVal B As TwoDPoint) As Double
    ' The z component of the 3D cross product of (A.X,A.Y,0) and (B.X,B.Y,0). It is positive when
    ' B lies counter-clockwise of A, e.g. (1,0),(0,1) gives 1.
    Return A.X * B.Y - A.Y * B.X
  End Function
  ''' <summary>
  ''' 计算三维点的叉积
  ''' </summary>
  ''' <param name="A">A点</param>
  ''' <param name="B">B点</param>
  ''' <returns>叉积</returns>
  ''' <remarks></remarks>
  Public Function CrossProduct3D(ByVal A As ThreeDPoint, ByVal B As ThreeDPoint) As ThreeDPoint
    Dim C As ThreeDPoint
    ' Right-handed cross product: (1,0,0) × (0,1,0) = (0,0,1).
    C.X = A.Y * B.Z - A.Z * B.Y
    C.Y = A.Z * B.X - A.X * B.Z
    C.Z = A.X * B.Y - A.Y * B.X
    Return C
  End Function
  ''' <summary>
  ''' 计算二维点的长度
  ''' </summary>
  ''' <param name="A">二维点</param>
  ''' <returns>二维点的长度</returns>
  ''' <remarks></remarks>
  Public Function Magnitude2D(ByVal A As TwoDPoint) As Double
    Return Math.Sqrt(Math.Pow(A.X, 2) + Math.Pow(A.Y, 2))
  End Function
  ''' <summary>
  ''' 计算三维点的长度
  ''' </summary>
  ''' <param name="A">三维点</param>
  ''' <returns>三维点的长度</returns>
  ''' <remarks></remarks>
  Public Function Magnitude3D(ByVal A As ThreeDPoint) As Double
    Return Math.Sqrt(Math.Pow(A.X, 2) + Math.Pow(A.Y, 2) + Math.Pow(A.Z, 2))
  End Function
  ''' <summary>
  ''' 计算两个二维向量夹角的弧度
  ''' </summary>
  ''' <param name="A">向量1</param>
  ''' <param name="B">向量2</param>
  ''' <returns>夹角的弧度</returns>
  ''' <remarks></remarks>
  Public Function AngleBetween2D(ByVal A As TwoDPoint, ByVal B As TwoDPoint) As Double
    ' Acos of the cosine, so the result is unsigned in [0, π]. A zero-length vector gives 0/0 and
    ' NaN.
    Return Math.Acos(DotProduct2D(A, B) / (Magnitude2D(A) * Magnitude2D(B)))
  End Function
  ''' <summary>
  ''' 计算从向量A逆时针转到向量B的弧度（0到2π）
  ''' </summary>
  ''' <param name="A">向量1</param>
  ''' <param name="B">向量2</param>
  ''' <returns>夹角的弧度</returns>
  ''' <remarks></remarks>
  Public Function AngularDifference2D(ByVal A As TwoDPoint, ByVal B As TwoDPoint) As Double
    ' Both polar angles lie in [0, 2π), so the raw difference lies in (-2π, 2π) and one wrap makes
    ' it non-negative. E.g. A=(0,1), B=(1,0): 0 - π/2 + 2π = 3π/2. A zero vector throws from
    ' PolarAngle2D.
    Dim PA As Double = PolarAngle2D(A)
    Dim PB As Double = PolarAngle2D(B)
    Dim AngleA As Double = PB - PA
    If AngleA < 0 Then AngleA += 2 * Math.PI
    Return AngleA
  End Function
  ''' <summary>
  ''' 计算两个三维向量夹角的弧度
  ''' </summary>
  ''' <param name="A">向量1</param>
  ''' <param name="B">向量2</param>
  ''' <returns>夹角的弧度</returns>
  ''' <remarks></remarks>
  Public Function AngleBetween3D(ByVal A As ThreeDPoint, ByVal B As ThreeDPoint) As Double
    ' Same as the 2D case; the result is in [0, π] and a zero vector gives NaN.
    Return Math.Acos(DotProduct3D(A, B) / (Magnitude3D(A) * Magnitude3D(B)))
  End Function
  ''' <summary>
  ''' 三维单位化
  ''' </summary>
  ''' <param name="A">三维向量</param>
  ''' <returns>单位向量</returns>
  ''' <remarks></remarks>
  Public Function Normalize3D(ByVal A As ThreeDPoint) As ThreeDPoint
    ' The result is built through the implicit function-name variable. A zero vector divides 0 by
    ' 0 and yields NaN in every component.
    Dim B As Double = Magnitude3D(A)
    With Normalize3D
      .X = A.X / B
      .Y = A.Y / B
      .Z = A.Z / B
    End With
  End Function
  ''' <summary>
  ''' 计算三维向量与X、Y、Z轴夹角的弧度
  ''' </summary>
  ''' <param name="A">三维向量</param>
  ''' <returns>与X、Y、Z轴夹角的弧度</returns>
  ''' <remarks></remarks>
  Public Function DirectionAngles3D(ByVal A As ThreeDPoint) As ThreeDPoint
    ' A unit vector's components are the direction cosines, so Acos of each is the angle to that
    ' axis. E.g. (1,1,0) gives (π/4, π/4, π/2).
    Dim D As ThreeDPoint = Normalize3D(A)
    With DirectionAngles3D
      .X = Math.Acos(D.X)
      .Y = Math.Acos(D.Y)
      .Z = Math.Acos(D.Z)
    End With
  End Function
  ''' <summary>
  ''' 计算二维向量与X轴夹角的弧度（0到2π）
  ''' </summary>
  ''' <param name="A">二维向量</param>
  ''' <returns>与X轴夹角的弧度</returns>
  ''' <remarks></remarks>
  Public Function PolarAngle2D(ByVal A As TwoDPoint) As Double
    Dim R As Double
    ' Atan cannot take X = 0, so the axis cases are returned directly. The origin has no direction
    ' and throws a plain Exception.
    If A.X = 0 Then
      If A.Y = 0 Then
        Throw New Exception
      ElseIf A.Y < 0 Then
        Return 3 * Math.PI / 2
      ElseIf A.Y > 0 Then
        Return Math.PI / 2
      End If
    End If
    R = Math.Atan(A.Y / A.X)
    ' Adding π for X < 0 maps quadrants II and III into (π/2, 3π/2); adding 2π for quadrant IV
    ' maps it into (3π/2, 2π). The result is always in [0, 2π). E.g. (-1,-1): π/4 + π = 5π/4.
    If A.X < 0 Then R += Math.PI
    If A.X > 0 And A.Y < 0 Then R += 2 * Math.PI
    Return R
  End Function
  ''' <summary>
  ''' 将二维点转换为长度和方向（弧度制）的形式
  ''' </summary>
  ''' <param name="A">初始点</param>
  ''' <returns>长度和方向</returns>
  ''' <remarks></remarks>
  Public Function ToPolar2D(ByVal A As TwoDPoint) As TwoDPoint
    ' Packs the polar form into a TwoDPoint with the length in X and the angle in radians in Y.
    ' E.g. (0,2) becomes (2, π/2), and FromPolar2D maps it back.
    Dim L As Double = Magnitude2D(A)
    Dim D As Double = PolarAngle2D(A)
    Return New TwoDPoint(L, D)
  End Function
  ''' <summary>
  ''' 将二维点转换为长度和方向（角度制）的形式
  ''' </summary>
  ''' <param name="A">初始点</param>
  ''' <returns>长度和方向</returns>
  ''' <remarks></remarks>
  Public Function ToPolarAngleWrapped2D(ByVal A As TwoDPoint) As TwoDPoint
    Dim L As Double = Magnitude2D(A)
    Dim D As Double = PolarAngle2D(A)
    ' Same packing as ToPolar2D, with the angle converted by NumericMath.RadiansToDegrees.
    Return New TwoDPoint(L, NumericMath.RadiansToDegrees(D))
  End Function
  ''' <summary>
  ''' 将方向和长度（弧度制）的二维点转换为数学一般形式
  ''' </summary>
  ''' <param name="A">初始点</param>
  ''' <returns>二维点</returns>
  ''' <remarks></remarks>
  Public Function FromPolar2D(ByVal A As TwoDPoint) As TwoDPoint
    Dim X As Double = A.X
    Dim Y As Double = A.Y
    ' Inverse of ToPolar2D: X is read as the length and Y as the angle in radians.
    Return New TwoDPoint(X * Math.Cos(Y), X * Math.Sin(Y))
  End Function
  ''' <summary>
  ''' 将方向和长度（角度制）的二维点转换为数学一般形式
  ''' </summary>
  ''' <param name="A">初始点</param>
  ''' <returns>二维点</returns>
  ''' <remarks></remarks>
  Public Function FromPolarAngleWrapped2D(ByVal A As TwoDPoint) As TwoDPoint
    Dim X As Double = A.X
    ' Inverse of ToPolarAngleWrapped2D: Y is read in degrees and converted back to radians before
    ' the trig calls.
    Dim Y As Double = NumericMath.DegreesToRadians(A.Y)
    Return New TwoDPoint(X * Math.Cos(Y), X * Math.Sin(Y))
  End Function
  ''' <summary>
  ''' 求点P3在直线P1P2上的垂足
  ''' </summary>
  Public Function LineIntersection2D(ByVal P1 As TwoDPoint, ByVal P2 As TwoDPoint, ByVal P3 As TwoDPoint) As TwoDPoint
    Dim X2X1, Y2Y1 As Double

    ' The foot solves two equations: X2X1·x + Y2Y1·y = C1 (the perpendicular through P3) and
    ' -Y2Y1·x + X2X1·y = C2 (the line P1P2).
    X2X1 = P2.X - P1.X
    Y2Y1 = P2.Y - P1.Y

    ' Cramer's rule on that system. XK is the coefficient determinant, X2X1² + Y2Y1², which is
    ' zero only when P1 = P2.
    Dim XK As Double = NumericMath.Determinant2x2(X2X1, Y2Y1, -Y2Y1, X2X1)
    Dim C1 As Double = P3.X * (P2.X - P1.X) + P3.Y * (P2.Y - P1.Y)
    Dim C2 As Double = P2.X * P1.Y - P1.X * P2.Y
    Dim Xn As Double = NumericMath.Determinant2x2(C1, Y2Y1, C2, X2X1)
    Dim Yn As Double = NumericMath.Determinant2x2(X2X1, C1, -Y2Y1, C2)

    ' E.g. P1=(0,0), P2=(2,0), P3=(1,3): C1=2, C2=0, XK=4, Xn=4, Yn=0, so the foot is (1,0).
    Return New TwoDPoint(Xn / XK, Yn / XK)
  End Function
#End Region
#Region "Hide Functions"
  Public Function SolveLinearSystem2x2(ByVal A1 As Double, ByVal B1 As Double, ByVal C1 As Double, ByVal A2 As Double, ByVal B2 As Double, ByVal C2 As Double) As TwoDPoint
    ' Cramer's rule for A1·x + B1·y = C1 and A2·x + B2·y = C2, the same right-hand-side convention
    ' as LineCoefficients2D.
    Dim Deter As Double = NumericMath.Determinant2x2(A1, B1, A2, B2)
    If Deter = 0 Then
      ' Nothing on a Structure is its default value, so parallel or identical lines come back as
      ' the point (0,0).
      Return Nothing
    Else
      Dim Xb As Double = NumericMath.Determinant2x2(C1, B1, C2, B2)
      Dim Yb As Double = NumericMath.Determinant2x2(A1, C1, A2, C2)
      Return New TwoDPoint(Xb / Deter, Yb / Deter)
    End If
  End Function
  Public Function LineCoefficients2D(ByVal P1 As TwoDPoint, ByVal P2 As TwoDPoint) As ThreeDPoint
    Dim L As New ThreeDPoint
    ' The coefficients satisfy L.X·x + L.Y·y = L.Z at both points. E.g. (0,0),(2,2) gives -2x + 2y
    ' = 0. L.X is zero for a horizontal line and L.Y is zero for a vertical one.
    L.X = P1.Y - P2.Y
    L.Y = P2.X - P1.X
    L.Z = P2.X * P1.Y - P1.X * P2.Y
    Return L
  End Function

  Public Function PointOnLineAtY(ByVal P1 As TwoDPoint, ByVal P2 As TwoDPoint, ByVal K As Double) As TwoDPoint
    Dim L As ThreeDPoint = LineCoefficients2D(P1, P2)
    ' Solves the line equation for x at y = K. E.g. (0,0),(2,4), K=2: (0 - 2·2)/-4 = 1, giving
    ' (1,2). For a horizontal line L.X is zero and the division yields infinity or NaN.
    Return New TwoDPoint((L.Z - L.Y * K) / L.X, K)
  End Function
  ''' <summary>
  ''' Returns True when the two segments share a point, under the exclusions below. Shared endpoints
  ''' are tested before any parallel test, so collinear segments joined end to end count as
  ''' intersecting.
  ''' </summary>
  Public Function SegmentsIntersect2D(ByVal a1 As TwoDPoint, ByVal a2 As TwoDPoint, ByVal b1 As TwoDPoint, ByVal b2 As TwoDPoint) As Boolean

    '如果两条线的起点或终点重合
    If a1.X = a2.X AndAlso a1.Y = a2.Y Then
      Return False
    End If
    If b1.X = b2.X AndAlso b1.Y = b2.Y Then
      Return False
    End If
    If (a1.X = b1.X AndAlso a1.Y = b1.Y) AndAlso (a2.X = b2.X AndAlso a2.Y = b2.Y) Then
      Return False '不考虑完全重合的情况
    End If
    If (a1.X = b2.X AndAlso a1.Y = b2.Y) AndAlso (a2.X = b1.X AndAlso a2.Y = b1.Y) Then
      Return False '不考虑跟自己连接的情况
    End If

    '线的起点或终点重合并且相连
    If a1.X = b1.X AndAlso a1.Y = b1.Y Then
      Return True
    End If
    If a1.X = b2.X AndAlso a1.Y = b2.Y Then
      Return True
    End If
    If a2.X = b1.X AndAlso a2.Y = b1.Y Then
      Return True
    End If
    If a2.X = b2.X AndAlso a2.Y = b2.Y Then
      Return True
    End If

    '求直线的一般方程
    Dim L1 As ThreeDPoint = LineCoefficients2D(a1, a2)
    Dim L2 As ThreeDPoint = LineCoefficients2D(b1, b2)
    '斜率不存在
    If L1.Y = 0 AndAlso L2.Y = 0 Then
      Return False
    End If
    '斜率相同
    If L1.X / L1.Y = L2.X / L2.Y Then
      ' With exactly one vertical line, one ratio is ±Infinity and never equals the other, so only
      ' true parallels stop here. Degenerate segments were already rejected, so L.X and L.Y are
      ' never both zero.
      Return False
    End If
    '斜率不存在但平行于X轴
    Dim Inter As TwoDPoint
    ' For a horizontal L1 and vertical L2 the point is read directly from the two one-variable
    ' equations, x = Z2/A2 and y = Z1/B1.
    If L1.X = 0 AndAlso L2.Y = 0 Then
      Inter.X = L2.Z / L2.X
      Inter.Y = L1.Z / L1.Y
    Else
      Inter = SolveLinearSystem2x2(L1.X, L1.Y, L1.Z, L2.X, L2.Y, L2.Z)
    End If
    ' An axis-parallel segment fixes one coordinate of the point exactly.
    If L1.Y = 0 Then Inter.X = a1.X
    If L1.X = 0 Then Inter.Y = a1.Y
    If L2.Y = 0 Then Inter.X = b1.X
    If L2.X = 0 Then Inter.Y = b1.Y
    '交点必须在线上
    Dim Loopcase1 As Boolean
    Dim Loopcase2 As Boolean
    ' The point must fall inside both coordinate ranges of each segment, checked with
    ' NumericMath.IsBetween at a 1e-20 tolerance. E.g. (0,0)-(2,2) and (0,2)-(2,0) meet at (1,1),
    ' which is inside both, so True.
    If NumericMath.IsBetween(a1.X, a2.X, Inter.X, False, 1.0E-20) AndAlso NumericMath.IsBetween(a1.Y, a2.Y, Inter.Y, False, 1.0E-20) Then
      Loopcase1 = True
    End If
    If NumericMath.IsBetween(b1.X, b2.X, Inter.X, False, 1.0E-20) AndAlso NumericMath.IsBetween(b1.Y, b2.Y, Inter.Y, False, 1.0E-20) Then
      Loopcase2 = True
    End If
    Return Loopcase1 AndAlso Loopcase2

  End Function
  ''' <summary>
  ''' 求两线段的交点
  ''' </summary>
  ''' <param name="a1">A1点</param>
  ''' <param name="a2">A2点</param>
  ''' <param name="b1">B1点</param>
  ''' <param name="b2">B2点</param>
  ''' <returns>两线段之间的交点</returns>
  ''' <remarks></remarks>
  Public Function SegmentIntersectionPoint2D(ByVal a1 As TwoDPoint, ByVal a2 As TwoDPoint, ByVal b1 As TwoDPoint, ByVal b2 As TwoDPoint, ByVal ThrowException As Boolean) As TwoDPoint

    '如果两条线的起点或终点重合
    If a1.X = a2.X AndAlso a1.Y = a2.Y Then
      ' Degenerate segments have no direction, so they raise a plain Exception.
      Throw New Exception '起点终点相同的线段
    End If
    If b1.X = b2.X AndAlso b1.Y = b2.Y Then
      Throw New Exception '起点终点相同的线段
    End If

    Dim Inter As TwoDPoint
    '求直线的一般方程
    Dim L1 As ThreeDPoint = LineCoefficients2D(a1, a2)
    Dim L2 As ThreeDPoint = LineCoefficients2D(b1, b2)
    '斜率不存在
    If L1.Y = 0 Then
      If L2.Y = 0 Then
        Throw New Exception '平行
      End If
    End If
    '斜率相同
    If L1.X / L1.Y = L2.X / L2.Y Then
      ' This parallel test runs before the shared-endpoint checks, so collinear segments joined
      ' end to end throw here instead of returning the shared point.
      Throw New Exception '平行
    End If
    '线的起点或终点重合并且相连
    If a1.X = b1.X AndAlso a1.Y = b1.Y Then
      ' A shared endpoint is returned exactly, without going through the division in
      ' SolveLinearSystem2x2.
      Return a1
    End If
    If a1.X = b2.X AndAlso a1.Y = b2.Y Then
      Return a1
    End If
    If a2.X = b1.X AndAlso a2.Y = b1.Y Then
      Return a2
    End If
    If a2.X = b2.X AndAlso a2.Y = b2.Y Then
      Return a2
    End If

    ' The parallel tests above guarantee a nonzero determinant, so the (0,0) default of
    ' SolveLinearSystem2x2 cannot occur here.
    Inter = SolveLinearSystem2x2(L1.X, L1.Y, L1.Z, L2.X, L2.Y, L2.Z)
    ' An axis-parallel segment fixes one coordinate of the point exactly.
    If L1.Y = 0 Then Inter.X = a1.X
    If L1.X = 0 Then Inter.Y = a1.Y
    If L2.Y = 0 Then Inter.X = b1.X
    If L2.X = 0 Then Inter.Y = b1.Y
    '交点必须在线上
    If Not ThrowException Then
      ' With ThrowException False the containment test is skipped, and the intersection of the
      ' infinite lines is returned even when it lies outside either segment.
      Return Inter
    End If
    Dim Loopcase1 As Boolean
    Dim Loopcase2 As Boolean
    If NumericMath.IsBetween(a1.X, a2.X, Inter.X, False, 1.0E-20) AndAlso NumericMath.IsBetween(a1.Y, a2.Y, Inter.Y, False, 1.0E-20) Then
      Loopcase1 = True
    End If
    If NumericMath.IsBetween(b1.X, b2.X, Inter.X, False, 1.0E-20) AndAlso NumericMath.IsBetween(b1.Y, b2.Y, Inter.Y, False, 1.0E-20) Then
      Loopcase2 = True
    End If
    If (Loopcase1 = True) AndAlso (Loopcase2 = True) Then
      Return Inter
    Else
      ' Reached only with ThrowException True, when the lines cross outside at least one of the
      ' segments.
      Throw New Exception '没有交点
    End If
  End Function
#End Region
End Module
