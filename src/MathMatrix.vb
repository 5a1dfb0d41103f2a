''' <summary>
''' Provides a dense matrix of Double values, Matrix1, together with module functions that build
''' identity, zero and one matrices and solve linear systems. Matrix1 keeps its size in Rows and
''' Columns and its cells in a zero-based Item array. Operators, element-wise functions and
''' factorisations such as Inverse and Cholesky return a new matrix. SetZero, SetOnes, the Fill and
''' Append methods change the instance, and EigenDecomposition also rotates the instance's own
''' cells. Failures return Nothing, which for this structure is a matrix with 0 rows, 0 columns and
''' no Item array, so callers check Rows before use. A 1-by-1 matrix, or a Double through the
''' widening conversion, acts as a scalar in +, - and *, and because assignment shares the Item
''' array, Clone is used wherever an independent copy is needed.
''' </summary>
Module MathMatrix

#Region "Modul-Functions"

    Function Identity(ByVal size As Long) As MathMatrix.Matrix1

        ' A new Double array starts at zero, so only the diagonal has to be written; for size 3
        ' the cells (0,0), (1,1) and (2,2) become 1.
        Dim result As New Matrix1(size)
        For i As Long = 0 To size - 1
            result.Item(i, i) = 1.0
        Next
        Return result

    End Function

    Function Zeros(ByVal rowCount As Long, ByVal columnCount As Long) As MathMatrix.Matrix1

        ' A columnCount of -1 asks for a square matrix, so Zeros(3, -1) is 3 by 3; ToDiagonal
        ' relies on this form.
        If columnCount = -1 Then columnCount = rowCount
        Dim result As New Matrix1(rowCount, columnCount)
        result.SetZero() 'reuse code
        Return result

    End Function

    Function Ones(ByVal rowCount As Integer, ByVal columnCount As Integer) As MathMatrix.Matrix1

        ' Same -1 convention as Zeros: Ones(2, -1) is a 2-by-2 matrix filled with 1.0.
        If columnCount = -1 Then columnCount = rowCount
        Dim result As New Matrix1(rowCount, columnCount)
        result.SetOnes()
        Return result

    End Function

    ''' <summary>
    ''' Solves A·X = B by Gauss-Jordan elimination with full pivoting on copies of both inputs, so
    ''' neither argument is changed. A must be square with matrixA.Rows rows and B must have the
    ''' same number of rows; each column of B is one right-hand side and yields the matching column
    ''' of X. A singular A returns Nothing, a Matrix1 with Rows = 0. Example: A = [[2,0],[0,4]] and
    ''' B = [[2],[8]] give X = [[1],[2]].
    ''' </summary>
    Function Solve(ByVal matrixA As Matrix1, ByVal matrixB As Matrix1) As MathMatrix.Matrix1

        Dim iColIn, iRowIndex, iIndexC, iIndexR, iPivotRow, iPivotCol, iMaxCol As Long
        iMaxCol = matrixB.Columns
        ' iipiv flags which columns have already served as pivot; iIndexRow and iIndexCol record
        ' the pivot row and column chosen at each step.
        Dim iipiv(matrixA.Rows), iIndexRow(matrixA.Rows), iIndexCol(matrixA.Rows) As Long
        ' Clone gives independent arrays; plain assignment of the structure would let the
        ' elimination overwrite the caller's Item data.
        Dim ainv As Matrix1 = matrixA.Clone() 'array for the left-hand side
        Dim ainvb As Matrix1 = matrixB.Clone() 'array for the right-hand side
        Dim iMaxValue, iHelp As Double

        'Gauss-Jordan
        For iColIn = 0 To matrixA.Rows - 1
            iipiv(iColIn) = 0
        Next

        ' Each pass picks one pivot from a column not used before, so unless a zero pivot ends the
        ' loop early, every column is used once.
        For iRowIndex = 0 To matrixA.Rows - 1
            iMaxValue = 0.0

            For iColIn = 0 To matrixA.Rows - 1 'search pivot element
                If iipiv(iColIn) <> 1 Then
                    For iIndexC = 0 To matrixA.Rows - 1
                        If iipiv(iIndexC) = 0 Then
                            ' The largest absolute value among unused rows and columns wins. With
                            ' >= a later equal candidate replaces an earlier one, and because
                            ' iMaxValue starts at 0 even an all-zero remaining block still yields
                            ' a pivot, which the singular check then rejects. Rows are screened
                            ' through iipiv too, since each earlier pivot was moved to the row
                            ' whose index equals its column.
                            If System.Math.Abs(ainv.Item(iColIn, iIndexC)) >= iMaxValue Then
                                iMaxValue = System.Math.Abs(ainv.Item(iColIn, iIndexC))
                                iPivotRow = iColIn
                                iPivotCol = iIndexC
                            End If
                        End If
                    Next
                End If
            Next
            ' Marking the column as used keeps later searches from choosing it again.
            iipiv(iPivotCol) = iipiv(iPivotCol) + 1

            ' The pivot is moved onto the diagonal by swapping row iPivotRow with row iPivotCol;
            ' swapping the right-hand side rows in step keeps each equation intact.
            If iPivotRow <> iPivotCol Then
                For iIndexC = 0 To matrixA.Rows - 1  'rows of the left part are exchanged
                    iHelp = ainv.Item(iPivotRow, iIndexC)
                    ainv.Item(iPivotRow, iIndexC) = ainv.Item(iPivotCol, iIndexC)
                    ainv.Item(iPivotCol, iIndexC) = iHelp
                Next

                For iIndexC = 0 To iMaxCol - 1 'complete right part is exchanged
                    iHelp = ainvb.Item(iPivotRow, iIndexC)
                    ainvb.Item(iPivotRow, iIndexC) = ainvb.Item(iPivotCol, iIndexC)
                    ainvb.Item(iPivotCol, iIndexC) = iHelp
                Next
            End If

            ' These pairs describe the interchanges applied to the left part, which the closing
            ' loop uses to reorder the columns of ainv.
            iIndexRow(iRowIndex) = iPivotRow ' index must be saved
            iIndexCol(iRowIndex) = iPivotCol ' index must be saved

            ' Only an exact zero counts as singular; a tiny but nonzero pivot is accepted and
            ' divided by.
            If ainv.Item(iPivotCol, iPivotCol) = 0.0 Then Return Nothing 'singular matrix

            iMaxValue = 1.0 / ainv.Item(iPivotCol, iPivotCol)
            ' Setting the pivot cell to 1 before scaling means it ends up holding 1/pivot, which
            ' is how ainv turns into the inverse in place; a pivot of 4 leaves 0.25 there.
            ainv.Item(iPivotCol, iPivotCol) = 1

            For iIndexC = 0 To matrixA.Rows - 1       'pivot row of the left part is scaled
                ainv.Item(iPivotCol, iIndexC) = ainv.Item(iPivotCol, iIndexC) * iMaxValue
            Next

            For iIndexC = 0 To iMaxCol - 1    'complete right part is calculated
                ainvb.Item(iPivotCol, iIndexC) = ainvb.Item(iPivotCol, iIndexC) * iMaxValue
            Next

            For iIndexR = 0 To matrixA.Rows - 1  'reduce non-pivot rows
                If iIndexR <> iPivotCol Then
                    iHelp = ainv.Item(iIndexR, iPivotCol)
                    ' Zeroing this cell before the subtraction leaves it at -factor/pivot, the
                    ' in-place inverse entry for that column, instead of the eliminated 0.
                    ainv.Item(iIndexR, iPivotCol) = 0.0

                    For iIndexC = 0 To matrixA.Rows - 1   'left part is reduced
                        ainv.Item(iIndexR, iIndexC) = ainv.Item(iIndexR, iIndexC) - ainv.Item(iPivotCol, iIndexC) * iHelp
                    Next

                    For iIndexC = 0 To iMaxCol - 1 'complete right part is reduced
                        ainvb.Item(iIndexR, iIndexC) = ainvb.Item(iIndexR, iIndexC) - ainvb.Item(iPivotCol, iIndexC) * iHelp
                    Next
                End If
            Next
        Next

        For iRowIndex = matrixA.Rows To 1 Step -1
            If iIndexRow(iRowIndex) <> iIndexCol(iRowIndex) Then
                For iIndexC = 0 To matrixA.Rows - 1  'columns of the left part are exchanged
                    iHelp = ainv.Item(iIndexC, iIndexRow(iRowIndex))
                    ainv.Item(iIndexC, iIndexRow(iRowIndex)) = ainv.Item(iIndexC, iIndexCol(iRowIndex))
                    ainv.Item(iIndexC, iIndexCol(iRowIndex)) = iHelp
                Next
            End If
        Next
        ' ainvb now holds X, one column per column of B; row interchanges only reorder equations,
        ' so the solution needs no unscrambling, and the column swaps above affect only ainv.
        Return ainvb

    End Function

#End Region

#Region "Structures"

    ''' <summary>
    ''' Matrizen Struktur für das Lineare Gleichungs System (LGS)
    ''' </summary><remarks></remarks>
    <Serializable> _
    Public Structure Matrix1

        ''' <summary>
        ''' Rows and Columns must match the bounds of Item, whose last cell is Item(Rows - 1,
        ''' Columns - 1); methods size their loops from these counts, not from the array bounds. A
        ''' default Matrix1, which is what Return Nothing yields, has both counts 0 and Item unset.
        ''' </summary>
        Dim Rows As Long
        Dim Columns As Long
        ''' <summary>
        ''' Item is an array, so copying a Matrix1 by assignment copies only the reference and both
        ''' copies then read and write the same cells; Clone gives an independent copy.
        ''' </summary>
        Dim Item(,) As Double

        ''' <summary>
        ''' columnCount = -1, the default, makes the matrix square, so New Matrix1(3) is 3 by 3 and
        ''' New Matrix1(2, 4) is 2 by 4.
        ''' </summary>
        Public Sub New(ByVal rowCount As Integer, Optional ByVal columnCount As Integer = -1)

            Dim cols As Integer
            If columnCount = -1 Then
                cols = rowCount
            Else
                cols = columnCount
            End If
            Rows = rowCount
            Columns = cols
            ' ReDim gives a fresh zero-filled array, which Identity and the product in operator *
            ' rely on.
            ReDim Item(Rows - 1, Columns - 1)

        End Sub

#Region "Constructor"

        ''' <summary>
        ''' The widening conversion lets a Double be used wherever a Matrix1 is expected; it becomes
        ''' a 1-by-1 matrix, which +, - and * treat as a scalar, so m * 2.0 doubles every element.
        ''' </summary>
        Public Shared Widening Operator CType(ByVal value As Double) As MathMatrix.Matrix1
            Dim result As New Matrix1(1, 1)
            result.Item(0, 0) = value
            Return result
        End Operator

#End Region

#Region "Operators"

        ''' <summary>
        ''' Berechnet Addition nach A+B
        ''' </summary><remarks></remarks>
        Public Shared Operator +(ByVal a As Matrix1, ByVal b As Matrix1) As Matrix1

            Dim aRows As Integer = a.Rows
            Dim aCols As Integer = a.Columns
            Dim bRows As Integer = b.Rows
            Dim bCols As Integer = b.Columns
            Dim result As Matrix1
            Dim i, j As Integer

            ' A 1-by-1 operand on either side is broadcast as a scalar, and when both are 1-by-1
            ' this first branch handles it. Example: [5] + [[1,2],[3,4]] = [[6,7],[8,9]].
            If aRows = 1 And aCols = 1 Then
                Dim scalar As Double = a.Item(0, 0)
                result = New Matrix1(bRows, bCols)
                For i = 0 To bRows - 1
                    For j = 0 To bCols - 1
                        result.Item(i, j) = b.Item(i, j) + scalar
                    Next
                Next
                Return result
            ElseIf bRows = 1 And bCols = 1 Then
                Dim scalar As Double = b.Item(0, 0)
                result = New Matrix1(aRows, aCols)
                For i = 0 To aRows - 1
                    For j = 0 To aCols - 1
                        result.Item(i, j) = a.Item(i, j) + scalar
                    Next
                Next
                Return result
            ElseIf aRows <> bRows Or aCols <> bCols Then
                ' Differing shapes return Nothing, a 0-by-0 Matrix1, rather than throwing.
                Return Nothing
            Else
                result = New Matrix1(aRows, aCols)
                For i = 0 To aRows - 1
                    For j = 0 To aCols - 1
                        result.Item(i, j) = a.Item(i, j) + b.Item(i, j)
                    Next
                Next
                Return result
            End If

        End Operator

        ''' <summary>
        ''' Berechnet Subtraktion nach A-B
        ''' </summary><remarks></remarks>
        Public Shared Operator -(ByVal a As Matrix1, ByVal b As Matrix1) As Matrix1

            Dim aRows As Integer = a.Rows
            Dim aCols As Integer = a.Columns
            Dim bRows As Integer = b.Rows
            Dim bCols As Integer = b.Columns
            Dim result As Matrix1
            Dim i, j As Integer

            ' Operand order is kept in the scalar case: [10] - [[1,2]] gives [[9,8]], while
            ' [[1,2]] - [10] gives [[-9,-8]].
            If aRows = 1 And aCols = 1 Then
                Dim scalar As Double = a.Item(0, 0)
                result = New Matrix1(bRows, bCols)
                For i = 0 To bRows - 1
                    For j = 0 To bCols - 1
                        result.Item(i, j) = scalar - b.Item(i, j)
                    Next
                Next
                Return result
            ElseIf bRows = 1 And bCols = 1 Then
                Dim scalar As Double = b.Item(0, 0)
                result = New Matrix1(aRows, aCols)
                For i = 0 To aRows - 1
                    For j = 0 To aCols - 1
                        result.Item(i, j) = a.Item(i, j) - scalar
                    Next
                Next
                Return result
            ElseIf aRows <> bRows Or aCols <> bCols Then
                ' Shapes that neither match nor involve a 1-by-1 operand return Nothing.
                Return Nothing
            Else
                result = New Matrix1(aRows, aCols)
                For i = 0 To aRows - 1
                    For j = 0 To aCols - 1
                        result.Item(i, j) = a.Item(i, j) - b.Item(i, j)
                    Next
                Next
                Return result
            End If

        End Operator

        ''' <summary>
        ''' Berechnet  nach A*B
        ''' </summary><remarks></remarks>
        Public Shared Operator *(ByVal a As Matrix1, ByVal b As Matrix1) As PelsaNex.MathMatrix.Matrix1

            Dim aRows As Integer = a.Rows
            Dim aCols As Integer = a.Columns
            Dim bRows As Integer = b.Rows
            Dim bCols As Integer = b.Columns

            ' A 1-by-1 operand scales every element of the other, so the inner-dimension check
            ' below applies only when neither side is 1-by-1; [3] times a 2-by-4 matrix is allowed
            ' although 1 is not 2.
            If aRows = 1 And aCols = 1 Then
                Dim scalar As Double = a.Item(0, 0)
                Dim result As New Matrix1(bRows, bCols)
                For i As Integer = 0 To bRows - 1
                    For ii As Integer = 0 To bCols - 1
                        result.Item(i, ii) = b.Item(i, ii) * scalar
                    Next
                Next
                Return result
            ElseIf bRows = 1 And bCols = 1 Then
                Dim scalar As Double = b.Item(0, 0)
                Dim result As New Matrix1(aRows, aCols)
                For i As Integer = 0 To aRows - 1
                    For ii As Integer = 0 To aCols - 1
                        result.Item(i, ii) = a.Item(i, ii) * scalar
                    Next
                Next
                Return result
            ElseIf aCols <> bRows Then
                ' A true matrix product needs a.Columns = b.Rows; otherwise Nothing is returned.
                Return Nothing
            Else
                Dim i As Integer
                Dim ii As Integer
                Dim iii As Integer
                Dim result As New Matrix1
                result.Rows = aRows
                result.Columns = bCols
                ' The fresh array is zero-filled, which the += accumulation below depends on.
                ReDim result.Item(aRows - 1, bCols - 1)
                For i = 0 To aRows - 1
                    For ii = 0 To bCols - 1
                        For iii = 0 To aCols - 1
                            ' Entry (i, ii) is the dot product of row i of a and column ii of b; a
                            ' 2-by-3 times a 3-by-4 matrix gives 2 by 4, each entry summing 3
                            ' products.
                            result.Item(i, ii) += a.Item(i, iii) * b.Item(iii, ii)
                        Next
                    Next
                Next
                Return result
            End If

        End Operator

        ''' <summary>
        ''' Hadamard Product Berechnet nach A()*B()
        ''' </summary><remarks></remarks>
        Public Shared Operator &(ByVal a As Matrix1, ByVal b As Matrix1) As Matrix1

            Dim aRows As Integer = a.Rows
            Dim aCols As Integer = a.Columns
            Dim bRows As Integer = b.Rows
            Dim bCols As Integer = b.Columns

            ' Unlike +, - and *, the element-wise product has no scalar case: a 1-by-1 operand
            ' with a larger matrix returns Nothing. Example: [[1,2]] & [[3,4]] = [[3,8]].
            If aRows <> bRows Or aCols <> bCols Then
                Return Nothing
            Else
                Dim result As Matrix1 = New Matrix1(aRows, aCols)
                For i As Integer = 0 To aRows - 1
                    For j As Integer = 0 To aCols - 1
                        result.Item(i, j) = a.Item(i, j) * b.Item(i, j)
                    Next
                Next
                Return result
            End If

        End Operator

        ''' <summary>
        ''' Potenz A^n durch wiederholte Multiplikation, negative Exponenten über die Inverse
        ''' </summary><remarks></remarks>
        Public Shared Operator ^(ByVal a As Matrix1, ByVal b As Long) As Matrix1

            ' Only square matrices can be raised to a power; others return Nothing.
            If a.IsSquare() = False Then Return Nothing
            Dim size As Integer = a.Rows
            Dim result As New Matrix1(size)
            If b = 0 Then
                result = PelsaNex.MathMatrix.Identity(size)
            ElseIf b = 1 Then
                ' This copy of the structure shares the Item array with a, so writing to the
                ' result of a^1 also changes a.
                result = a
            Else
                If b > 1 Then
                    ' Powers above 1 start from the identity and multiply b times, so a^3 =
                    ' I·a·a·a and costs b full products.
                    result = PelsaNex.MathMatrix.Identity(size)
                    For i As Integer = 1 To b
                        result *= a
                    Next
                ElseIf b < 1 Then
                    ' Negative exponents multiply by the inverse instead: a^-2 = I·inv·inv.
                    ' Inverse returns Nothing for a singular a.
                    Dim inv As Matrix1 = a.Inverse()
                    result = PelsaNex.MathMatrix.Identity(size)
                    For i As Integer = 1 To -b
                        result *= inv
                    Next
                End If
            End If
            Return result

        End Operator

        ''' <summary>
        ''' compare if A=B, for every single Item(x, y)
        ''' </summary><remarks></remarks>
        Public Shared Operator =(ByVal a As Matrix1, ByVal b As Matrix1) As Boolean

            ' Comparison is exact per Double, with no tolerance, and a NaN cell makes a matrix
            ' unequal even to itself. Two 0-by-0 matrices, such as values returned as Nothing,
            ' compare equal, which ColumnMax and ColumnMin use.
            If a.Rows <> b.Rows Or a.Columns <> b.Columns Then
                Return False
            Else
                Dim rowCount As Integer = a.Rows
                Dim colCount As Integer = a.Columns
                For i As Integer = 0 To rowCount - 1
                    For j As Integer = 0 To colCount - 1
                        If a.Item(i, j) <> b.Item(i, j) Then Return False
                    Next
                Next
            End If
            Return True

        End Operator

        ''' <summary>
        ''' compare if A<>B, for every single Item(x, y)
        ''' </summary><remarks></remarks>
        Public Shared Operator <>(ByVal a As Matrix1, ByVal b As Matrix1) As Boolean

            ' This mirrors =, so for any pair exactly one of the two operators is True.
            If a.Rows <> b.Rows Or a.Columns <> b.Columns Then
                Return True
            Else
                Dim rowCount As Integer = a.Rows
                Dim colCount As Integer = a.Columns
                For i As Integer = 0 To rowCount - 1
                    For j As Integer = 0 To colCount - 1
                        If a.Item(i, j) <> b.Item(i, j) Then Return True
                    Next
                Next
            End If
            Return False

        End Operator

#End Region

#Region "Value Modification"

        ''' <summary>
        ''' Set alle Werte auf 0
        ''' </summary><remarks></remarks>
        Public Sub SetZero()

            ' Works in place, so every copy of this structure that refers to the same Item array
            ' sees the zeros.
            For i As Long = 0 To Rows - 1
                For j As Long = 0 To Columns - 1
                    Item(i, j) = 0.0
                Next
            Next

        End Sub

        ''' <summary>
        ''' Set alle Werte auf 1
        ''' </summary><remarks></remarks>
        Public Sub SetOnes()

            For i As Long = 0 To Rows - 1
                For j As Long = 0 To Columns - 1
                    Item(i, j) = 1.0
                Next
            Next

        End Sub

        ''' <summary>
        ''' Bildet Zufallswerte für die Matrix
        ''' mit randomReset wird Randomize aufgerufen
        ''' </summary><remarks></remarks>
        Public Sub FillRandom(ByVal randomReset As Boolean)

            ' Randomize reseeds Rnd from the system timer; without it Rnd continues its current
            ' sequence, which restarts identically on each program run.
            If randomReset = True Then Randomize()
            For i As Long = 0 To Rows - 1
                For j As Long = 0 To Columns - 1
                    ' Rnd returns values in [0, 1), stored here as Double.
                    Item(i, j) = Rnd()
                Next
            Next

        End Sub

        ''' <summary>
        ''' erzeugt ganzzahlige zufallswerte für die Matrix
        ''' </summary><remarks></remarks>
        Public Sub FillRandomRange(ByVal lowValue As Integer, ByVal highValue As Integer, ByVal randomReset As Boolean)

            ' Randomize only reseeds Rnd; the bounds go unchanged to
            ' NumericMath.RandomIntegerInRange for every cell.
            If randomReset = True Then Randomize()
            For i As Long = 0 To Rows - 1
                For j As Long = 0 To Columns - 1
                    Item(i, j) = NumericMath.RandomIntegerInRange(lowValue, highValue, True)
                Next
            Next

        End Sub

        ''' <summary>
        ''' appends the rows of a matrix at the end
        ''' </summary><remarks></remarks>
        Public Sub AppendRows(ByVal other As Matrix1)

            Dim oldRows, otherCols, i, j, otherRows, oldCols As Integer
            Dim copy As New Matrix1(Rows, Columns)
            oldRows = Rows
            oldCols = Columns
            otherRows = other.Rows
            otherCols = other.Columns
            ' Column counts must agree; otherwise the call returns silently and the matrix stays
            ' as it was, so a caller that needs to know compares Columns first.
            If oldCols <> otherCols Then
                Exit Sub
            Else
                ' The old values are cloned first because ReDim without Preserve discards them,
                ' and Preserve can only resize the last dimension, while here the first one grows.
                ' Example: a 2-by-3 matrix plus a 1-by-3 gives 3 by 3 with the new row at index 2.
                copy = Clone()
                Rows += otherRows
                ' ReDim assigns a new array to this instance only; other copies of the structure
                ' keep the old array and the old Rows.
                ReDim Item(oldRows - 1 + otherRows, oldCols - 1)
                For i = 0 To oldRows - 1
                    For j = 0 To oldCols - 1
                        Item(i, j) = copy.Item(i, j)
                    Next
                Next
                For i = 0 To otherRows - 1
                    For j = 0 To otherCols - 1
                        Item(oldRows + i, j) = other.Item(i, j)
                    Next
                Next
            End If

        End Sub

        ''' <summary>
        ''' appends the columns of a matrix at the end
        ''' </summary><remarks></remarks>
        Public Sub AppendColumns(ByVal other As Matrix1)

            Dim oldRows, oldCols, otherRows, otherCols, i, j As Integer
            oldRows = Rows
            oldCols = Columns
            otherRows = other.Rows
            otherCols = other.Columns
            ' Row counts must agree; otherwise the call returns without changing anything.
            If oldRows <> otherRows Then
                Exit Sub
            Else
                Columns += otherCols
                ' Here the last dimension grows, so ReDim Preserve keeps the existing cells and
                ' only columns from oldCols onward need filling; 2 by 2 plus 2 by 1 becomes 2 by
                ' 3.
                ReDim Preserve Item(oldRows - 1, oldCols - 1 + otherCols)
                For i = 0 To oldRows - 1
                    For j = 0 To otherCols - 1
                        Item(i, oldCols + j) = other.Item(i, j)
                    Next
                Next
            End If

        End Sub

#End Region

#Region "property-returning a new matrix"

        ''' <summary>
        ''' inverse of a Matrix
        ''' </summary><remarks></remarks>
        Public Function Inverse() As Matrix1

            Dim iPivotRow, iPivotCol As Long
            ' Same Gauss-Jordan scheme as Solve but with no right-hand side: the clone becomes its
            ' own inverse in place, leaving this matrix unchanged. Rows is used for both
            ' dimensions, so the matrix is expected to be square; a singular one returns Nothing,
            ' a 0-by-0 Matrix1.
            Dim result As Matrix1 = Clone()
            Dim iIndexC As Long
            Dim iNumRows As Integer = Rows
            Dim iRow As Long
            Dim iRowIndex As Long
            Dim iIndexR As Integer
            Dim iPivot(iNumRows), iIndexRow(iNumRows), iIndexCol(iNumRows) As Integer
            Dim iMaxValue As Double
            Dim iHelp As Double

            For iRow = 0 To iNumRows - 1
                iPivot(iRow) = 0
            Next

            For iRowIndex = 0 To iNumRows - 1
                iMaxValue = 0.0
                For iRow = 0 To iNumRows - 1 'search pivot element
                    If iPivot(iRow) <> 1 Then
                        For iIndexC = 0 To iNumRows - 1
                            If iPivot(iIndexC) = 0 Then
                                ' The largest absolute candidate among unused rows and columns is
                                ' taken; as in Solve, >= and the zero start still produce a pivot
                                ' for an all-zero block so the singular check can act.
                                If System.Math.Abs(result.Item(iRow, iIndexC)) >= iMaxValue Then
                                    iMaxValue = System.Math.Abs(result.Item(iRow, iIndexC))
                                    iPivotRow = iRow
                                    iPivotCol = iIndexC
                                End If
                            End If
                        Next
                    End If
                Next
                iPivot(iPivotCol) = iPivot(iPivotCol) + 1

                If iPivotRow <> iPivotCol Then
                    For iIndexC = 0 To iNumRows - 1   'rows are exchanged
                        iHelp = result.Item(iPivotRow, iIndexC)
                        result.Item(iPivotRow, iIndexC) = result.Item(iPivotCol, iIndexC)
                        result.Item(iPivotCol, iIndexC) = iHelp
                    Next
                End If

                iIndexRow(iRowIndex) = iPivotRow
                iIndexCol(iRowIndex) = iPivotCol
                ' Only an exact zero pivot counts as singular.
                If result.Item(iPivotCol, iPivotCol) = 0.0 Then Return Nothing
                iMaxValue = 1.0 / result.Item(iPivotCol, iPivotCol)
                ' Setting the pivot cell to 1 before scaling leaves 1/pivot there; for the 1-by-1
                ' matrix [2] the cell goes to 1 and then to 0.5, its inverse.
                result.Item(iPivotCol, iPivotCol) = 1

                For iIndexC = 0 To iNumRows - 1   'pivot row is scaled
                    result.Item(iPivotCol, iIndexC) = result.Item(iPivotCol, iIndexC) * iMaxValue
                Next

                For iIndexR = 0 To iNumRows - 1   'reduce non-pivot rows
                    If iIndexR <> iPivotCol Then
                        iHelp = result.Item(iIndexR, iPivotCol)
                        ' Clearing the cell first makes it end at -factor/pivot, the inverse's
                        ' entry, instead of the eliminated 0.
                        result.Item(iIndexR, iPivotCol) = 0.0

                        For iIndexC = 0 To iNumRows - 1   'the row is reduced
                            result.Item(iIndexR, iIndexC) = result.Item(iIndexR, iIndexC) - result.Item(iPivotCol, iIndexC) * iHelp
                        Next
                    End If
                Next
            Next

            ' Each row swap done on the matrix corresponds to a column swap of its inverse, so the
            ' recorded pairs are undone from last to first to restore the column order.
            For iRowIndex = iNumRows - 1 To 0 Step -1
                If iIndexRow(iRowIndex) <> iIndexCol(iRowIndex) Then
                    For iIndexC = 0 To iNumRows - 1  'columns are exchanged
                        iHelp = result.Item(iIndexC, iIndexRow(iRowIndex))
                        result.Item(iIndexC, iIndexRow(iRowIndex)) = result.Item(iIndexC, iIndexCol(iRowIndex))
                        result.Item(iIndexC, iIndexCol(iRowIndex)) = iHelp
                    Next
                End If
            Next
            Return result
        End Function

        ''' <summary>
        '''  calculates Eigenvalues & Eigenvectors of a symmetric Matrix with the JACOBI ITERATIVE METHOD
        ''' </summary><remarks></remarks>
        Public Function EigenDecomposition() As Matrix1

            Dim j, m, k, n As Long
            Dim iterations, rotations, kMin As Long
            Dim g, h, t, theta, c, s, tau, threshold, sumOffDiag, p As Double
            Dim eigenValues, eigenVectors, bVector, zVector As Matrix1

            ' Jacobi rotations need an exactly symmetric matrix, otherwise Nothing. The rotations
            ' overwrite the upper triangle of this matrix's own Item array, so the input is
            ' changed; the diagonal itself is never written, because the running eigenvalues live
            ' in eigenValues.
            If IsSymmetric() = False Then Return Nothing
            n = Rows
            eigenValues = New Matrix1(n, 1)
            eigenValues = Diagonal() 'copy diagonal to vector
            eigenVectors = New Matrix1(n)
            ' eigenVectors starts as the identity and accumulates every rotation, so its columns
            ' end as the eigenvectors.
            eigenVectors = Identity(n)
            bVector = New Matrix1(n, 1)
            ' bVector keeps the diagonal as of the start of a sweep and zVector the change made
            ' during it; adding them once per sweep below limits rounding in the eigenvalues.
            bVector = Diagonal() 'copy diagonal to vector
            zVector = New Matrix1(n, 1)
            zVector = Zeros(n, 1)
            rotations = 0
            ' Each pass of the Do loop is one sweep over all pairs (j, m) with j < m; indices in
            ' this method are 1-based and shifted by -1 on access.
            iterations = 1 'begin iterations
            Do
                sumOffDiag = 0.0
                'sum of the off-diagonal elements
                For j = 1 To n - 1
                    For m = j + 1 To n
                        ' Only the upper triangle is summed and rotated; the lower triangle is
                        ' neither read nor updated.
                        sumOffDiag += System.Math.Abs(Item(j - 1, m - 1))
                    Next
                Next
                ' Convergence is tested as an exactly zero sum; elements become exactly 0 either
                ' after their own rotation or through the negligible-element test below.
                If sumOffDiag = 0.0 Then
                    'sort eigenvalues ascending together with their eigenvectors
                    For j = 1 To n - 1
                        kMin = j
                        ' Selection sort: for position j the smallest remaining eigenvalue is
                        ' found, <= taking the last of equal values, and swapped in together with
                        ' its eigenvector column, giving ascending order.
                        p = eigenValues.Item(j - 1, 0)
                        For k = j + 1 To n
                            If eigenValues.Item(k - 1, 0) <= p Then
                                kMin = k
                                p = eigenValues.Item(k - 1, 0)
                            End If
                        Next
                        If kMin <> j Then
                            eigenValues.Item(kMin - 1, 0) = eigenValues.Item(j - 1, 0)
                            eigenValues.Item(j - 1, 0) = p
                            For k = 1 To n
                                p = eigenVectors.Item(k - 1, j - 1)
                                eigenVectors.Item(k - 1, j - 1) = eigenVectors.Item(k - 1, kMin - 1)
                                eigenVectors.Item(k - 1, kMin - 1) = p
                            Next
                        End If
                    Next

                    ' The result is n by n+1: column 0 holds the eigenvalues and column k+1 the
                    ' eigenvector for the eigenvalue in row k, so n = 2 gives a 2-by-3 matrix.
                    Dim result As Matrix1 = New Matrix1(n, n + 1)
                    result = eigenValues.Clone()
                    result.AppendColumns(eigenVectors)
                    Return result
                End If
                If iterations < 4 Then
                    ' During the first three sweeps only elements above 0.2·sum/n² are rotated; n
                    ' = 3 and a sum of 0.9 give a threshold of 0.02. From the fourth sweep on
                    ' every nonzero element qualifies.
                    threshold = 0.2 * sumOffDiag / (n ^ 2)
                Else
                    threshold = 0.0
                End If

                For j = 1 To n - 1
                    For m = j + 1 To n
                        g = 100.0 * System.Math.Abs(Item(j - 1, m - 1))
                        ' From the fifth sweep on, an element is set to 0 without rotating when
                        ' 100 times its size no longer changes either diagonal value in floating
                        ' point, so it is negligible against both.
                        If iterations > 4 And System.Math.Abs(eigenValues.Item(j - 1, 0)) + g = _
                            System.Math.Abs(eigenValues.Item(j - 1, 0)) And _
                            System.Math.Abs(eigenValues.Item(m - 1, 0)) + g = _
                            System.Math.Abs(eigenValues.Item(m - 1, 0)) Then
                            Item(j - 1, m - 1) = 0.0
                        ElseIf System.Math.Abs(Item(j - 1, m - 1)) > threshold Then
                            h = eigenValues.Item(m - 1, 0) - eigenValues.Item(j - 1, 0)
                            ' When 100·|a_jm| is negligible against the diagonal difference h, t =
                            ' a_jm/h is used directly instead of solving for theta.
                            If System.Math.Abs(h) + g = System.Math.Abs(h) Then
                                t = Item(j - 1, m - 1) / h
                            Else
                                theta = 0.5 * h / Item(j - 1, m - 1)
                                ' t is the root of t² + 2θt - 1 = 0 with the smaller magnitude,
                                ' carrying the sign of θ, so |t| <= 1; it is the tangent of the
                                ' rotation that zeroes this element, and θ = 0 gives t = 1.
                                t = 1.0 / (System.Math.Abs(theta) + System.Math.Sqrt(1.0 + theta ^ 2))
                                If theta < 0.0 Then t = -t
                            End If
                            c = 1.0 / System.Math.Sqrt(1.0 + t ^ 2)
                            s = t * c
                            ' c and s are the cosine and sine for that tangent; tau = s/(1+c) lets
                            ' the updates below be written as small corrections, g - s(h + g·tau),
                            ' instead of c·g - s·h.
                            tau = s / (1.0 + c)
                            h = t * Item(j - 1, m - 1)
                            ' The diagonal pair moves by ±t·a_jm, and zVector records the same
                            ' change for the end-of-sweep update.
                            zVector.Item(j - 1, 0) -= h
                            zVector.Item(m - 1, 0) += h
                            eigenValues.Item(j - 1, 0) -= h
                            eigenValues.Item(m - 1, 0) += h
                            Item(j - 1, m - 1) = 0.0
                            ' The three loops rotate rows and columns j and m, split into k < j, j
                            ' < k < m and k > m so that each access stays in the upper triangle.
                            For k = 1 To j - 1
                                g = Item(k - 1, j - 1)
                                h = Item(k - 1, m - 1)
                                Item(k - 1, j - 1) = g - s * (h + g * tau)
                                Item(k - 1, m - 1) = h + s * (g - h * tau)
                            Next
                            For k = j + 1 To m - 1
                                g = Item(j - 1, k - 1)
                                h = Item(k - 1, m - 1)
                                Item(j - 1, k - 1) = g - s * (h + g * tau)
                                Item(k - 1, m - 1) = h + s * (g - h * tau)
                            Next
                            For k = m + 1 To n
                                g = Item(j - 1, k - 1)
                                h = Item(m - 1, k - 1)
                                Item(j - 1, k - 1) = g - s * (h + g * tau)
                                Item(m - 1, k - 1) = h + s * (g - h * tau)
                            Next
                            ' The same rotation applied to columns j and m of eigenVectors
                            ' accumulates the product of all rotations.
                            For k = 1 To n
                                g = eigenVectors.Item(k - 1, j - 1)
                                h = eigenVectors.Item(k - 1, m - 1)
                                eigenVectors.Item(k - 1, j - 1) = g - s * (h + g * tau)
                                eigenVectors.Item(k - 1, m - 1) = h + s * (g - h * tau)
                            Next
                            rotations += 1
                        End If
                    Next
                Next
                ' Once per sweep the diagonal is rebuilt from bVector plus the summed changes, and
                ' zVector is cleared.
                For j = 1 To n
                    bVector.Item(j - 1, 0) += zVector.Item(j - 1, 0)
                    eigenValues.Item(j - 1, 0) = bVector.Item(j - 1, 0)
                    zVector.Item(j - 1, 0) = 0.0
                Next
                iterations += 1
            Loop Until iterations > 50

            ' Reached after 50 sweeps without the off-diagonal sum being exactly zero at the start
            ' of a sweep; no partial result is returned.
            Return Nothing
        End Function

        '--------------------------------------------------------------------------------
        ' Extrahiert eine Teilmatrix
        '--------------------------------------------------------------------------------
        Function Submatrix(ByVal rowStart As Long, ByVal colStart As Long, ByVal rowEnd As Long, _
                                   ByVal colEnd As Long) As Matrix1

            ' Indices are 1-based and inclusive, unlike the zero-based Item: Submatrix(2, 1, 3, 2)
            ' copies Item(1..2, 0..1) into a 2-by-2 result. No range check is made, so indices
            ' outside the matrix raise the array's IndexOutOfRangeException.
            Dim AMatrix As New Matrix1(rowEnd - rowStart + 1, colEnd - colStart + 1)

            For k As Long = rowStart - 1 To rowEnd - 1
                For j As Long = colStart - 1 To colEnd - 1
                    AMatrix.Item(k - rowStart + 1, j - colStart + 1) = Item(k, j)
                Next
            Next

            Return AMatrix

        End Function

        '--------------------------------------------------------------------------------
        ' Extrahiert die Zeilen rowStart bis rowEnd
        '--------------------------------------------------------------------------------
        Function SliceRows(ByVal rowStart As Long, ByVal rowEnd As Long) As Matrix1

            ' rowStart and rowEnd are 1-based and inclusive; SliceRows(2, 3) on a 4-by-5 matrix
            ' gives 2 by 5 from Item rows 1 and 2.
            Dim AMatrix As New Matrix1(rowEnd - rowStart + 1, Columns)

            For k As Long = rowStart - 1 To rowEnd - 1
                For j As Long = 0 To Columns - 1
                    AMatrix.Item(k - rowStart + 1, j) = Item(k, j)
                Next
            Next

            Return AMatrix

        End Function


        '--------------------------------------------------------------------------------
        ' Extrahiert die Spalten columnStart bis columnEnd
        '--------------------------------------------------------------------------------
        Function SliceColumns(ByVal columnStart As Long, ByVal columnEnd As Long) As Matrix1

            ' Also 1-based and inclusive: SliceColumns(1, 1) returns the first column as a
            ' Rows-by-1 matrix.
            Dim AMatrix As New Matrix1(Rows, columnEnd - columnStart + 1)

            For k As Long = columnStart - 1 To columnEnd - 1
                For j As Long = 0 To Rows - 1
                    AMatrix.Item(j, k - columnStart + 1) = Item(j, k)
                Next
            Next

            Return AMatrix

        End Function


        ''' <summary>
        ''' erzeugt aus den Diagonalelementen der Matrix einen
        ''' One Dimensonal Vector
        ''' </summary><remarks></remarks>
        Public Function Diagonal() As Matrix1

            Dim result As Matrix1
            ' Only square matrices have a diagonal here, and others give Nothing. The result is a
            ' column vector, so [[1,2],[3,4]] yields [[1],[4]].
            If IsSquare() = False Then Return Nothing
            Dim size As Long = Rows
            result = Zeros(size, 1)
            For i As Long = 0 To size - 1
                result.Item(i, 0) = Item(i, i)
            Next
            Return result

        End Function

        ''' <summary>
        ''' erzeugt aus Vector eine DiagonalMatrix, nur ONE DIMENSIONAL allowed
        ''' </summary><remarks></remarks>
        Public Function ToDiagonal() As Matrix1

            Dim j, i As Integer
            Dim size As Long
            Dim result As Matrix1

            ' A column vector is checked first, so a 1-by-1 matrix takes this branch; a 3-by-1
            ' [a,b,c] becomes the 3-by-3 matrix with a, b, c on its diagonal and zeros elsewhere.
            If Columns = 1 Then
                size = Rows
                result = PelsaNex.MathMatrix.Zeros(size, -1)
                For i = 0 To size - 1
                    For j = 0 To size - 1
                        result.Item(i, i) = Item(i, 0)
                    Next
                Next
            ElseIf Rows = 1 Then
                size = Columns
                result = PelsaNex.MathMatrix.Zeros(size, -1)
                For i = 0 To size - 1
                    For j = 0 To size - 1
                        result.Item(i, i) = Item(0, i)
                    Next
                Next
            Else
                ' Anything that is neither a single row nor a single column returns Nothing.
                Return Nothing
            End If
            Return result

        End Function

        ''' <summary>
        ''' Row vector with the maximum of each column
        ''' </summary><remarks></remarks>
        Public Function ColumnMax() As Matrix1
            'get maximums of columns
            Dim iCounterY, iCounterX As Long
            Dim iMax As Double
            Dim iNumRows, iNumCols As Long
            Dim result As Matrix1
            iNumRows = Rows
            iNumCols = Columns
            ' Me = Nothing uses the overloaded = and is True for any 0-by-0 matrix, such as a
            ' failed result passed on, so Item is then never read.
            If Me = Nothing OrElse _
               iNumRows = 0 OrElse iNumCols = 0 Then Return Nothing
            result = Zeros(1, iNumCols)

            For iCounterX = 0 To iNumCols - 1
                ' Each column starts from its row-0 value; [[1,5],[3,2]] gives the row vector
                ' [[3,5]].
                iMax = Item(0, iCounterX)
                For iCounterY = 0 To iNumRows - 1
                    If iMax < Item(iCounterY, iCounterX) Then
                        iMax = Item(iCounterY, iCounterX)
                    End If
                Next
                result.Item(0, iCounterX) = iMax
            Next
            Return result

        End Function

        ''' <summary>
        ''' Row vector with the minimum of each column
        ''' </summary><remarks></remarks>
        Public Function ColumnMin() As Matrix1
            'get minimums of columns
            Dim iCounterY, iCounterX As Long
            Dim iMin As Double
            Dim iNumRows, iNumCols As Long
            Dim result As Matrix1
            iNumRows = Rows
            iNumCols = Columns

            If Me = Nothing OrElse _
               iNumRows = 0 OrElse iNumCols = 0 Then Return Nothing
            result = Zeros(1, iNumCols)

            For iCounterX = 0 To iNumCols - 1
                ' Each column starts from its row-0 value; [[1,5],[3,2]] gives the row vector
                ' [[1,2]].
                iMin = Item(0, iCounterX)
                For iCounterY = 0 To iNumRows - 1
                    If iMin > Item(iCounterY, iCounterX) Then
                        iMin = Item(iCounterY, iCounterX)
                    End If
                Next
                result.Item(0, iCounterX) = iMin
            Next
            Return result

        End Function

        ''' <summary>
        ''' Says ABSOLUTE Value for every matrix item in
        ''' </summary><remarks></remarks>
        Public Function Abs() As Matrix1

            Dim i, j As Long
            Dim rowCount, colCount As Long
            rowCount = Rows
            colCount = Columns
            Dim result As New Matrix1(rowCount, colCount)
            result = Zeros(rowCount, colCount)
            For j = 0 To colCount - 1
                For i = 0 To rowCount - 1
                    ' Element-wise and shape-preserving: [[-1,2]] becomes [[1,2]].
                    result.Item(i, j) = System.Math.Abs(Item(i, j))
                Next
            Next
            Return result

        End Function

        ''' <summary>
        ''' Root OF EVERY ITEM IN THE matrix
        ''' </summary><remarks></remarks>
        Public Function Sqrt() As Matrix1

            Dim i, j As Long
            Dim rowCount, colCount As Long
            rowCount = Rows
            colCount = Columns
            Dim result As New Matrix1(rowCount, colCount)
            result = Zeros(rowCount, colCount)
            For j = 0 To colCount - 1
                For i = 0 To rowCount - 1
                    ' System.Math.Sqrt returns NaN for a negative element rather than throwing, so
                    ' the result can contain NaN cells.
                    result.Item(i, j) = System.Math.Sqrt(Item(i, j))
                Next
            Next
            Return result

        End Function

        ''' <summary>
        ''' Exponent for every ITEM, for the Matrix
        ''' </summary><remarks></remarks>
        Public Function Pow(ByVal exponent As Double) As Matrix1

            Dim i, j As Long
            Dim rowCount, colCount As Long
            rowCount = Rows
            colCount = Columns
            Dim result As New Matrix1(rowCount, colCount)
            result = Zeros(rowCount, colCount)
            For j = 0 To colCount - 1
                For i = 0 To rowCount - 1
                    ' This is an element-wise power, not the matrix power of ^; Math.Pow of a
                    ' negative base with a non-integer exponent gives NaN, for example -8 to the
                    ' power 1/3.
                    result.Item(i, j) = System.Math.Pow(Item(i, j), exponent)
                Next
            Next
            Return result

        End Function

        ''' <summary>
        ''' führt die Cholesky Zerlegung durch
        ''' </summary><remarks></remarks>
        Public Function Cholesky() As Matrix1

            Dim k, i, j As Long
            Dim SumA As Double
            Dim L1 As Matrix1
            Dim UD As Matrix1
            Dim U As Matrix1
            Dim size As Long

            ' The factorisation needs an exactly symmetric matrix, otherwise Nothing; it returns
            ' the lower-triangular L with L·Lᵀ equal to this matrix.
            If IsSymmetric() = False Then Return Nothing
            size = Rows
            ' Work happens on a clone: cells below the diagonal are overwritten with L, while the
            ' upper triangle still holds the original values read at L1.Item(i, j) for j >= i. UD
            ' collects the diagonal of L.
            L1 = Clone()
            UD = Zeros(size, 1)
            For i = 0 To size - 1
                For j = i To size - 1
                    SumA = L1.Item(i, j)
                    For k = i - 1 To 0 Step -1
                        ' Subtracts the products of the already computed parts of rows i and j of
                        ' L, columns 0 to i-1.
                        SumA = SumA - L1.Item(i, k) * L1.Item(j, k)
                    Next
                    If i = j Then
                        ' A diagonal sum that is zero or negative means the matrix is not positive
                        ' definite, and Nothing is returned.
                        If SumA <= 0 Then Return Nothing 'failed
                        UD.Item(i, 0) = System.Math.Sqrt(SumA)
                    Else
                        L1.Item(j, i) = SumA / UD.Item(i, 0)
                    End If
                Next
            Next
            ' The result is lower-triangular. Example: [[4,2],[2,5]] gives diagonal 2 and 2 with
            ' L(1,0) = 2/2 = 1, so the result is [[2,0],[1,2]], and [[2,0],[1,2]]·[[2,1],[0,2]] =
            ' [[4,2],[2,5]].
            U = Zeros(size, size)
            For i = 0 To size - 1
                For j = 0 To i - 1
                    U.Item(i, j) = L1.Item(i, j)
                Next
            Next
            For i = 0 To size - 1
                U.Item(i, i) = UD.Item(i, 0)
            Next
            Return U
        End Function

        ''' <summary>
        ''' returns a copy of the Matrix
        ''' </summary><remarks></remarks>
        Public Function Clone() As Matrix1

            ' Copies each element into a new array, so the result shares no storage with this
            ' matrix, unlike plain assignment; Solve, Inverse, Cholesky and AppendRows rely on
            ' that.
            Dim result As New Matrix1(Rows, Columns)
            For i As Long = 0 To Rows - 1
                For j As Long = 0 To Columns - 1
                    result.Item(i, j) = Item(i, j)
                Next
            Next
            Return result

        End Function

        ''' <summary>
        ''' represents the current Matrix as a String
        ''' </summary><remarks></remarks>
        Public Overrides Function ToString() As String

            Dim i As Integer
            Dim j As Integer
            Dim s As String = String.Empty
            Dim rowCount As Long = Rows
            Dim colCount As Long = Columns
            For i = 0 To rowCount - 1
                For j = 0 To colCount - 1
                    ' Each value is followed by a semicolon and each row by vbNewLine, so
                    ' [[1,2],[3,4]] gives 1;2; and 3;4; on separate lines, each with a trailing
                    ' semicolon.
                    s = s & Item(i, j) & ";"
                Next
                s = s & vbNewLine
            Next
            Return s

        End Function

        ''' <summary>
        ''' represents the current Matrix as a String, every item rounded
        ''' Math.Round
        ''' </summary><remarks></remarks>
        Public Function ToRoundedString(ByVal digits As Integer) As String

            Dim i, j As Integer
            Dim s As String = String.Empty
            Dim rowCount As Long = Rows
            Dim colCount As Long = Columns
            For i = 0 To rowCount - 1
                For j = 0 To colCount - 1
                    ' Math.Round rounds half to even by default, so with digits = 2 the value
                    ' 0.125 is written as 0.12.
                    s = s & System.Math.Round(Item(i, j), digits) & ";"
                Next
                s = s & vbNewLine
            Next
            Return s

        End Function

        ''' <summary>
        ''' Matrix(m,y) to Matrix(y,m), Transpose a Matrix
        ''' </summary><remarks></remarks>
        Public Function Transpose() As Matrix1

            Dim j, i As Long
            Dim rowCount, colCount As Long
            Dim result As Matrix1
            rowCount = Rows
            colCount = Columns
            ' An m-by-n matrix gives n by m; element (i, j) moves to (j, i).
            result = New Matrix1(colCount, rowCount)

            For i = 0 To rowCount - 1
                For j = 0 To colCount - 1
                    result.Item(j, i) = Item(i, j)
                Next
            Next
            Return result

        End Function

#End Region

#Region "bool property"

        ''' <summary>
        ''' proof if Matrix is Quadratic in structure
        ''' </summary><remarks></remarks>
        Public Function IsSquare() As Boolean

            If Columns = Rows Then Return True
            Return False

        End Function

        ''' <summary>
        ''' return True if instance of Matrix is a Vector
        ''' </summary><remarks></remarks>
        Public Function IsVector() As Boolean

            ' A 1-by-1 matrix counts as a vector too.
            If Columns = 1 Or Rows = 1 Then Return True
            Return False

        End Function

        ''' <summary>
        ''' checks if matrix is symmetric
        ''' </summary><remarks></remarks>
        Public Function IsSymmetric() As Boolean

            Dim i, j As Long
            Dim size As Long
            If IsSquare() = False Then Return False
            size = Rows
            For i = 0 To size - 1
                For j = i + 1 To size - 1
                    ' Only the pairs above the diagonal are compared with their mirror, using
                    ' exact equality.
                    If Item(i, j) <> Item(j, i) Then Return False
                Next
            Next
            Return True

        End Function

        ''' <summary>
        ''' checks if matrix is diagonal
        ''' </summary><remarks></remarks>
        Public Function IsDiagonal() As Boolean

            Dim i, j As Long
            Dim size As Long
            If IsSquare() = False Then Return False
            size = Rows
            For i = 0 To size - 1
                For j = 0 To size - 1
                    ' Off-diagonal cells must be exactly 0.0, and a non-square matrix is never
                    ' diagonal here.
                    If i <> j AndAlso Item(i, j) <> 0.0 Then Return False
                Next
            Next
            Return True

        End Function

#End Region

#Region "Double property"

        ''' <summary>
        ''' p-Norm eines Vectors
        ''' </summary><remarks></remarks>
        Public Function VectorNorm(ByVal order As Long) As Double

            ' Non-vectors return 0.0, the same as a zero vector, so the result alone cannot tell
            ' them apart.
            If IsVector() = False Then Return 0.0
            Dim i As Long
            Dim r As Long = Rows
            Dim c As Long = Columns
            Dim erg As Double = 0.0
            ' Computes (Σ|x_i|^order)^(1/order), and a 1-by-1 matrix takes this row branch.
            ' Example: order 2 on [3,4] gives sqrt(9 + 16) = 5, and order 1 gives 7.
            If c >= 1 And r = 1 Then
                For i = 1 To c
                    erg = erg + System.Math.Pow(System.Math.Abs(Item(0, i - 1)), order)
                Next
                Return System.Math.Pow(erg, 1.0 / order)
            ElseIf (r > 1 And c = 1) Then
                For i = 1 To r
                    erg = erg + System.Math.Pow(System.Math.Abs(Item(i - 1, 0)), order)
                Next
                Return System.Math.Pow(erg, 1.0 / order)
            Else
                Return 0.0
            End If

        End Function

#End Region

    End Structure

#End Region

End Module
