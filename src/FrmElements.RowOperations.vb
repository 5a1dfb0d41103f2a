' Event handlers for the element grid of FrmElements, all working on the shared
' ModelAndAnalysis.CurrentModel through the grid rows, which are 1-based element numbers. After a
' change to the model, the row handlers follow one sequence: PopulateGrid rebuilds the rows, the
' affected rows are selected again, the drawing is re-rendered, AnalysisController.RefreshResults
' and CaptureModelAction record the change, and UpdateNavigationButtons reads
' AppState.HistoryIndex to enable the history buttons. DrawSelectedElements is the shared step
' that repaints the model and then overlays the grid selection on the main picture box.
Imports PelsaNex.ModelAndAnalysis
Imports System.Windows.Forms

Partial Public Class FrmElements
    Inherits Form

#Region "OPERATIONS PER ROW"
    ''' <summary>
    ''' Reorders the data among the selected element numbers. Each selected element gets a sort key
    ''' chosen by the active tab; with RdbGirado checked the key is a minimum or the plain value,
    ''' otherwise it is a negated maximum or value. The keys are therefore ascending in the first
    ''' case and descending by the maximum in the second. The selected slots keep their numbers and
    ''' receive the nodes, hinges, material, section and loads of the element that ranks at that
    ''' position.
    ''' </summary>
    Private Sub OnReflectSelectedElements(sender As Object, e As EventArgs) Handles BtnDeleteLimitsJ.Click
        Dim indices As Object() = GetSelectedIndices()
        If GetSelectedIndices() Is Nothing Then
            AnalysisController.ShowMessage(LblVariousElement, ResourceStrings.Lookup(-418941247), AnalysisController.MessageKind.Warning, 4)
            Return
        End If
        Dim p As Integer = indices.Length
        Dim pos(p - 1) As Long
        Dim pval(p - 1) As Double
        Dim i, j, j2 As Long
        Dim di, dj As Long
        Dim xi, yi, xj, yj As Double
        Dim xmax, xmin, ymax, ymin As Double
        Dim nmax, nmin As Long

        ' The copies below read from this deep copy because the slots being written overlap the
        ' slots being read. Reading from CurrentModel instead would pick up rows that had already
        ' been overwritten.
        Dim BackupModel As ModelAndAnalysis.ModelStructure = ModelAndAnalysis.DeepCopy(Of ModelAndAnalysis.ModelStructure)(ModelAndAnalysis.CurrentModel)
        For a1 = 1 To p
            j = indices(a1 - 1)
            pos(a1 - 1) = j
            di = ModelAndAnalysis.CurrentModel.Element(j - 1).NodeI
            dj = ModelAndAnalysis.CurrentModel.Element(j - 1).NodeJ
            xi = ModelAndAnalysis.CurrentModel.Node(di - 1).X.GivenValue
            yi = ModelAndAnalysis.CurrentModel.Node(di - 1).Y.GivenValue
            xj = ModelAndAnalysis.CurrentModel.Node(dj - 1).X.GivenValue
            yj = ModelAndAnalysis.CurrentModel.Node(dj - 1).Y.GivenValue
            xmax = Math.Max(xi, xj)
            xmin = Math.Min(xi, xj)
            ymax = Math.Max(yi, yj)
            ymin = Math.Min(yi, yj)
            nmax = Math.Max(di, dj)
            nmin = Math.Min(di, dj)
            Select Case TabElementsGirados.Text
                Case ResourceStrings.Lookup(-418943587)
                    If RdbGirado.Checked Then pval(a1 - 1) = xmin Else pval(a1 - 1) = -xmax
                Case ResourceStrings.Lookup(-418943612)
                    If RdbGirado.Checked Then pval(a1 - 1) = ymin Else pval(a1 - 1) = -ymax
                Case ResourceStrings.Lookup(-418943373)
                    If RdbGirado.Checked Then pval(a1 - 1) = nmin Else pval(a1 - 1) = -nmax
                Case ResourceStrings.Lookup(-418943399)
                    If RdbGirado.Checked Then pval(a1 - 1) = di Else pval(a1 - 1) = 0 - di
                Case ResourceStrings.Lookup(-418943423)
                    If RdbGirado.Checked Then pval(a1 - 1) = xi Else pval(a1 - 1) = -xi
                Case ResourceStrings.Lookup(-418943449)
                    If RdbGirado.Checked Then pval(a1 - 1) = yi Else pval(a1 - 1) = -yi
                Case ResourceStrings.Lookup(-418943483)
                    If RdbGirado.Checked Then pval(a1 - 1) = dj Else pval(a1 - 1) = 0 - dj
                Case ResourceStrings.Lookup(-418943245)
                    If RdbGirado.Checked Then pval(a1 - 1) = xj Else pval(a1 - 1) = -xj
                Case ResourceStrings.Lookup(-418943273)
                    If RdbGirado.Checked Then pval(a1 - 1) = yj Else pval(a1 - 1) = -yj
            End Select
        Next
        ' The loops below use pos as the element order after sorting. For example, with selected
        ' elements 3, 5 and 7 and keys 4, 1 and 2, pos becomes 5, 7, 3. Slot 3 then takes element
        ' 5's data, slot 5 takes element 7's, and slot 7 takes element 3's.
        NumericMath.SortWithKeys(pval, pos)

        For a1 = 1 To p

            j2 = pos(a1 - 1)
            j = indices(a1 - 1)
            ModelAndAnalysis.CurrentModel.Element(j - 1).NodeI = BackupModel.Element(j2 - 1).NodeI
            ModelAndAnalysis.CurrentModel.Element(j - 1).NodeJ = BackupModel.Element(j2 - 1).NodeJ
            ModelAndAnalysis.CurrentModel.Element(j - 1).HingeI = BackupModel.Element(j2 - 1).HingeI
            ModelAndAnalysis.CurrentModel.Element(j - 1).HingeJ = BackupModel.Element(j2 - 1).HingeJ
            ModelAndAnalysis.CurrentModel.Element(j - 1).Material = BackupModel.Element(j2 - 1).Material
            ModelAndAnalysis.CurrentModel.Element(j - 1).Section = BackupModel.Element(j2 - 1).Section
        Next
        ' The four load components move with the element in the same permutation, so each load
        ' stays on the bar it was applied to.
        For a1 = 1 To p
            di = pos(a1 - 1)
            dj = indices(a1 - 1)
            ModelAndAnalysis.CurrentModel.ElementalLoad(dj - 1).fXi.GivenValue = BackupModel.ElementalLoad(di - 1).fXi.GivenValue
            ModelAndAnalysis.CurrentModel.ElementalLoad(dj - 1).fXj.GivenValue = BackupModel.ElementalLoad(di - 1).fXj.GivenValue
            ModelAndAnalysis.CurrentModel.ElementalLoad(dj - 1).fYi.GivenValue = BackupModel.ElementalLoad(di - 1).fYi.GivenValue
            ModelAndAnalysis.CurrentModel.ElementalLoad(dj - 1).fYj.GivenValue = BackupModel.ElementalLoad(di - 1).fYj.GivenValue
        Next
        PopulateGrid()
        ' The current cell is placed on the last selected row before all the selected rows are
        ' marked.
        GridElements.CurrentCell = GridElements.Rows(indices(p - 1) - 1).Cells(0)
        For i = 1 To p
            j = indices(i - 1)
            GridElements.Rows(j - 1).Selected = True
        Next
        ViewRenderer.RenderToPictureBox(My.Forms.FrmMain.PbxDrawing, AppState.Scale, AppState.ResultKind)
        DrawSelectedElements()
        AnalysisController.RefreshResults()
        AnalysisController.CaptureModelAction()
        UpdateNavigationButtons()
    End Sub
    'SELECT ALL
    Private Sub OnSelectAllClick(sender As Object, e As EventArgs) Handles BtnAddLimitsI.Click
        GridElements.SelectAll()
        DrawSelectedElements()
    End Sub
    'ARRAY OPTION: ENABLES THE NUMBER OF COPIES AND THE LOAD COPY
    Private Sub UpdateEditControlState(sender As Object, e As EventArgs) Handles RdbLinear.CheckedChanged
        ' The copy button and TxtJi are usable only while RdbLinear is checked.
        If RdbLinear.Checked Then
            BtnDeleteLimitsI.Enabled = True
            TxtJi.Enabled = True
        Else
            BtnDeleteLimitsI.Enabled = False
            TxtJi.Enabled = False
        End If
    End Sub
    'DATAGRIDVIEW CLICK (DRAW ONLY)
    Private Sub RefreshOnMouse(sender As Object, e As MouseEventArgs) Handles GridElements.MouseUp
        DrawSelectedElements()
    End Sub
#End Region
#Region "OPERATIONS PER CELL"
    ''' <summary>
    ''' Called after a section or material editor closes. If the model then has no sections or no
    ''' materials, the main tool strip is refreshed and this form is disposed instead of being
    ''' refreshed. Otherwise the grid is rebuilt from the edited model.
    ''' </summary>
    Private Sub ValidateModelAndRefresh()
        If ModelAndAnalysis.CurrentModel.NumSECTIONS = 0 OrElse ModelAndAnalysis.CurrentModel.NumMATERIALS = 0 Then
            My.Forms.FrmMain.SetToolStripItems()
            MyBase.Dispose()
            Return
        End If
        PopulateGrid()
        DrawSelectedElements()
        UpdateNavigationButtons()
    End Sub
    Private Sub OnEditSectionsClick(sender As Object, e As EventArgs) Handles LblCommentElement.DoubleClick
        AppUtilities.ShowSectionsEditor()
        ValidateModelAndRefresh()
    End Sub
    Private Sub OnEditMaterialsClick(sender As Object, e As EventArgs) Handles LblTypeElement.DoubleClick
        AppUtilities.ShowMaterialsEditor()
        ValidateModelAndRefresh()
    End Sub
    'REDRAW SELECTED ELEMENTS
    Private Sub DrawSelectedElements()
        ' The whole model is rendered first, so highlights from an earlier selection disappear and
        ' the new ones are drawn on top. With no selection, only the plain render happens.
        Dim indices As Object() = GetSelectedIndices()
        ViewRenderer.RenderToPictureBox(My.Forms.FrmMain.PbxDrawing, AppState.Scale, AppState.ResultKind)
        If GetSelectedIndices() IsNot Nothing Then
            Dim p As Integer = indices.Length
            Dim i As Integer
            Dim i1, j1 As Long
            Dim p1, p2 As MathGeometry.TwoDPoint
            Dim xmin, xmax, ymin, ymax As Double
            Dim bsh As Brush
            Dim pe1 As Pen
            For i = 1 To p
                bsh = New SolidBrush(Color.FromArgb(60, AppSettings.Current2().ColorsGUI_ActiveNode))
                pe1 = New Pen(AppSettings.Current2().ColorsGUI_ActiveNode, 3)
                ' The Color set in the With block replaces the constructor color, so each selected
                ' bar is drawn 6 pixels wide in the active-element color at alpha 180.
                Dim penG = New Pen(Color.FromArgb(255, AppSettings.Current2().ColorsModel_Elements), 6) With {.Color = Color.FromArgb(180, AppSettings.Current2().ColorsGUI_ActiveElement)}
                i1 = ModelAndAnalysis.CurrentModel.Element(indices(i - 1) - 1).NodeI
                j1 = ModelAndAnalysis.CurrentModel.Element(indices(i - 1) - 1).NodeJ
                ' Node coordinates are converted to screen pixels with the current view scale.
                ' Only Y is converted with the picture box height passed in.
                p1.X = GraphDrawing.ToAxisLong(ModelAndAnalysis.CurrentModel.Node(i1 - 1).X.GivenValue, AppState.Scale.View)
                p1.Y = GraphDrawing.ToAxisLongWithOffset(ModelAndAnalysis.CurrentModel.Node(i1 - 1).Y.GivenValue, AppState.Scale.View, My.Forms.FrmMain.PbxDrawing.Height)
                p2.X = GraphDrawing.ToAxisLong(ModelAndAnalysis.CurrentModel.Node(j1 - 1).X.GivenValue, AppState.Scale.View)
                p2.Y = GraphDrawing.ToAxisLongWithOffset(ModelAndAnalysis.CurrentModel.Node(j1 - 1).Y.GivenValue, AppState.Scale.View, My.Forms.FrmMain.PbxDrawing.Height)
                xmax = Math.Max(p1.X, p2.X)
                xmin = Math.Min(p1.X, p2.X)
                ymax = Math.Max(p1.Y, p2.Y)
                ymin = Math.Min(p1.Y, p2.Y)
                ' The segment is drawn through CreateGraphics directly on the picture box, over
                ' the image just rendered.
                GraphDrawing.DrawSegment(My.Forms.FrmMain.PbxDrawing.CreateGraphics(), penG, CInt(p1.X), CInt(p1.Y), CInt(p2.X), CInt(p2.Y))
            Next
        End If
    End Sub
    ''' <summary>
    ''' When the numeric box is left with an empty edit field (Controls(1)), both its text and its
    ''' Value are restored, with Value set to 2.
    ''' </summary>
    Private Sub EnsureDefaultValue(sender As Object, e As EventArgs) Handles TxtLengthElement.Leave
        If TxtLengthElement.Controls(1).Text = String.Empty Then
            TxtLengthElement.Controls(1).Text = ResourceStrings.Lookup(-418941304)
            TxtLengthElement.Value = 2
        End If
    End Sub
    ''' <summary>
    ''' The back button is enabled when there is an earlier history entry, and the forward button
    ''' when the index is below the last entry. For example, with History length 3 and HistoryIndex
    ''' 2, back is on and forward is off.
    ''' </summary>
    Private Sub UpdateNavigationButtons()
        If AppState.HistoryIndex >= 1 Then
            BtnCopyElement.Enabled = True
        Else
            BtnCopyElement.Enabled = False
        End If
        If AppState.HistoryIndex < AppState.History.Length - 1 Then
            BtnDeleteMaterial.Enabled = True
        Else
            BtnDeleteMaterial.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Splits each selected element into the number of pieces given by TxtLengthElement. Result
    ''' display is turned off because the model geometry has changed.
    ''' </summary>
    Private Sub OnDuplicateElements(sender As Object, e As EventArgs) Handles BtnPreviousElement.Click
        Dim indices As Object() = GetSelectedIndices()
        If indices Is Nothing Then
            AnalysisController.ShowMessage(LblVariousElement, ResourceStrings.Lookup(-418941312), AnalysisController.MessageKind.Warning, 4)
            Return
        End If
        Dim nind As Long = indices.Length
        Dim increase As Integer = Convert.ToInt32(TxtLengthElement.Value)
        For i = 1 To nind
            ' Elements are subdivided in selection order by their original numbers. The row
            ' selection below assumes that new pieces are appended after the existing elements.
            ModelAndAnalysis.CurrentModel.SubdivideElement(indices(i - 1), increase)
        Next
        AppState.ResultKind = AppState.ResultKind2.None
        My.Forms.FrmMain.SetStatusBarItems()
        My.Forms.FrmMain.SetToolStripItems()

        ViewRenderer.RenderToPictureBox(My.Forms.FrmMain.PbxDrawing, AppState.Scale, AppState.ResultKind)

        PopulateGrid()
        ' The grid is scrolled to the last element, where the new pieces are.
        GridElements.CurrentCell = GridElements.Rows(ModelAndAnalysis.CurrentModel.NumELEMENTS - 1).Cells(0)
        For i = 1 To nind
            GridElements.Rows(indices(i - 1) - 1).Selected = True
        Next
        ' Each subdivision adds increase − 1 new elements. For example, 2 selected elements split
        ' into 3 pieces add 4 elements, so the last 4 rows are selected together with the original
        ' rows.
        Dim jump As Long = nind * (increase - 1)
        For i = 1 To jump
            Dim newelement As Long = ModelAndAnalysis.CurrentModel.NumELEMENTS - jump + i
            GridElements.Rows(newelement - 1).Selected = True
        Next

        AnalysisController.RefreshResults()
        AnalysisController.CaptureModelAction()
        UpdateNavigationButtons()
        DrawSelectedElements()
    End Sub
    Private Sub PaintColumnBorders(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles GridElements.CellPainting
        ' Only columns 3 and 5 are custom painted. The default parts are painted first, then a
        ' 2-pixel border is drawn on the right edge only; in the DrawBorder arguments the sides
        ' run left, top, right, bottom.
        If GridElements.Columns(3).Index = e.ColumnIndex OrElse GridElements.Columns(5).Index = e.ColumnIndex Then
            e.Paint(e.CellBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border Or DataGridViewPaintParts.ContentForeground Or DataGridViewPaintParts.ErrorIcon Or DataGridViewPaintParts.Focus Or DataGridViewPaintParts.SelectionBackground)
            ControlPaint.DrawBorder(e.Graphics, e.CellBounds, GridElements.GridColor, 0, ButtonBorderStyle.Solid, GridElements.GridColor, 0, ButtonBorderStyle.Solid, GridElements.GridColor, 2, ButtonBorderStyle.Solid, GridElements.GridColor, 0, ButtonBorderStyle.Solid)
            ' Setting Handled stops the grid from painting these cells again over the added
            ' border.
            e.Handled = True
        End If
    End Sub
#End Region
End Class
