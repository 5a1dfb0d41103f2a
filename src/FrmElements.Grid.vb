Imports PelsaNex.ModelAndAnalysis

Partial Public Class FrmElements
    Inherits Form

#Region " DECLARATIONS "

    'Value of the cell before editing, used to verify editions in the grid

    ' True while the code itself writes grid cells. The grid raises CellValueChanged for those
    ' writes too, and OnCellValueChanged ignores them while this is set.
    Private _fillingGrid As Boolean

#End Region


#Region " SUBROUTINES FOR USE IN OTHER PROCEDURES "

    ''' <summary> Resets DataGridView with elements </summary>
    Private Sub PopulateGrid()

        ' Setting RowCount to zero drops every row, so the combo items and cell colors below are
        ' rebuilt from scratch on each call instead of piling up.
        _fillingGrid = True
        GridElements.RowCount = 0

        'Add Columns
        GridElements.TopLeftHeaderCell.Value = "Ele"

        'Add Rows 
        For Ind As Long = 1 To CurrentModel.NumELEMENTS

            'Row Name
            Dim RowN As String

            If My.Settings.DrawModel_EleABCNumbering Then

                RowN = Ind & ChrW(176) & AlphabetLabel.ToLetters(Ind) & ChrW(180)

            Else

                RowN = Ind

            End If

            'Add Columns
            GridElements.Rows.Add(String.Empty, String.Empty, FormatNodeNumber(CurrentModel.Element(Ind - 1).NodeI), FormatNodeNumber(CurrentModel.Element(Ind - 1).NodeJ), CurrentModel.Element(Ind - 1).HingeI, CurrentModel.Element(Ind - 1).HingeJ, String.Empty, String.Empty, String.Empty, String.Empty)

            GridElements.Rows(Ind - 1).HeaderCell.Value = RowN

            'Formatting
            GridElements.Rows(Ind - 1).HeaderCell.Style.Font = New Font(DefaultFont, FontStyle.Bold)

        Next

        'Add Values to first 2 columns
        For J As Integer = 0 To CurrentModel.NumELEMENTS - 1

            ' Columns 0 and 1 must be combo box columns, or this cast throws.
            Dim CboMAT As DataGridViewComboBoxCell = CType(GridElements.Rows(J).Cells(0), DataGridViewComboBoxCell)

            'Add values to ComboBoxMAT
            For I As Integer = 0 To CurrentModel.NumMATERIALS - 1
                ' The item text is index, two ChrW separators, then name. OnCellValueChanged
                ' rebuilds this exact string to find the chosen material, so both places must use
                ' the same format.
                CboMAT.Items.Add((I + 1) & ChrW(176) & ChrW(183) & CurrentModel.Material(I).Name)
            Next

            'Select material of the element
            CboMAT.Value = CboMAT.Items(CurrentModel.Element(J).Material - 1).ToString()

            Dim CboSEC As DataGridViewComboBoxCell = CType(GridElements.Rows(J).Cells(1), DataGridViewComboBoxCell)

            'Add values to ComboBoxSEC
            For I As Integer = 0 To CurrentModel.NumSECTIONS - 1
                CboSEC.Items.Add((I + 1) & ChrW(176) & ChrW(183) & CurrentModel.Section(I).Name)
            Next

            'Material of the element
            Dim Indm As Long = CurrentModel.Element(J).Material

            'Section of the element
            Dim IndSEC As Long = CurrentModel.Element(J).Section

            'Get modulus of elasticity
            Dim vE As Double = CurrentModel.Material(Indm - 1).E.ValueInUnits(QuantityKind.Modulus, CurrentModel.Units)

            'Get density to calculate mass
            Dim Pc7 As Double = CurrentModel.Material(Indm - 1).d.ValueInUnits(QuantityKind.Density, CurrentModel.Units)

            'Get area to calculate Volume
            Dim Pc8 As Double = CurrentModel.Section(IndSEC - 1).Area.ValueInUnits(QuantityKind.Area, CurrentModel.Units)

            'Get momentum of inertia relative to z axis
            Dim Pc9 As Double = CurrentModel.Section(IndSEC - 1).I.ValueInUnits(QuantityKind.Inertia, CurrentModel.Units)

            'Element length
            Dim Pc10 As Double = CurrentModel.ElementLength(J + 1)

            'Element length in units entered by user
            Dim Pc11 As Double = CurrentModel.ElementLengthDisplay(J + 1)

            'Select section of the element
            CboSEC.Value = CboSEC.Items(IndSEC - 1).ToString()

            'Volume
            Dim vLength1 As Double = Pc10 * Pc8

            'Mass
            Dim vLength2 As Double = vLength1 * Pc7

            'Convert values to units entered by user
            Dim VOLConverted As Double = UnitConversion.ConvertToBase(vLength1, QuantityKind.Volume, CurrentModel.Units)
            ' Volume is the length times the area, and mass is the volume times the density. For
            ' example, a length of 5 and an area of 0.02 give a volume of 0.1, and a density of
            ' 7850 then gives a mass of 785, before conversion to display units.
            Dim MassConverted As Double = UnitConversion.ConvertToBase(vLength2, QuantityKind.Mass, CurrentModel.Units)

            'Get angle from the x-axis to the beam longitudinal axis
            Dim vAngle As Double = CurrentModel.ElementChordLengthDisplay(J + 1)

            'Length value
            GridElements.Item(6, J).Value = NumericMath.FormatFixedDecimals(Pc11, CurrentModel.Decimals.Length1)

            'Angle value
            GridElements.Item(7, J).Value = NumericMath.FormatFixedDecimals(vAngle, CurrentModel.Decimals.Angle)

            'Volume value
            GridElements.Item(8, J).Value = NumericMath.FormatFixedDecimals(VOLConverted, CurrentModel.Decimals.Volume)

            'Mass value
            GridElements.Item(9, J).Value = NumericMath.FormatFixedDecimals(MassConverted, CurrentModel.Decimals.Mass)

            'Bounds
            If Pc11 = 0 Then

                ' Only an exact zero length triggers the warning, and the red cell marks which
                ' element it is.
                AnalysisController.ShowMessage(LblVariousElement, "Element Length can`t be Zero", AnalysisController.MessageKind.Warning, 4.0F)

                GridElements.Item(6, J).Style.BackColor = Color.Tomato

            Else

                ' This restores the normal color, so a length that is no longer zero stops showing
                ' red.
                GridElements.Item(6, J).Style.BackColor = Color.LightGray

            End If

        Next

        'Fill ComboBoxMaterials option
        CmbLimitsI.Items.Clear()
        ' Both filter lists are cleared first so repeated calls do not duplicate entries.
        CmbProfiles.Items.Clear()

        For I As Integer = 1 To CurrentModel.NumMATERIALS
            ' These use the same label format as the grid combo items.
            CmbLimitsI.Items.Add(I & ChrW(176) & ChrW(183) & CurrentModel.Material(I - 1).Name)
            CmbProfiles.Items.Add(I & ChrW(176) & ChrW(183) & CurrentModel.Material(I - 1).Name)
        Next

        'Fill ComboBoxSections
        CmbMaterials.Items.Clear()
        CmbLimitsJ.Items.Clear()

        For I As Integer = 1 To CurrentModel.NumSECTIONS
            CmbMaterials.Items.Add(I & ChrW(176) & ChrW(183) & CurrentModel.Section(I - 1).Name)
            CmbLimitsJ.Items.Add(I & ChrW(176) & ChrW(183) & CurrentModel.Section(I - 1).Name)
        Next

        'Set CmbLimitsI to default material
        CmbLimitsI.SelectedIndex = CurrentModel.DefaultMaterial - 1

        'Set CmbProfiles to first item
        CmbProfiles.SelectedIndex = 0

        'Set CmbMaterials to default section
        CmbMaterials.SelectedIndex = CurrentModel.DefaultSection - 1

        'Set CmbLimitsJ to first item
        CmbLimitsJ.SelectedIndex = 0

        _fillingGrid = False

    End Sub

    ''' <summary> Copy DGV values to Clipboard </summary>   
    Public Sub CopyDgvSelectionToClipboard()
        'Return if no cells are selected
        If GridElements.GetCellCount(DataGridViewElementStates.Selected) > 0 Then

            ' Clipboard.SetDataObject throws ExternalException when the clipboard cannot be
            ' opened, for example when another process holds it.
            Try

                'Add the selection to the clipboard
                Clipboard.SetDataObject(GridElements.GetClipboardContent)

                'Popup Message
                AnalysisController.ShowMessage(LblVariousElement, "Selected values copied to clipboard", AnalysisController.MessageKind.Info, 4.0F)

            Catch ex As System.Runtime.InteropServices.ExternalException

                AnalysisController.ShowMessage(LblVariousElement, "Unable to set values to the clipboard", AnalysisController.MessageKind.Error, 4.0F)

            End Try

        End If

    End Sub

    ''' <summary>
    ''' The 1-based numbers of the elements whose rows hold a selected cell, ascending, or Nothing
    ''' when nothing is selected. Element n is grid row n - 1.
    ''' </summary>
    Private Function GetSelectedIndices() As Object()
        Dim Rows As New SortedSet(Of Long)
        For Each Cell As DataGridViewCell In GridElements.SelectedCells
            Rows.Add(Cell.RowIndex + 1)
        Next
        For Each Row As DataGridViewRow In GridElements.SelectedRows
            Rows.Add(Row.Index + 1)
        Next
        If Rows.Count = 0 Then Return Nothing
        Return Rows.Cast(Of Object)().ToArray()
    End Function

    ''' <summary> The first selected cell of the grid, or Nothing when no cell is selected </summary>
    Private Function FirstSelectedCell() As DataGridViewCell
        If GridElements.SelectedCells.Count = 0 Then Return Nothing
        Return GridElements.SelectedCells(0)
    End Function

    ''' <summary> Deletes selected elements from dgv </summary>  
    Public Sub DeleteSelectedElements()

        Dim SelectedElements As Object()
        Dim ElementToRemove As New System.Text.StringBuilder
        SelectedElements = GetSelectedIndices()

        ' Nothing is treated as no valid element selected, and the model is not touched.
        If SelectedElements Is Nothing Then

            AnalysisController.ShowMessage(LblVariousElement, "Select valid element to delete", AnalysisController.MessageKind.Info, 4.0F)

        Else

            Dim RowCount As Integer = SelectedElements.Length
            ElementToRemove.Append("Are you sure you want to delete the following " & RowCount & " elements?")
            ElementToRemove.Append(vbNewLine)

            For I As Integer = 0 To RowCount - 1

                'Name selected elements to delete
                ElementToRemove.Append(FormatElementLabel(CLng(SelectedElements(I))))

                'Append ","
                If I < RowCount - 1 Then

                    ElementToRemove.Append(", ")

                End If
            Next
            ElementToRemove.Append(Environment.NewLine)
            ElementToRemove.Append(Environment.NewLine)
            ElementToRemove.Append("Warning! Do not redraw model before creating model and analysis tables!")

            Dim Msg = MessageBox.Show(ElementToRemove.ToString(), "Delete elements", MessageBoxButtons.OKCancel, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
            ' On OK, the selection is deleted in reversed order. If the list is ascending and
            ' DeleteElement renumbers later elements, removing the highest numbers first keeps the
            ' lower numbers valid until their turn.
            If Msg = DialogResult.OK Then

                'Reverse order
                Array.Reverse(SelectedElements)

                'User clicked OK
                For I As Integer = 0 To RowCount - 1

                    'Delete element
                    CurrentModel.DeleteElement(CLng(SelectedElements(I)))

                Next

                'Reset Dgv Elements
                PopulateGrid()

                ' The model is redrawn and then captured, so the undo history holds the state
                ' after the deletion.
                ViewRenderer.RenderToPictureBox(My.Forms.FrmMain.PbxDrawing, AppState.Scale, AppState.ResultKind)

                AnalysisController.CaptureModelAction()

                UpdateNavigationButtons()

            End If

        End If

    End Sub

    ''' <summary> Update units of columns headers </summary>
    Private Sub UpdateColumnHeaders()

        'Update axis names
        LblRightJoint.Text = CurrentModel.Units.Coordinates

        LblLeftJoint.Text = CurrentModel.Units.Coordinates

        'To update the headers of the columns with the name of units
        Dim H As DataGridViewColumn

        ' The unit suffix is appended to the existing header text. This must run once per form
        ' instance, because a second call would repeat the suffix.
        H = GridElements.Columns(6)

        H.HeaderText = H.HeaderText & AlphabetLabel.UnitSuffix(CurrentModel.Units.Length1)

        H = GridElements.Columns(7)

        H.HeaderText = H.HeaderText & AlphabetLabel.UnitSuffix(CurrentModel.Units.Angle)

        H = GridElements.Columns(8)

        H.HeaderText = H.HeaderText & AlphabetLabel.UnitSuffix(CurrentModel.Units.Volume)

        H = GridElements.Columns(9)

        H.HeaderText = H.HeaderText & AlphabetLabel.UnitSuffix(CurrentModel.Units.Mass)

    End Sub

    ''' <summary> Fill grid with elements when form loads </summary>
    Private Sub OnFormShown(sender As Object, e As EventArgs) Handles MyBase.Load

        'Reinitiate DataGridViewMain
        PopulateGrid()

        'Update units of columns headers
        UpdateColumnHeaders()

        ' LastElementId is 1-based, and 0 means no element is pending. It must not exceed the row
        ' count, or the row lookup below throws.
        If AppState.LastElementId <> 0 Then

            'Select element
            GridElements.ClearSelection()

            GridElements.Rows(AppState.LastElementId - 1).Selected = True

            'Set focus on last cell
            GridElements.CurrentCell = GridElements.Rows(AppState.LastElementId - 1).Cells(0)

            'Popup Message
            AnalysisController.ShowMessage(LblVariousElement, "Element " & AppState.LastElementId & " has been changed or added", AnalysisController.MessageKind.Info, 4.0F)

        Else

            ActiveControl = TxtXi

        End If

        TabElementsGirados.SelectedIndex = 0

        ' Resetting it means the selection and message are shown only on the first load after the
        ' change.
        AppState.LastElementId = 0

        UpdateNavigationButtons()

    End Sub

    ''' <summary> Capture model and dispose form  </summary>
    Private Sub OnElementsFormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Closing records the current model, so edits made in the grid become an undo step.
        AnalysisController.CaptureModelAction()

        UpdateNavigationButtons()

        My.Forms.FrmMain.SetToolStripItems()

        Me.Dispose()

    End Sub

    ''' <summary> Close form </summary>
    Private Sub OnCloseButtonClick(sender As Object, e As EventArgs) Handles BtnCancelElement.Click

        My.Forms.FrmMain.SetToolStripItems()

        My.Forms.FrmMain.InfoPanelClear()

        Me.Dispose()

    End Sub

    ''' <summary> Delete selected elements in form by clicking delete button  </summary>
    Private Sub OnDeleteButtonClick(sender As Object, e As EventArgs) Handles BtnAddElement.Click

        ' DeleteSelectedElements records the undo step itself, and only when the user confirms.
        DeleteSelectedElements()

        DrawSelectedElements()

        UpdateNavigationButtons()

    End Sub

#End Region


#Region " DATA GRID VIEW CELL EVENTS "

    ''' <summary> Keep value of the cell before editing </summary>
    Private Sub OnCellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles GridElements.CellBeginEdit

        ' This records the text shown before editing. OnCellValueChanged compares against it to
        ' skip edits that change nothing.
        Dim rowindex As Integer = e.RowIndex

        Dim colindex As Integer = e.ColumnIndex

        'Set old value of the cell
        _cellTextBeforeEdit = CStr(GridElements(colindex, rowindex).Value)

    End Sub

    ''' <summary> Validate values of Dgv Element </summary>
    Private Sub OnCellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles GridElements.CellValidating

        'Keep row index value to use in bounds
        Dim rowIndex As Integer = e.RowIndex

        'Keep col index value to use in bounds and identify which cell we will bound
        Dim colIndex As Integer = e.ColumnIndex

        'Get value of the cell
        Dim newValue As String = e.FormattedValue.ToString()

        ' Only the node columns are checked. Materials and sections come from fixed combo lists,
        ' and hinges are check boxes.
        Select Case colIndex

            Case 0, 1, 4, 5

            'No bounds for materials, sections and hinges

            Case 2, 3

            'Values of node
            'Check null value
            If String.IsNullOrEmpty(newValue) Then

                GridElements.Rows(e.RowIndex).ErrorText = "Invalid node"

                ' Cancel keeps the cell in edit mode until a valid node is entered, and ErrorText
                ' shows the reason on the row.
                e.Cancel = True

                Exit Sub

            End If

            'Check numeric value
            If Not AlphabetLabel.IsValidLabel(newValue) Then

                GridElements.Rows(e.RowIndex).ErrorText = "Value must be numeric"

                e.Cancel = True

                Exit Sub

            End If

            'Check decimal value
            If AlphabetLabel.IsNumericLabel(newValue) Then

                ' When IsNumericLabel is true, the text is checked as a number. It must be a whole
                ' number above zero, so "2.5", "0" and "-1" are rejected. Otherwise it is checked
                ' as a label through ToNumber.
                If Val(newValue) <= 0 OrElse Val(newValue) <> Int(Val(newValue)) Then

                    GridElements.Rows(e.RowIndex).ErrorText = "Value must be integer > 0"

                    e.Cancel = True

                    Exit Sub

                End If

                'Check max node number value
                If Val(newValue) > CurrentModel.NodeCount() Then

                    GridElements.Rows(e.RowIndex).ErrorText = "Value must be <= " & CurrentModel.NodeCount() & ResourceStrings.Lookup(-418944630)

                    e.Cancel = True

                    Exit Sub

                End If

            Else

                'Check text value
                If AlphabetLabel.ToNumber(newValue) <= 0 Then

                    GridElements.Rows(e.RowIndex).ErrorText = "Value must be > 0 and <" & CurrentModel.NodeCount() & ResourceStrings.Lookup(-418944500)

                    e.Cancel = True

                    Exit Sub

                End If

                'Check > NumNodes
                If AlphabetLabel.ToNumber(newValue) > CurrentModel.NodeCount() Then

                    GridElements.Rows(e.RowIndex).ErrorText = "Value must be <= " & FormatNodeLabel(CurrentModel.NodeCount()) & ResourceStrings.Lookup(-418944500)

                    e.Cancel = True

                    Exit Sub

                End If

            End If

            'Values of node checked, now check if Node i <> Node j
            If colIndex = 2 Then

                ' The new Node i is compared with the model's current Node j. The model only
                ' changes in OnCellValueChanged, after validation passes.
                If AlphabetLabel.ToNumber(newValue) = CurrentModel.Element(rowIndex).NodeJ Then

                    GridElements.Rows(e.RowIndex).ErrorText = "Node i and Node j must have different values"

                    e.Cancel = True

                    Exit Sub

                End If

            End If


            If colIndex = 3 Then

                ' The new Node j is compared with the model's current Node i.
                If AlphabetLabel.ToNumber(newValue) = CurrentModel.Element(rowIndex).NodeI Then

                    GridElements.Rows(e.RowIndex).ErrorText = "Node j and Node i must have different values"

                    e.Cancel = True

                End If

            End If

        Case Else

        End Select

    End Sub

    ''' <summary> Update values of Dgv Element </summary>
    Private Sub OnCellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles GridElements.CellValueChanged

        ' Values written by the code are not edits.
        If _fillingGrid Then Exit Sub

        'Keep row index value to use in bounds
        Dim rowIndex As Integer = e.RowIndex

        'New value of the cell
        Dim Newvalue As Object

        'Keep col index value to use in bounds and identify which cell we will bound
        Dim colIndex As Integer = e.ColumnIndex

        ' The new value is compared with the text saved in OnCellBeginEdit.
        Newvalue = GridElements(colIndex, rowIndex).Value

        'Check if the value was changed from its original value
        If _cellTextBeforeEdit = Newvalue Then

            ' An unchanged value exits before the cell is marked, so the model is neither
            ' recalculated nor captured.
            Exit Sub

        End If

        'A value reformatted after editing is not a change
        If IsNumeric(_cellTextBeforeEdit) AndAlso Not IsNumeric(Newvalue) Then

            ' An edit that only changes how the same node is written is not a real change. For
            ' example, "3" before and a label whose ToNumber is 3 after. The old text is restored
            ' and the model is left alone.
            If Val(_cellTextBeforeEdit) = AlphabetLabel.ToNumber(Newvalue) Then

                'No need to update model 
                GridElements(colIndex, rowIndex).Value = _cellTextBeforeEdit

                Exit Sub

            End If

        End If

        ' This is the reverse case: a label before and a number after that refer to the same node.
        If Not IsNumeric(_cellTextBeforeEdit) AndAlso IsNumeric(Newvalue) Then

            If AlphabetLabel.ToNumber(_cellTextBeforeEdit) = Val(Newvalue) Then

                'No need to update model 
                GridElements(colIndex, rowIndex).Value = _cellTextBeforeEdit

                Exit Sub

            End If

        End If

        'Mark changed cell
        GridElements(colIndex, rowIndex).Style.BackColor = Color.Aquamarine

        'Select case colIndex
        Select Case colIndex

            Case 0

            'Combo Material
            Dim CboMat As DataGridViewComboBoxCell = CType(GridElements.Rows(rowIndex).Cells(colIndex), DataGridViewComboBoxCell)

            For I As Long = 1 To CurrentModel.NumMATERIALS

                ' This must match the item format built in PopulateGrid. If no name matches, the
                ' element keeps its current material.
                Dim Name As String = I & ChrW(176) & ChrW(183) & CurrentModel.Material(I - 1).Name

                If Newvalue = Name Then

                    CurrentModel.Element(rowIndex).Material = I

                    Exit For

                End If

            Next

            Case 1

            'Combo Sec
            Dim CboSec As DataGridViewComboBoxCell = CType(GridElements.Rows(rowIndex).Cells(colIndex), DataGridViewComboBoxCell)

            For I As Long = 1 To CurrentModel.NumSECTIONS

                ' This must match the item format built in PopulateGrid. If no name matches, the
                ' element keeps its current section.
                Dim Name As String = I & ChrW(176) & ChrW(183) & CurrentModel.Section(I - 1).Name

                If Newvalue = Name Then

                    CurrentModel.Element(rowIndex).Section = I

                    Exit For

                End If

            Next

            Case 2

            'Node i
            Dim NI As Integer = AlphabetLabel.ToNumber(Newvalue)
            ' The other end node is read from the grid cell, not from the model.
            Dim NF As Integer = AlphabetLabel.ToNumber(GridElements(colIndex + 1, rowIndex).Value)

            'Check for duplicate elements 
            For ii As Long = 0 To CurrentModel.NumELEMENTS - 1

                ' In VB, And binds tighter than Or, so this matches the pair in either
                ' orientation: (NI, NF) or (NF, NI). Finding a match only shows a warning. The
                ' edit is still applied, and the row being edited is compared with its old nodes
                ' too.
                If (CurrentModel.Element(ii).NodeI = NI And CurrentModel.Element(ii).NodeJ = NF Or CurrentModel.Element(ii).NodeI = NF And CurrentModel.Element(ii).NodeJ = NI) Then

                    AnalysisController.ShowMessage(LblVariousElement, "Element " & FormatElementLabel(ii + 1) & " already exists " & FormatNodeLabel(NI) & " to " & FormatNodeLabel(NF), AnalysisController.MessageKind.Warning, 4.0F)

                    Exit For

                End If

            Next

            'Update Node
            CurrentModel.Element(rowIndex).NodeI = AlphabetLabel.ToNumber(Newvalue)

            Case 3

            'Node j
            Dim NF As Integer = AlphabetLabel.ToNumber(Newvalue)
            ' The other end node is read from the grid cell, not from the model.
            Dim NI As Integer = AlphabetLabel.ToNumber(GridElements(colIndex - 1, rowIndex).Value)

            'Check for duplicate elements 
            For Ii As Long = 0 To CurrentModel.NumELEMENTS - 1

                ' This is the same check in both orientations as for Node i. It only warns and
                ' never blocks the change.
                If (CurrentModel.Element(Ii).NodeI = NI And CurrentModel.Element(Ii).NodeJ = NF Or CurrentModel.Element(Ii).NodeI = NF And CurrentModel.Element(Ii).NodeJ = NI) Then

                    AnalysisController.ShowMessage(LblVariousElement, "Element " & FormatElementLabel(Ii + 1) & " already exists " & FormatNodeLabel(NI) & " to " & FormatNodeLabel(NF), AnalysisController.MessageKind.Warning, 4.0F)

                    Exit For

                End If

            Next

            'Update Node
            CurrentModel.Element(rowIndex).NodeJ = AlphabetLabel.ToNumber(Newvalue)

            Case 4

            ' The hinge cells hold check box values, so any value other than True clears the
            ' hinge.
            If Newvalue = True Then

                CurrentModel.Element(rowIndex).HingeI = True

            Else

                CurrentModel.Element(rowIndex).HingeI = False

            End If

            Case 5

            If Newvalue = True Then

                CurrentModel.Element(rowIndex).HingeJ = True

            Else

                CurrentModel.Element(rowIndex).HingeJ = False

            End If

            ' Length, angle, volume and mass depend on the nodes, material and section, so they
            ' are recalculated for any of these columns.
            Case Else

        End Select

        'Element values need to be recalculated because changes were made
        'Material of the element
        Dim Indm As Long = CurrentModel.Element(rowIndex).Material

        'Section of the element
        Dim IndSEC As Long = CurrentModel.Element(rowIndex).Section

        'Get modulus of elasticity
        Dim vE As Double = CurrentModel.Material(Indm - 1).E.ValueInUnits(QuantityKind.Modulus, CurrentModel.Units)

        'Get density to calculate mass
        Dim Pc7 As Double = CurrentModel.Material(Indm - 1).d.ValueInUnits(QuantityKind.Density, CurrentModel.Units)

        'Get area to calculate Volume
        Dim Pc8 As Double = CurrentModel.Section(IndSEC - 1).Area.ValueInUnits(QuantityKind.Area, CurrentModel.Units)

        'Get momentum of inertia relative to z axis
        Dim Pc9 As Double = CurrentModel.Section(IndSEC - 1).I.ValueInUnits(QuantityKind.Inertia, CurrentModel.Units)

        'Element length
        Dim Pc10 As Double = CurrentModel.ElementLength(rowIndex + 1)

        'Element length in units entered by user
        Dim Pc11 As Double = CurrentModel.ElementLengthDisplay(rowIndex + 1)

        'Volume
        Dim vLength1 As Double = Pc10 * Pc8

        'Mass
        Dim vLength2 As Double = vLength1 * Pc7

        'Convert values to units entered by user
        Dim VOLConverted As Double = UnitConversion.ConvertToBase(vLength1, QuantityKind.Volume, CurrentModel.Units)

        ' This uses the same volume and mass formula as PopulateGrid. For example, a length of 5,
        ' area 0.02 and density 7850 give 0.1 and 785 before conversion.
        Dim MassConverted As Double = UnitConversion.ConvertToBase(vLength2, QuantityKind.Mass, CurrentModel.Units)

        'Get angle from the x-axis to the beam longitudinal axis
        Dim vAngle As Double = CurrentModel.ElementChordLengthDisplay(rowIndex + 1)

        'Length value
        _fillingGrid = True
        GridElements.Item(6, rowIndex).Value = NumericMath.FormatFixedDecimals(Pc11, CurrentModel.Decimals.Length1)

        'Angle value
        GridElements.Item(7, rowIndex).Value = NumericMath.FormatFixedDecimals(vAngle, CurrentModel.Decimals.Angle)

        'Volume value
        GridElements.Item(8, rowIndex).Value = NumericMath.FormatFixedDecimals(VOLConverted, CurrentModel.Decimals.Volume)

        'Mass value
        GridElements.Item(9, rowIndex).Value = NumericMath.FormatFixedDecimals(MassConverted, CurrentModel.Decimals.Mass)
        _fillingGrid = False

        'Bounds
        If Pc11 = 0 Then

            AnalysisController.ShowMessage(LblVariousElement, "Element Length can`t be Zero", AnalysisController.MessageKind.Warning, 4.0F)

            ' The red cell marks the zero-length element that was just edited.
            GridElements.Item(6, rowIndex).Style.BackColor = Color.Tomato

        Else

            ' This resets the color, because after an edit that fixes the nodes the cell may still
            ' carry red from before.
            GridElements.Item(6, rowIndex).Style.BackColor = Color.LightGray

        End If

        'Redraw model
        ViewRenderer.RenderToPictureBox(My.Forms.FrmMain.PbxDrawing, AppState.Scale, AppState.ResultKind)

        'Add model action to capture the actual status of the model to be able to undo, redo or/and do analysis.
        AnalysisController.CaptureModelAction()

        'Check UnDo Redo
        UpdateNavigationButtons()

    End Sub

#End Region


#Region " KEY EVENTS "

    ''' <summary> Checks and excutes DGV shortcuts like select all and delete </summary>
    Private Sub OnGridKeyDown(sender As Object, e As KeyEventArgs) Handles GridElements.KeyDown

        If e.Control = True Then

            Select Case e.KeyCode

            'Selects all cells
                Case Keys.A

                    GridElements.SelectAll()

                Case Keys.C

                    ' This only shows a hint. It does not copy and does not mark the key as
                    ' handled.
                    AnalysisController.ShowMessage(LblVariousElement, "Entire row can be selected and deleted with DEL command", AnalysisController.MessageKind.Info, 4.0F)

                Case Else

            End Select

        Else

            Select Case e.KeyCode

            'Delete selected elements
                Case Keys.Delete

                    ' Delete removes the selected elements after the confirmation in
                    ' DeleteSelectedElements, which also records the undo step.
                    DeleteSelectedElements()

                    UpdateNavigationButtons()

                Case Else

            End Select

        End If

    End Sub

    ''' <summary> Undo and redo shortcuts </summary>
    Private Sub OnUndoRedoKeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If e.Control = True Then

            Select Case e.KeyCode

                Case Keys.Y

                    ' Redo runs only when its button is enabled, so the shortcut follows the same
                    ' availability as the button. Handled stops further processing of the key.
                    If BtnDeleteMaterial.Enabled Then

                        AppUtilities.Redo()

                        ValidateModelAndRefresh()

                        e.Handled = True

                    End If

                Case Keys.Z

                    ' Undo runs only when its button is enabled, the same rule as for redo.
                    If BtnCopyElement.Enabled Then

                        AppUtilities.Undo()

                        ValidateModelAndRefresh()

                        e.Handled = True

                    End If

                Case Else

            End Select

        End If

    End Sub

    ''' <summary> Undo button: the same step as Ctrl+Z </summary>
    Private Sub OnUndoClick(sender As Object, e As EventArgs) Handles BtnCopyElement.Click

        AppUtilities.Undo()

        ValidateModelAndRefresh()

    End Sub

    ''' <summary> Redo button: the same step as Ctrl+Y </summary>
    Private Sub OnRedoClick(sender As Object, e As EventArgs) Handles BtnDeleteMaterial.Click

        AppUtilities.Redo()

        ValidateModelAndRefresh()

    End Sub


#End Region


End Class
