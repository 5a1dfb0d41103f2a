' Fills three result grids from the current model's result matrices and handles the controls
' around them: node displacements, support reactions and element end forces, plus copy, save,
' help, report options and the picture-size box. Each fill method clears its grid, sets
' unit-suffixed column headings, converts every stored value with UnitConversion.ConvertToBase and
' formats it with the model's decimal settings. Fills run each time a tab page is entered or a
' refresh button is clicked, so the grids follow changes made to units, decimals or sign settings
' in between. Cells are coloured from each node's springs and constraints and each element's
' hinges, and a shared SortCompare handler sorts numerically.
Imports System.ComponentModel
Imports Microsoft.VisualBasic.PowerPacks
Imports PelsaNex.ModelAndAnalysis
Imports PelsaNex.LANG

Partial Public Class FrmResults
    Inherits Form

#Region "Fields"

    'FIELDS
    'Used to initialize results forms label content and column headings

#End Region

#Region "Tool methods and functions"

    'GROUP1: PROCEDURES TO POPULATE RESULTS DATAGRIDS

    'Fill the node displacements DGV with data
    Private Sub FillDisplacementsGrid()

        'X,Y TEMP RESULTS VARIABLES
        Dim XText As String
        Dim YText As String

        'Give the columns their headings
        Me.dgvNodoBeta.Columns.Item(0).HeaderText = NodeDisplCol0Text & AlphabetLabel.UnitSuffix(CurrentModel.Units.Displacement)
        Me.dgvNodoBeta.Columns.Item(1).HeaderText = NodeDisplCol1Text & AlphabetLabel.UnitSuffix(CurrentModel.Units.Displacement)
        Me.dgvNodoBeta.Columns.Item(2).HeaderText = NodeDisplCol2Text & AlphabetLabel.UnitSuffix(CurrentModel.Units.Rotation)
        ' Rows are cleared before the loop so the added rows start again at index 0 and line up
        ' with the node index.
        Me.dgvNodoBeta.Rows.Clear()

        'Fill the DGV
        For J As Integer = 1 To CurrentModel.NodeCount()

            ' Matrix row J-1 holds node J; its columns 0, 1 and 2 are the x, y and rotation
            ' results.
            Dim x As Double = UnitConversion.ConvertToBase(CurrentModel.RESULTSNodesDisplacementsMAT.Item(J - 1, 0), QuantityKind.Displacement, CurrentModel.Units)
            Dim y As Double = UnitConversion.ConvertToBase(CurrentModel.RESULTSNodesDisplacementsMAT.Item(J - 1, 1), QuantityKind.Displacement, CurrentModel.Units)
            Dim Rz As Double = UnitConversion.ConvertToBase(CurrentModel.RESULTSNodesDisplacementsMAT.Item(J - 1, 2), QuantityKind.Rotation, CurrentModel.Units)

            XText = NumericMath.FormatFixedDecimals(x, CurrentModel.Decimals.Displacement)
            YText = NumericMath.FormatFixedDecimals(y, CurrentModel.Decimals.Displacement)
            Dim RzText As String = NumericMath.FormatFixedDecimals(Rz, CurrentModel.Decimals.Rotation)
            Me.dgvNodoBeta.Rows.Add(XText, YText, RzText)
            Me.dgvNodoBeta.Rows.Item(J - 1).HeaderCell.Value = FormatNodeLabel(J)

            ' Spring colours are applied first and constraint colours after, so a direction that
            ' has both a spring and a constraint ends up in the constrained colour.
            If CurrentModel.Spring(J - 1).KXStif.GivenValue <> 0 Then
                Me.dgvNodoBeta.Item(0, J - 1).Style.BackColor = My.Settings.App_ColorSpringDOF
            End If
            If CurrentModel.Spring(J - 1).KYStif.GivenValue <> 0 Then
                Me.dgvNodoBeta.Item(1, J - 1).Style.BackColor = My.Settings.App_ColorSpringDOF
            End If
            If CurrentModel.Spring(J - 1).KZStif.GivenValue <> 0 Then
                Me.dgvNodoBeta.Item(2, J - 1).Style.BackColor = My.Settings.App_ColorSpringDOF
            End If
            If CurrentModel.Constraint(J - 1).DXCon = True Then
                Me.dgvNodoBeta.Item(0, J - 1).Style.BackColor = My.Settings.App_ColorConstrainedDOF
            End If
            If CurrentModel.Constraint(J - 1).DYCon = True Then
                Me.dgvNodoBeta.Item(1, J - 1).Style.BackColor = My.Settings.App_ColorConstrainedDOF
            End If
            If CurrentModel.Constraint(J - 1).RZCon = True Then
                Me.dgvNodoBeta.Item(2, J - 1).Style.BackColor = My.Settings.App_ColorConstrainedDOF
            End If

        Next

        'Manage grid rows
        dgvNodoBeta.TopLeftHeaderCell.Value = LANG.LANG_Node
        ' The rows now appear in fill order, so any sort arrow left from an earlier sort is
        ' cleared to avoid suggesting a sorted order.
        If Not dgvNodoBeta.SortedColumn Is Nothing Then dgvNodoBeta.SortedColumn.HeaderCell.SortGlyphDirection = SortOrder.None
        If dgvNodoBeta.RowCount > 10 Then dgvNodoBeta.RowCount = 0 'Hide tables data if too many rows

    End Sub

    'Fill the reactions DGV with data
    Private Sub FillReactionsGrid()

        ' Counts the rows actually added, which can be fewer than the nodes; it is used as the row
        ' index because node J is not row J-1 here.
        Dim RowsCounter As Integer = 0 'rowcounter
        Dim JText As String 'string storing text to show on the grid
        Dim XText As String
        Dim YText As String
        Dim MomText As String

        'Manage DGV Columns and rows and headers
        Me.dgvJointSection.Rows.Clear()
        Me.dgvJointSection.Columns.Item(0).HeaderText = ReactionsCol0Text & AlphabetLabel.UnitSuffix(CurrentModel.Units.Force)
        Me.dgvJointSection.Columns.Item(1).HeaderText = ReactionsCol1Text & AlphabetLabel.UnitSuffix(CurrentModel.Units.Force)
        Me.dgvJointSection.Columns.Item(2).HeaderText = ReactionsCol2Text & AlphabetLabel.UnitSuffix(CurrentModel.Units.Moment)
        Dim J As Integer
        For J = 1 To CurrentModel.NodeCount()

            Dim X As Double = UnitConversion.ConvertToBase(CurrentModel.RESULTSConstraintSpringReactionsMAT.Item(J - 1, 0), QuantityKind.Force, CurrentModel.Units)
            Dim Y As Double = UnitConversion.ConvertToBase(CurrentModel.RESULTSConstraintSpringReactionsMAT.Item(J - 1, 1), QuantityKind.Force, CurrentModel.Units)
            Dim Mom As Double = UnitConversion.ConvertToBase(CurrentModel.RESULTSConstraintSpringReactionsMAT.Item(J - 1, 2), QuantityKind.Moment, CurrentModel.Units)

            ' A reaction value is shown only where the direction is held by a constraint or a
            ' spring; a free direction gets an empty string, which the sort handler later treats
            ' as 0.
            If CurrentModel.Constraint(J - 1).DXCon = True OrElse CurrentModel.Spring(J - 1).KXStif.GivenValue <> 0 Then
                XText = NumericMath.FormatFixedDecimals(X, CurrentModel.Decimals.Force)
            Else
                XText = String.Empty
            End If

            If CurrentModel.Constraint(J - 1).DYCon = True OrElse CurrentModel.Spring(J - 1).KYStif.GivenValue <> 0 Then
                YText = NumericMath.FormatFixedDecimals(Y, CurrentModel.Decimals.Force)
            Else
                YText = String.Empty
            End If

            If CurrentModel.Constraint(J - 1).RZCon = True OrElse CurrentModel.Spring(J - 1).KZStif.GivenValue <> 0 Then
                MomText = NumericMath.FormatFixedDecimals(Mom, CurrentModel.Decimals.Moment)
            Else
                MomText = String.Empty
            End If

            ' For example, with nodes 1 and 3 supported and node 2 free, two rows are added and
            ' labelled with nodes 1 and 3, and RowsCounter ends at 2.
            If XText <> String.Empty OrElse YText <> String.Empty OrElse MomText <> String.Empty Then 'only add the row if there is one of the constrained DOF in it
                RowsCounter += 1
                dgvJointSection.Rows.Add(XText, YText, MomText)
                dgvJointSection.Rows.Item(RowsCounter - 1).HeaderCell.Value = FormatNodeLabel(J)
            End If

            ' These colour lines run for every node, but each condition implies that a text above
            ' was non-empty, so a row was just added and RowsCounter - 1 points to it.
            If CurrentModel.Spring(J - 1).KXStif.GivenValue <> 0 Then
                Me.dgvJointSection.Item(0, RowsCounter - 1).Style.BackColor = My.Settings.App_ColorSpringDOF
            End If
            If CurrentModel.Spring(J - 1).KYStif.GivenValue <> 0 Then
                Me.dgvJointSection.Item(1, RowsCounter - 1).Style.BackColor = My.Settings.App_ColorSpringDOF
            End If
            If CurrentModel.Spring(J - 1).KZStif.GivenValue <> 0 Then
                Me.dgvJointSection.Item(2, RowsCounter - 1).Style.BackColor = My.Settings.App_ColorSpringDOF
            End If
            If CurrentModel.Constraint(J - 1).DXCon = True Then
                Me.dgvJointSection.Item(0, RowsCounter - 1).Style.BackColor = My.Settings.App_ColorConstrainedDOF
            End If
            If CurrentModel.Constraint(J - 1).DYCon = True Then
                Me.dgvJointSection.Item(1, RowsCounter - 1).Style.BackColor = My.Settings.App_ColorConstrainedDOF
            End If
            If CurrentModel.Constraint(J - 1).RZCon = True Then
                Me.dgvJointSection.Item(2, RowsCounter - 1).Style.BackColor = My.Settings.App_ColorConstrainedDOF
            End If

        Next

        'End row management
        dgvJointSection.TopLeftHeaderCell.Value = LANG.LANG_Node
        If Not dgvJointSection.SortedColumn Is Nothing Then dgvJointSection.SortedColumn.HeaderCell.SortGlyphDirection = SortOrder.None
        If dgvJointSection.RowCount > 10 Then dgvJointSection.RowCount = 0 'Hide tables data if too many rows

    End Sub

    ''' <summary>
    ''' Returns six formatted end forces for the 1-based element number: indices 0 to 2 are force,
    ''' force and moment at end i, and 3 to 5 the same at end j.
    ''' </summary>
    Private Function GetElementForceTexts(ByVal ElementCounter As Long) As String()

        Dim resultstring(5) As String 'Populate the results string array 
        Dim Column1Value As Double
        Dim Column2Value As Double
        Dim Column3Value As Double
        Dim Column4Value As Double
        Dim Column5Value As Double
        Dim Column6Value As Double
        ' Matrix row ElementCounter - 1 holds the element's local end forces; columns 2 and 5 are
        ' moments and the rest are forces.
        Column1Value = UnitConversion.ConvertToBase(CurrentModel.RESULTSElementLocalForcesMAT.Item(CInt(ElementCounter - 1), 0), QuantityKind.Force, CurrentModel.Units)
        Column2Value = UnitConversion.ConvertToBase(CurrentModel.RESULTSElementLocalForcesMAT.Item(CInt(ElementCounter - 1), 1), QuantityKind.Force, CurrentModel.Units)
        Column3Value = UnitConversion.ConvertToBase(CurrentModel.RESULTSElementLocalForcesMAT.Item(CInt(ElementCounter - 1), 2), QuantityKind.Moment, CurrentModel.Units)
        Column4Value = UnitConversion.ConvertToBase(CurrentModel.RESULTSElementLocalForcesMAT.Item(CInt(ElementCounter - 1), 3), QuantityKind.Force, CurrentModel.Units)
        Column5Value = UnitConversion.ConvertToBase(CurrentModel.RESULTSElementLocalForcesMAT.Item(CInt(ElementCounter - 1), 4), QuantityKind.Force, CurrentModel.Units)
        Column6Value = UnitConversion.ConvertToBase(CurrentModel.RESULTSElementLocalForcesMAT.Item(CInt(ElementCounter - 1), 5), QuantityKind.Moment, CurrentModel.Units)

        ' Each setting flips the sign at exactly one end. For example, with axial positive in
        ' tension the end-i axial value is negated, and otherwise the end-j value is, so both ends
        ' can be read in one convention.
        If My.Settings.Results_ElementLocalForcesAsDiagrams Then 'if requested, use the sign convention of the diagrams
            If My.Settings.DrawNVM_AxialPositiveInTension Then Column1Value = -Column1Value Else Column4Value = -Column4Value
            If My.Settings.DrawNVM_ShearPositiveClockwise Then Column5Value = -Column5Value Else Column2Value = -Column2Value
            If My.Settings.DrawNVM_MomentPositiveBottomFiberTension Then Column3Value = -Column3Value Else Column6Value = -Column6Value
        End If

        'Now populate the results string array 
        resultstring(0) = NumericMath.FormatFixedDecimals(Column1Value, CurrentModel.Decimals.Force)
        resultstring(1) = NumericMath.FormatFixedDecimals(Column2Value, CurrentModel.Decimals.Force)
        resultstring(2) = NumericMath.FormatFixedDecimals(Column3Value, CurrentModel.Decimals.Moment)
        resultstring(3) = NumericMath.FormatFixedDecimals(Column4Value, CurrentModel.Decimals.Force)
        resultstring(4) = NumericMath.FormatFixedDecimals(Column5Value, CurrentModel.Decimals.Force)
        resultstring(5) = NumericMath.FormatFixedDecimals(Column6Value, CurrentModel.Decimals.Moment)

        Return resultstring

    End Function

    'Fills the element local forces dgw with data
    Private Sub FillElementForcesGrid()

        Dim resulttextstring() As String
        Dim NodeI As Long
        Dim NodeJ As Long

        'Manage headers
        Me.DataGridView6.Columns.Item(1).HeaderText = ElemCol1Text & AlphabetLabel.UnitSuffix(CurrentModel.Units.Force)
        Me.DataGridView6.Columns.Item(2).HeaderText = ElemCol2Text & AlphabetLabel.UnitSuffix(CurrentModel.Units.Force)
        Me.DataGridView6.Columns.Item(3).HeaderText = ElemCol3Text & AlphabetLabel.UnitSuffix(CurrentModel.Units.Moment)
        Me.DataGridView6.Rows.Clear()

        For K As Integer = 1 To CurrentModel.NumELEMENTS

            NodeI = CurrentModel.Element(K - 1).NodeI
            NodeJ = CurrentModel.Element(K - 1).NodeJ

            ' Called once per element so that sign changes and formatting stay in one place.
            resulttextstring = GetElementForceTexts(K) 'the texts of the end forces of the element

            Me.DataGridView6.Rows.Add(FormatNodeLabel(NodeI), resulttextstring(0), resulttextstring(1), resulttextstring(2))
            Me.DataGridView6.Rows.Add(FormatNodeLabel(NodeJ), resulttextstring(3), resulttextstring(4), resulttextstring(5))

            ' Element K owns rows 2K-2 and 2K-1; for example, element 3 uses rows 4 and 5,
            ' suffixed with the i and j markers.
            Me.DataGridView6.Rows.Item(2 * K - 2).HeaderCell.Value = FormatElementLabel(K) & LANG_i
            Me.DataGridView6.Rows.Item(2 * K - 1).HeaderCell.Value = FormatElementLabel(K) & LANG_j

            ' Column 3 is the moment column, so a hinged end colours only the moment cell of its
            ' own row.
            If CurrentModel.Element(K - 1).HingeI Then
                Me.DataGridView6.Item(3, 2 * K - 2).Style.BackColor = My.Settings.App_ColorHingeDOF
            End If
            If CurrentModel.Element(K - 1).HingeJ Then
                Me.DataGridView6.Item(3, 2 * K - 1).Style.BackColor = My.Settings.App_ColorHingeDOF
            End If

        Next

        'Manage rows
        DataGridView6.TopLeftHeaderCell.Value = LANG.LANG_Element & LANG.LANG_SideNoSpace & LANG.LANG_Node
        If Not DataGridView6.SortedColumn Is Nothing Then DataGridView6.SortedColumn.HeaderCell.SortGlyphDirection = SortOrder.None
        If CurrentModel.NodeCount() > 10 Then DataGridView6.RowCount = 0 'Hide tables data if too many rows

    End Sub

    ''' <summary>
    ''' Custom painting applies only to rows with an odd index, which are the end-j rows, so rows 0
    ''' and 1, 2 and 3 and so on read as pairs.
    ''' </summary>
    Private Sub PaintAlternateRowBorders(ByVal sender As System.Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridView6.CellPainting
        'The two rows of an element are shown as one: odd rows are painted without their top border
        If e.RowIndex / 2 <> Int(e.RowIndex / 2) Then
            ' The cell is first painted in full with its normal parts; the extra border drawn
            ' after it is the only change.
            e.Paint(e.CellBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border Or DataGridViewPaintParts.ContentForeground Or DataGridViewPaintParts.ErrorIcon Or DataGridViewPaintParts.Focus Or DataGridViewPaintParts.SelectionBackground)
            ' The arguments give the left, top, right and bottom edges in that order, with widths
            ' 0, 0, 0 and 2. Only a 2-pixel bottom line in the grid colour is added, closing each
            ' element's pair of rows.
            ControlPaint.DrawBorder(e.Graphics, e.CellBounds, Me.DataGridView6.GridColor, 0, ButtonBorderStyle.Solid, Me.DataGridView6.GridColor, 0, ButtonBorderStyle.Solid, Me.DataGridView6.GridColor, 0, ButtonBorderStyle.Solid, Me.DataGridView6.GridColor, 2, ButtonBorderStyle.Solid)
            ' Handled stops the grid from painting the cell again over the custom border.
            e.Handled = True
        End If
    End Sub

#End Region

#Region "REFRESH TABLES AND HELP"

    Private Sub RefreshDisplacementsGrid(sender As System.Object, e As System.EventArgs) Handles Button67.Click
        FillDisplacementsGrid()
        ' Refilling restores node order, so the sort arrow is cleared to match.
        If Me.dgvNodoBeta.SortedColumn IsNot Nothing Then Me.dgvNodoBeta.SortedColumn.HeaderCell.SortGlyphDirection = SortOrder.None

    End Sub

    Private Sub RefreshReactionsGrid(sender As System.Object, e As System.EventArgs) Handles btnSelectJoint.Click
        FillReactionsGrid()
        If Me.dgvJointSection.SortedColumn IsNot Nothing Then Me.dgvJointSection.SortedColumn.HeaderCell.SortGlyphDirection = SortOrder.None
    End Sub

    'Help buttons
    Private Sub ShowDisplacementsHelp(sender As System.Object, e As System.EventArgs) Handles Button68.Click
        ' Each help button opens the application help file at its own topic, owned by the parent
        ' form.
        Help.ShowHelp(Me.ParentForm, My.Settings.App_HelpFile, HelpNavigator.Topic, SECTION_FRMRESULTS_DISPLACEMENTS)
    End Sub
    Private Sub ShowElementForcesHelp(sender As System.Object, e As System.EventArgs) Handles btnHelp.Click
        Help.ShowHelp(Me.ParentForm, My.Settings.App_HelpFile, HelpNavigator.Topic, SECTION_FRMRESULTS_ELEMFORCES)
    End Sub

    Private Sub ShowReactionsHelp(sender As System.Object, e As System.EventArgs) Handles Button71.Click
        Help.ShowHelp(Me.ParentForm, My.Settings.App_HelpFile, HelpNavigator.Topic, SECTION_FRMRESULTS_CONSTRAINTSREACTIONS)
    End Sub
    Private Sub ShowModelHelp(sender As System.Object, e As System.EventArgs) Handles Button72.Click
        Help.ShowHelp(Me.ParentForm, My.Settings.App_HelpFile, HelpNavigator.Topic, SECTION_FRMRESULTS_CONFIGURATION)
    End Sub

#End Region


#Region "CONTEXT MENU OPERATIONS"

    'Keyboard shortcuts on the grids
    Private Sub HandleGridKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles dgvNodoBeta.KeyDown, dgvJointSection.KeyDown, DataGridView6.KeyDown

        ' One handler serves all three grids, so the grid comes from sender.
        Dim dgv As DataGridView = CType(sender, DataGridView)

        If e.Control Then

            Select Case e.KeyCode

                ' Only the confirmation message is shown here; this method writes nothing to the
                ' clipboard itself.
                Case Keys.C 'Copy to clipboard
                    AnalysisController.ShowMessage(Label209, LANG_Copied, AnalysisController.MessageKind.Info, 4.0F)

                Case Keys.A 'Select A
                    dgv.SelectAll()

            End Select


        End If
    End Sub
    ''' <summary>
    ''' Enables the copy menu item only when the mouse goes down on a cell that is already selected;
    ''' clicks on headers (index -1) or on unselected cells disable it.
    ''' </summary>
    Private Sub UpdateCopyMenuState(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvNodoBeta.CellMouseDown, dgvJointSection.CellMouseDown, DataGridView6.CellMouseDown
        Dim dgv As DataGridView = CType(sender, DataGridView)
        If e.RowIndex <> -1 AndAlso e.ColumnIndex <> -1 AndAlso dgv.SelectedCells.Contains(dgv.Rows.Item(e.RowIndex).Cells(e.ColumnIndex)) Then
            SortToolStripMenuItem11.Enabled = True
        Else
            SortToolStripMenuItem11.Enabled = False
        End If
    End Sub

    'Main context menu click
    Private Sub CopyFocusedGridToClipboard(sender As System.Object, e As System.EventArgs) Handles SortToolStripMenuItem11.Click

        ' The grid to copy is chosen by focus; if none of the three has focus, nothing is copied.
        If Me.dgvNodoBeta.Focused Then
            CopyDgvSelectionToClipboard(dgvNodoBeta)
        ElseIf Me.DataGridView6.Focused Then
            CopyDgvSelectionToClipboard(DataGridView6)
        ElseIf Me.dgvJointSection.Focused Then
            CopyDgvSelectionToClipboard(dgvJointSection)
        End If

    End Sub

    'Copy the selected cells of a grid to the clipboard
    Private Sub CopyDgvSelectionToClipboard(ByVal dgv As DataGridView)
        ' With no selected cells the method does nothing and shows no message.
        If dgv.GetCellCount(DataGridViewElementStates.Selected) > 0 Then
            Try
                ' GetClipboardContent builds the data from the selection and the grid's copy
                ' settings.
                Clipboard.SetDataObject(dgv.GetClipboardContent)
                AnalysisController.ShowMessage(Label209, LANG_Copied, AnalysisController.MessageKind.Info, 4.0F)
            Catch ex As System.Runtime.InteropServices.ExternalException
                AnalysisController.ShowMessage(Label209, ex.Message, AnalysisController.MessageKind.Error, 4.0F)
            End Try
        End If
    End Sub

#End Region

#Region "SAVE RESULTS"

    ''' <summary>
    ''' Saves the rich-text results report to a file the user chooses. The suggested name is the
    ''' model's file title plus a fixed suffix.
    ''' </summary>
    Private Sub SaveResultsToFile()
        Dim saveDialog As New SaveFileDialog()
        saveDialog.DefaultExt = ResourceStrings.Lookup(-418932561)
        ' A filter text without its '|' parts (as the ResourceStrings stand-in gives it) is refused
        ' by the dialog; the dialog then lists every file.
        Try : saveDialog.Filter = ResourceStrings.Lookup(-418932573) : Catch ex As ArgumentException : End Try
        saveDialog.Title = ResourceStrings.Lookup(-418932599)
        saveDialog.FileName = AppUtilities.GetModelFileTitle() & ResourceStrings.Lookup(-418932388)
        If saveDialog.ShowDialog() = DialogResult.OK Then
            ' An empty file name after OK is ignored without a message.
            If saveDialog.FileName.Length > 0 Then
                Dim fileName As String = saveDialog.FileName
                Try
                    ' SaveFile with only a path writes rich text format.
                    RichTextBox5.SaveFile(saveDialog.FileName)
                    AnalysisController.ShowMessage(Label209, ResourceStrings.Lookup(-418953361) & IO.Path.GetFileName(fileName) & ResourceStrings.Lookup(-418954650), AnalysisController.MessageKind.Info, 4.0F)
                Catch ex As Exception
                    ' A failed save is reported twice: in a modal box and in the status label.
                    MsgBox(ResourceStrings.Lookup(-418954680) & ex.Message, MsgBoxStyle.Critical)
                    AnalysisController.ShowMessage(Label209, ResourceStrings.Lookup(-418954680) & ex.Message, AnalysisController.MessageKind.Error, 4.0F)
                End Try
            End If
        End If
    End Sub

    Private Sub OnSaveResultsClick(sender As System.Object, e As System.EventArgs) Handles Button70.Click
        SaveResultsToFile()
    End Sub

#End Region

#Region "CHANGE DECIMALS AND PRECISION, REFRESH RESULTS TABLE AND COLORS"
    ''' <summary>
    ''' Compares cells by numeric value instead of as text, so that, for example, "10.5" sorts after
    ''' "9.2". Empty cells, such as the blank reaction directions, compare as 0.
    ''' </summary>
    Public Sub SortAllDGVByValue(ByVal sender As Object, ByVal e As DataGridViewSortCompareEventArgs) Handles dgvNodoBeta.SortCompare, dgvJointSection.SortCompare
        Try
            'get values as double for comparison 
            Dim CellVal1 As String
            If e.CellValue1 = String.Empty Then
                CellVal1 = "0"
            Else
                CellVal1 = CStr(e.CellValue1)
            End If
            Dim CellVal2 As String
            If e.CellValue2 = String.Empty Then
                CellVal2 = "0"
            Else
                CellVal2 = CStr(e.CellValue2)
            End If

            ' Val reads the leading number and stops at the first character it cannot parse, so a
            ' trailing text part does not stop the comparison.
            Dim cell1Value As Double = Val(CellVal1) 'val will take the 1st part of a string until a stop symbol
            Dim cell2Value As Double = Val(CellVal2)
            If cell1Value = cell2Value Then
                e.SortResult = 0
            ElseIf cell2Value > cell1Value Then
                e.SortResult = -1
            Else
                e.SortResult = 1
            End If
            ' Handled tells the grid to use this result instead of its default text comparison.
            e.Handled = True
        Catch
        End Try
    End Sub

    Private Sub ReloadResultsView(sender As System.Object, e As System.EventArgs) Handles Button73.Click
        BuildResultsReport()
    End Sub

    'Store the state of the results check boxes in the settings
    Private Sub OnResultsCheckBoxChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox23.CheckedChanged, CheckBox24.CheckedChanged, CheckBox25.CheckedChanged, CheckBox26.CheckedChanged, CheckBox27.CheckedChanged, CheckBox28.CheckedChanged, CheckBox29.CheckedChanged, CheckBox30.CheckedChanged, CheckBox31.CheckedChanged
        ' The guard skips settings writes and messages while the form is still loading and the
        ' boxes are being set from the settings.
        If Not JustLoadedForm Then
            ' Cases match on control name, so each box updates only its own setting.
            Select Case CType(sender, CheckBox).Name
                Case Me.CheckBox31.Name : My.Settings.Results_Displacements_Checked = Me.CheckBox31.Checked
                Case Me.CheckBox30.Name : My.Settings.Results_ElemForces_Checked = Me.CheckBox30.Checked
                Case Me.CheckBox29.Name : My.Settings.Results_ConstrReactions_Checked = Me.CheckBox29.Checked
                Case Me.CheckBox23.Name : My.Settings.Results_Model_Checked = Me.CheckBox23.Checked
                Case Me.CheckBox24.Name : My.Settings.Results_N_Checked = Me.CheckBox24.Checked
                Case Me.CheckBox25.Name : My.Settings.Results_V_Checked = Me.CheckBox25.Checked
                Case Me.CheckBox26.Name : My.Settings.Results_M_Checked = Me.CheckBox26.Checked
                Case Me.CheckBox27.Name : My.Settings.Results_D_Checked = Me.CheckBox27.Checked
                Case Me.CheckBox28.Name : My.Settings.Results_FBD_Checked = Me.CheckBox28.Checked
            End Select
            AnalysisController.ShowMessage(Label209, LANG_DisplayParameterApplied, AnalysisController.MessageKind.Info, 4.0F)
        End If
    End Sub

    Private Sub OnAnalysisReportColorsChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButton22.CheckedChanged

        If Not JustLoadedForm Then

            ' Only this radio button's state is stored; its partner needs no handler because the
            ' two change together.
            My.Settings.Results_AnalysisReportUseColors = Me.RadioButton22.Checked
            AnalysisController.ShowMessage(Label209, LANG_DisplayParameterApplied, AnalysisController.MessageKind.Info, 4.0F)

        End If


    End Sub
#End Region

#Region "Picture size in model report window, checking text entered for errors"
    'MANAGE PICTURE SIZE
    Private Sub OnPictureSizeKeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles TextBox29.KeyDown
        ' If the box still shows a validation error, the next key press empties it and clears the
        ' error mark, so the user starts again.
        With CType(sender, TextBox)
            If RTFerror.GetError(CType(sender, TextBox)) <> String.Empty Then
                .Text = String.Empty
                RTFerror.SetError(CType(sender, TextBox), String.Empty)
                .BackColor = SystemColors.Window
                e.Handled = True
            End If
            ' Enter is turned into Tab so focus leaves the box, which starts the Validating and
            ' Validated steps.
            If e.KeyCode = Keys.Enter Then 'enter key move to next control 
                e.SuppressKeyPress = True
                SendKeys.Send("{Tab}")
            End If
        End With
    End Sub
    Private Sub ValidatePictureSizeText(sender As System.Object, e As CancelEventArgs) Handles TextBox29.Validating
        With CType(sender, TextBox)
            ' Accepts only whole numbers from 600 to 1400. For example, "750" passes, while
            ' "750.5", "500" or "abc" cancel and keep focus in the box.
            If IsNumeric(.Text) = False OrElse Val(.Text) < 600 OrElse Val(.Text) > 1400 OrElse Val(.Text) <> Int(Val(.Text)) Then
                e.Cancel = True
                .Select(0, .Text.Length)
                ' The message is built from the same bounds, 600 and 1400, that the test uses.
                RTFerror.SetError(CType(sender, TextBox), LANG.LANG_ErrInputMustBeAWholeNumBetween & 600 & LANG.LANG_And & 1400)
                .BackColor = Color.LightCoral
                ErrorInTxt = True
            End If
        End With
    End Sub
    'VALIDATE ENTRY ON TEXT ENTERED
    Private Sub ApplyPictureSize(sender As System.Object, e As System.EventArgs) Handles TextBox29.Validated
        ' Runs only after Validating has passed, so the text here is a whole number within range.
        With CType(sender, TextBox)
            RTFerror.SetError(CType(sender, TextBox), String.Empty)
            .BackColor = SystemColors.Window
            My.Settings.Results_PictSize = CInt(Val(TextBox29.Text))
            ' The message appears only when the value differs from the last one accepted, so
            ' leaving the box unchanged stays quiet.
            If TextBox29.Text <> ValidatedTxtValue Then
                AnalysisController.ShowMessage(Me.Label209, LANG.LANG_ModelReportPictSizeIs & My.Settings.Results_PictSize, AnalysisController.MessageKind.Info, 4.0F)
            End If
            ValidatedTxtValue = CInt(Val(TextBox29.Text))
            ErrorInTxt = False
        End With
    End Sub

#End Region

#Region "TAB PAGES"

    ''' <summary>
    ''' Entering a tab refills its grid every time, so it shows the current results and settings.
    ''' </summary>
    Private Sub OnDisplacementsTabShown(sender As System.Object, e As System.EventArgs) Handles TabPage10.Enter
        FillDisplacementsGrid()
    End Sub

    Private Sub OnElementForcesTabShown(sender As System.Object, e As System.EventArgs) Handles TabPage13.Enter
        FillElementForcesGrid()
    End Sub

    Private Sub OnReactionsTabShown(sender As System.Object, e As System.EventArgs) Handles TabPage11.Enter
        FillReactionsGrid()
    End Sub

#End Region


End Class
