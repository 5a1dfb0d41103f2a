Public Class frmSectionPropertiesCalculator

    Public JustLoadedForm As Boolean = True
    Private boldGridFont As Font
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Nothing happens when no cell is selected.
    ''' </summary>
    Public Sub CopyDgvSelectionToClipboard()
        'Modified from http://stackoverflow.com/questions/14586141/paste-data-from-datagridview-into-microsoft-excel
        ' start of copy to clipboard
        If (Me.DataGridView1.GetCellCount(DataGridViewElementStates.Selected) > 0) Then
            ' something is selected
            Try
                ' Add the selection to the clipboard.
                Clipboard.SetDataObject(Me.DataGridView1.GetClipboardContent)
                AnalysisController.ShowMessage(Me.lblInstruction, "The data has been copied to the clipboard.", AnalysisController.MessageKind.Information, 4)
            Catch ex As System.Runtime.InteropServices.ExternalException
                AnalysisController.ShowMessage(Me.lblInstruction, "The data copy to the clipboard has failed - " & ex.Message, AnalysisController.MessageKind.Error, 4)
            End Try
        End If
    End Sub


    Private Sub frmSectionPropertiesCalculator_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'Loading the arrays
        Dim subsections(NImageList3.Images.Count - 1) As String
        For i = 0 To NImageList3.Images.Count - 1  'fills it with the name list.
            ' The item strings are only placeholders. DrawItem paints the image at the same index,
            ' so the order of NImageList3 fixes which index means which shape in every Select Case
            ' of this form.
            subsections(i) = "IPE_ImageTag_" & i.ToString
        Next

        NComboBox2.Items.AddRange(subsections)      'here is where the elements are added to the combo


        ' With OwnerDrawVariable the per-item height comes from MeasureItem. This line sizes the
        ' edit area to one image.
        NComboBox2.ItemHeight = NImageList3.ImageSize.Height      'This sets the height of the combo box to the height of the images

        ' Showing as many items as there are images lets the whole list drop down without
        ' scrolling.
        NComboBox2.MaxDropDownItems = NImageList3.Images.Count
        ' Setting SelectedIndex fires SelectedIndexChanged, which sets the visible boxes and fills
        ' the grid before the explicit call below.
        NComboBox2.SelectedIndex = 0


        Me.ActiveControl = NTextBox1
        PopulateDgvSectionProperties()

        ' While this flag is True, ValueChanged of the significant-figures box does not repopulate
        ' the grid.
        JustLoadedForm = False

    End Sub

    Private Sub frmSectionPropertiesCalculator_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub frmSectionPropertiesCalculator_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        If boldGridFont IsNot Nothing Then
            boldGridFont.Dispose()
            boldGridFont = Nothing
        End If
    End Sub

    Private Sub NComboBox2_DrawItem(sender As Object, e As DrawItemEventArgs) Handles NComboBox2.DrawItem

        ' Index is -1 when there is no item to draw, and ImageList.Images would throw on it.
        If e.Index <> -1 Then
            e.Graphics.DrawImage(NImageList3.Images.Item(e.Index), e.Bounds.Left, _
                                 e.Bounds.Top)
        End If

    End Sub


    Private Sub NComboBox2_MeasureItem(sender As Object, e As MeasureItemEventArgs) Handles NComboBox2.MeasureItem
        e.ItemHeight = NImageList3.ImageSize.Height
        e.ItemWidth = NImageList3.ImageSize.Width
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

    Private Sub NToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles NToolStripMenuItem1.Click
        CopyDgvSelectionToClipboard()
    End Sub

    ''' <summary>
    ''' Returns True when the current shape's inputs cannot form a section. Val turns an empty box
    ''' into 0, so any required blank field fails the zero test.
    ''' </summary>
    Public Function ProblemWithTextboxes() As Boolean

        Dim d1 As Double = Val(NTextBox1.Text)
        Dim d2 As Double = Val(NTextBox2.Text)
        Dim d3 As Double = Val(lblMinus2.Text)
        Dim d4 As Double = Val(lblMinus3.Text)
        Dim d5 As Double = Val(NTextBox5.Text)
        Dim d6 As Double = Val(lblMinus4.Text)

        Select Case NComboBox2.SelectedIndex

            Case 0  'Circular
                If d1 = 0 Then
                    Return True
                End If
            Case 1  'Cuadrada Hueca
                If d1 = 0 OrElse d2 = 0 Then
                    Return True
                End If
                ' The wall d2 may be at most half of d1. d1 = 10 with d2 = 5 passes with an inner
                ' side of 0, and d2 = 6 fails.
                If (d1 - (2 * d2)) < 0 Then     'Thickness can not be bigger.
                    Return True
                End If

            Case 2  'Rectangular Solid
                'No need for HSS_ImageTag_2, reduces to Rect. Hueca where
                ' dimensions = d1 and d2, while thickness = 0
                If d1 = 0 OrElse d2 = 0 Then
                    Return True
                End If


            Case 3  'Rectangular Hueca
                If d1 = 0 OrElse d2 = 0 OrElse d3 = 0 OrElse d4 = 0 Then
                    Return True
                End If
                'thickness can not be bigger than half of the dimension.
                If (d1 - (2 * d3)) < 0 OrElse (d2 - (2 * d4)) < 0 Then
                    Return True
                End If

            Case 4  'CD01_ImageTag_0, Hollow Circle
                If d1 = 0 Then
                    Return True
                End If

            Case 5  'CD01_ImageTag_1, Hollow Circle with thickness
                'No neede foe CD01_ImageTag_2 espesor = 0
                If d1 = 0 OrElse d2 = 0 Then
                    Return True
                End If
                If (d1 - (2 * d2)) < 0 Then     'thickness can not be bigger
                    Return True
                End If

            Case 6  'C 06, channel
                'No need for C 06_ImageTag_2, already done as I(1.55)
                If d1 = 0 OrElse d2 = 0 Then
                    Return True
                End If
                ' d1 must be at least d2 so the two side thicknesses (d1 - d2) / 2 passed to
                ' GeneralFlanged are not negative.
                If d1 - d2 < 0 Then   'Alma hight > flange width is not acceptable
                    Return True
                End If

            Case 7  'MARCO_SOLDADO
                If d1 = 0 OrElse d2 = 0 OrElse d3 = 0 OrElse d4 = 0 Then
                    Return True
                End If
                If (d1 - d3) < 0 OrElse (d2 - d4) < 0 Then     'Thickness can not be bigger
                    Return True
                End If

            Case 8  'CD01_ImageTag_4, Hollow Rectangle
                If d1 = 0 OrElse d2 = 0 OrElse d3 = 0 OrElse d4 = 0 Then
                    Return True
                End If

                If (d2 - (2 * d4)) < 0 Then     'thickness can not be bigger.
                    Return True
                End If

            Case 9  'P_SHAPE_ImageTag_3, P-Shape
                If d1 = 0 OrElse d2 = 0 OrElse d3 = 0 OrElse d4 = 0 OrElse d5 = 0 OrElse d6 = 0 Then
                    Return True
                End If
                If d3 - d5 - d6 < 0 Then    'Not enough height for inner area of P-shape.
                    Return True
                End If

            Case 10 'RS01_ImageTag_0, Shear Rectangle (like Mexican batón)
                If d1 = 0 OrElse d2 = 0 OrElse d3 = 0 OrElse d4 = 0 Then
                    Return True
                End If
                If (d2 - d4) < 0 Then     'Thickness can not be bigger.
                    Return True
                End If
            Case 11 'CD01_ImageTag_6, C-shape
                If d1 = 0 OrElse d2 = 0 OrElse d3 = 0 OrElse d4 = 0 Then
                    Return True
                End If
                'thickness can not be bigger than half of the dimension.
                If (d2 - (2 * d4)) < 0 Then
                    Return True
                End If

            Case 12 'CD02_ImageTag_0, C-shape with triangle lips
                If d1 = 0 OrElse d2 = 0 OrElse d3 = 0 OrElse d4 = 0 OrElse d5 = 0 OrElse d6 = 0 Then
                    Return True
                End If
                If d3 - d5 - d6 < 0 Then    'Not enough height for inner area of C-shape with triangle lips shape.
                    Return True
                End If

            Case 13 'W 04, WF, Wide Flange (I)
                If d1 = 0 OrElse d2 = 0 Then
                    Return True
                End If
                If d1 - d2 < 0 Then   'Alma hight > flange width is not acceptable
                    Return True
                End If

            Case 14 'C 1.75, L-shaped
                If d1 = 0 OrElse d2 = 0 OrElse d3 = 0 OrElse d4 = 0 Then
                    Return True
                End If
                'thickness can not be bigger than the dimension.
                If (d1 - d3) < 0 OrElse (d2 - d4) < 0 Then
                    Return True
                End If

        End Select
        Return False
    End Function

    Public Sub PopulateDgvSectionProperties()

        'Declarations and initializaitons
        Dim dim1 As Double
        Dim dim2 As Double
        Dim dim3 As Double
        Dim dim4 As Double
        Dim dim5 As Double
        Dim dim6 As Double
        Dim ncifras As Integer
        Dim ProblemWithText As Boolean = ProblemWithTextboxes()
        ' The arrays hold 9 values for the 9 grid rows. The section functions return 11, and this
        ' assignment replaces the array, so indices 9 and 10 are never shown.
        Dim FaceGroundDimensions(8) As Double
        Dim FaceGroundStrings(8) As String
        If boldGridFont Is Nothing Then boldGridFont = New Font(DefaultFont, FontStyle.Bold)

        dim1 = Val(NTextBox1.Text)                  'base exterior section
        dim2 = Val(NTextBox2.Text)                  'high exteior section
        dim3 = Val(lblMinus2.Text)                  'base interior section
        dim4 = Val(lblMinus3.Text)                  'high interior section
        dim5 = Val(NTextBox5.Text)                  'thickness on the base
        dim6 = Val(lblMinus4.Text)                  'thickness on the high
        ' Val converts the Decimal from the up-down box. Its range is 0 to 13 and it starts at 8.
        ncifras = Val(NNumericUpDown2.Value)        'Getting ncifras.

        ' Any rule failure blanks every value column instead of showing partial results.
        If ProblemWithText Then
            For i = 0 To 8
                FaceGroundStrings(i) = String.Empty
            Next
        Else    'Everything is ok

            'Then all.dims are ok and the algorithm is called
            Select Case NComboBox2.SelectedIndex

                Case 0  'Circular
                    FaceGroundDimensions = SectionProperties_HollowRectangular(dim1, dim1, 0, 0)
                Case 1  'Cuadrada Hueca
                    ' The inner side is d1 - 2*d2, so d1 = 10 with a wall of 2 gives a 6 by 6
                    ' hole.
                    FaceGroundDimensions = SectionProperties_HollowRectangular(dim1, dim1, dim1 - (2 * dim2), dim1 - (2 * dim2))

                Case 2  'Rectangular Solid
                    'No need for HSS_ImageTag_2, reduces to Rect. Hueca where
                    ' dimensions = dim1 and dim2,
                    ' while thickness = 0
                    FaceGroundDimensions = SectionProperties_HollowRectangular(dim1, dim2, 0, 0)

                Case 3  'Rectangular Hueca
                    FaceGroundDimensions = SectionProperties_HollowRectangular(dim1, dim2, _
                                                                               dim1 - (2 * dim3), dim2 - (2 * dim4))

                Case 4  'CD01_ImageTag_0, Hollow Circle
                    FaceGroundDimensions = SectionProperties_HollowCircle(dim1, 0)

                Case 5  'CD01_ImageTag_1, Hollow Circle with thickness
                    'No neede foe CD01_ImageTag_2 espesor = 0
                    FaceGroundDimensions = SectionProperties_HollowCircle(dim1, _
                                                                          dim1 - (2 * dim2))

                Case 6  'C 06, channel
                    'No need for C 06_ImageTag_2, already done as I(1.55)
                    FaceGroundDimensions = SectionProperties_GeneralFlanged(dim2, dim2, dim1, dim1, _
                                                                            (dim1 - dim2) / 2, (dim1 - dim2) / 2)

                Case 7  'MARCO_SOLDADO
                    FaceGroundDimensions = SectionProperties_GeneralFlanged(dim3, dim3, dim1, dim2, _
                                                        (dim2 - dim4) / 2, (dim2 - dim4) / 2)

                Case 8  'CD01_ImageTag_4, Hollow Rectangle
                    FaceGroundDimensions = SectionProperties_GeneralFlanged(dim1, dim1, dim3, dim2, _
                                                                            dim4, dim4)

                Case 9  'P_SHAPE_ImageTag_3, P-Shape
                    FaceGroundDimensions = SectionProperties_GeneralFlanged(dim1, dim2, dim4, dim3, _
                                                                            dim5, dim6)

                Case 10 'RS01_ImageTag_0, Shear Rectangle (like Mexican batón)
                    'No neede for RS01_ImageTag_1 interior espesor = 0
                    FaceGroundDimensions = SectionProperties_GeneralFlanged(dim1, 0, dim3, dim2, _
                                                                            dim4, 0)

                Case 11 'CD01_ImageTag_6, C-shape
                    FaceGroundDimensions = SectionProperties_GeneralCShape(dim1, dim1, dim3, dim2, _
                                               dim4, dim4)
                Case 12 'CD02_ImageTag_0, C-shape with triangle lips
                    FaceGroundDimensions = SectionProperties_GeneralCShape(dim1, dim2, dim4, dim3, _
                                               dim5, dim6)

                Case 13 'W 04, WF, Wide Flange (I)
                    'No neede for W 04 h_interior = 0
                    FaceGroundDimensions = SectionProperties_GeneralCShape(dim1, 0, dim2, dim1, _
                                               dim2, 0)

                Case 14 'C 1.75, L-shaped
                    'No neede for C 1.75_ImageTag_1 interior h = 0 and b-interior = b exterior
                    FaceGroundDimensions = SectionProperties_GeneralCShape(dim1, 0, dim3, dim2, _
                                                                           dim4, 0)

            End Select
            For i = 0 To 8
                FaceGroundStrings(i) = CStr(NumericMath.Roundoffsigfig(FaceGroundDimensions(i), ncifras))
            Next
        End If
        With DataGridView1
            ' Rows are cleared and rebuilt in a fixed order. Apply_Click and Apply2_Click read
            ' values by row index, so this order must not change.
            .RowCount = 0
            .TopLeftHeaderCell.Value = "Property"
            .Rows.Add("Area", "A", FaceGroundStrings(0))
            .Rows.Add("Centroid X", "xc", FaceGroundStrings(1))
            .Rows.Add("Grille Face Area", "Agrid", FaceGroundStrings(2))
            .Rows.Add("Moment of Inertia I1", "I1", FaceGroundStrings(3))
            .Rows.Add("Moment of Inertia I2", "I2", FaceGroundStrings(4))

            .Rows.Add("Sh. Area A2 = Sh. Area A3", "A2 = A3", FaceGroundStrings(5))
            .Rows.Add("Shear Center xsc", "xsc", FaceGroundStrings(6))
            .Rows.Add("Warping Constant Cw", "Cw", FaceGroundStrings(7))
            .Rows.Add("Torsion constant", "J", FaceGroundStrings(8))
        End With

        'Makes the rows 2 to 4 bold, in all the columns
        For i = 2 To 4
            For j = 0 To 2
                DataGridView1.Rows(i).Cells(j).Style.Font = boldGridFont
            Next j
        Next i

    End Sub

    Private Sub NTextBox_TextChanged(sender As Object, e As EventArgs) _
        Handles NTextBox1.TextChanged, NTextBox2.TextChanged, _
        lblMinus2.TextChanged, lblMinus3.TextChanged, _
        NTextBox5.TextChanged, lblMinus4.TextChanged

        Dim myTextBox As TextBox = DirectCast(sender, TextBox)

        'Replaces the comma with a dot, keeping the caret position.
        If myTextBox.Text.Contains(",") Then
            Dim intSelectionStart As Integer = myTextBox.SelectionStart
            myTextBox.Text = myTextBox.Text.Replace(","c, "."c)
            myTextBox.SelectionStart = intSelectionStart
        End If

    End Sub

    Private Sub NTextBox_KeyDown(sender As Object, e As KeyEventArgs) _
        Handles NTextBox1.KeyDown, NTextBox2.KeyDown, lblMinus2.KeyDown, _
                lblMinus3.KeyDown, NTextBox5.KeyDown, lblMinus4.KeyDown
        Dim myTextBox As TextBox = DirectCast(sender, TextBox)
        'here is where it is checked if we needed to return to the previus state.
        Select Case (ErrorProvider1.GetError(myTextBox))
            Case String.Empty
                'OK, it was correct.
            Case Else
                'The textbox had an error and its needed to put it back to how it was
                myTextBox.Text = String.Empty   'set as empty 
                ErrorProvider1.SetError(myTextBox, String.Empty)  'reset the error.
                myTextBox.BackColor = SystemColors.Window    'restore color
                e.Handled = True
        End Select
        'Source: http://stackoverflow.com/questions/3888268/keys-getting-disabled-when-setting-error-provider
        If e.KeyCode = Keys.Enter Then
            ' SuppressKeyPress keeps the Enter key from reaching the box as a keypress.
            e.SuppressKeyPress = True
            'Enter moves the focus like the Tab key
            SendKeys.Send("{Tab}")
        End If
    End Sub

    Private Sub NComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles NComboBox2.SelectedIndexChanged

        NTextBox1.Visible = False : Lbl1.Visible = False    'd1
        NTextBox2.Visible = False : Lbl2.Visible = False    'd2
        lblMinus2.Visible = False : Lbl4.Visible = False    'd3
        lblMinus3.Visible = False : Lbl3.Visible = False    'd4
        NTextBox5.Visible = False : Lbl6.Visible = False    'd5
        lblMinus4.Visible = False : Lbl5.Visible = False    'd6
        Select Case NComboBox2.SelectedIndex
            Case 0, 4  'Circulo, hollow circle
                'd1 = d
                NTextBox1.Visible = True : Lbl1.Visible = True
            Case 1, 2, 5, 6, 13 'Cuadrada hueca, Rectangular Solid, Hollow Circle espesor, channel, WF
                'd1 = d, d2 = t
                NTextBox1.Visible = True : Lbl1.Visible = True
                NTextBox2.Visible = True : Lbl2.Visible = True
            Case 3, 7, 8, 10, 11, 14
                'd1 = b, d2 = h, d3 = bin, d4 = hin
                NTextBox1.Visible = True : Lbl1.Visible = True
                NTextBox2.Visible = True : Lbl2.Visible = True
                lblMinus2.Visible = True : Lbl4.Visible = True
                lblMinus3.Visible = True : Lbl3.Visible = True
            Case 9, 12
                'd1 = b, d2 = h, d3 = bin, d4 = hin, d5 = t1, d6 = t2
                NTextBox1.Visible = True : Lbl1.Visible = True
                NTextBox2.Visible = True : Lbl2.Visible = True
                lblMinus2.Visible = True : Lbl4.Visible = True
                lblMinus3.Visible = True : Lbl3.Visible = True
                NTextBox5.Visible = True : Lbl6.Visible = True
                lblMinus4.Visible = True : Lbl5.Visible = True
        End Select

        ' NImageList4 is indexed by the same SelectedIndex. Its images must stay in shape order,
        ' whatever their key names.
        PictureBox3.Image = NImageList4.Images.Item(NComboBox2.SelectedIndex)

        PopulateDgvSectionProperties()

    End Sub


    Private Sub NTextBox_validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles _
        NTextBox1.Validating, NTextBox2.Validating, lblMinus2.Validating, _
        lblMinus3.Validating, NTextBox5.Validating, lblMinus4.Validating

        Dim myTextBox As TextBox = DirectCast(sender, TextBox)

        ' Empty text passes validation here. ProblemWithTextboxes then treats it as 0.
        If Not IsNumeric(myTextBox.Text) AndAlso myTextBox.Text <> String.Empty Then
            ' Cancelling keeps focus in the box until its text is valid or emptied.
            e.Cancel = True
            myTextBox.Select(0, myTextBox.Text.Length)
            ErrorProvider1.SetError(myTextBox, "Must be numeric.")
            myTextBox.BackColor = Color.LightCoral
            Exit Sub    'quits the validation event
        End If

        ' Val reads only the leading number, so zero and negative values are rejected here after
        ' the IsNumeric check.
        If Val(myTextBox.Text) <= 0 AndAlso myTextBox.Text <> String.Empty Then
            e.Cancel = True
            myTextBox.Select(0, myTextBox.Text.Length)
            ErrorProvider1.SetError(myTextBox, "Must be positive.")
            myTextBox.BackColor = Color.LightCoral
            Exit Sub
        End If

        If InStr(1, myTextBox.Text, ",") <> 0 Then
            e.Cancel = True
            myTextBox.Select(0, myTextBox.Text.Length)
            ErrorProvider1.SetError(myTextBox, "Comma is not allowed.")
            myTextBox.BackColor = Color.LightCoral
        End If

    End Sub

    Private Sub NTextBox_Validated(sender As Object, e As EventArgs) Handles _
        NTextBox1.Validated, NTextBox2.Validated, lblMinus2.Validated, _
        lblMinus3.Validated, NTextBox5.Validated, lblMinus4.Validated

        Dim myTextBox As TextBox = DirectCast(sender, TextBox)
        ' Validated runs only when Validating was not cancelled, so clearing the error and
        ' recomputing here sees only accepted text.
        ErrorProvider1.SetError(myTextBox, String.Empty)  'error restored with each empty (meaning its ok)
        myTextBox.BackColor = SystemColors.Window
        PopulateDgvSectionProperties()

    End Sub

    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown

        'Select all and copy in the grid
        If e.Control Then
            If e.KeyCode = Keys.A Then
                DataGridView1.SelectAll()
            ElseIf e.KeyCode = Keys.C Then
                ' Ctrl+C only shows this message. Copying goes through the context menu's Copy
                ' item.
                AnalysisController.ShowMessage(Me.lblInstruction, "Since this program is running under .NET Framework 4 then COPY SELECTION has to be made with the RIGHT CLICK menu. This is a bug of microsoft. Pressing this error again will copy the selection automatically. :)", AnalysisController.MessageKind.Information, 4)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Header clicks give index -1. The menu is enabled only when the right-clicked cell is part of
    ''' the selection, so Copy acts on what the user sees.
    ''' </summary>
    Private Sub DataGridView1_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDown
        ' Enable the contextmenu only on a selected cell
        If e.RowIndex <> -1 AndAlso e.ColumnIndex <> -1 AndAlso _
            DataGridView1.SelectedCells.Contains(DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex)) Then
            NContextMenuStrip1.Enabled = True
        Else
            NContextMenuStrip1.Enabled = False
        End If
    End Sub

    Private Sub Apply_Click(sender As Object, e As EventArgs) Handles txtNP4.Click
        If ProblemWithTextboxes() Then
            AnalysisController.ShowMessage(lblInstruction, "Error because of wrong values", AnalysisController.MessageKind.Error, 4)
            Exit Sub
        End If
        PopulateDgvSectionProperties()
        ' This reads the Value column of rows 2 and 3 and writes them to the txt_A and txt_I boxes
        ' of My.Forms.FrmSectionsEditor.
        My.Forms.FrmSectionsEditor.txt_A.Text = DataGridView1.Rows(2).Cells(2).Value
        My.Forms.FrmSectionsEditor.txt_I.Text = DataGridView1.Rows(3).Cells(2).Value
        ' The form is disposed right after the values are written, so nothing may touch its
        ' controls later.
        ' Close (FormClosing disposes the form), not Dispose: under Mono a modal form disposed
        ' without closing leaves its owner disabled.
        Me.Close()
    End Sub

    Private Sub Apply2_Click(sender As Object, e As EventArgs) Handles lblMinus1.Click
        If ProblemWithTextboxes() Then
            AnalysisController.ShowMessage(lblInstruction, "Error because of wrong values", AnalysisController.MessageKind.Error, 4)
            Exit Sub
        End If
        PopulateDgvSectionProperties()
        ' This button writes row 4 into txt_I, where the Plot button writes row 3.
        My.Forms.FrmSectionsEditor.txt_A.Text = DataGridView1.Rows(2).Cells(2).Value
        My.Forms.FrmSectionsEditor.txt_I.Text = DataGridView1.Rows(4).Cells(2).Value
        Me.Close()
    End Sub

    Private Sub NNumericUpDown2_ValueChanged(sender As Object, e As EventArgs) Handles NNumericUpDown2.ValueChanged
        If JustLoadedForm = False Then 'If it is not justloadedform
            PopulateDgvSectionProperties()
        End If
    End Sub


    Private Sub DataGridView1_Resize(sender As Object, e As EventArgs) Handles DataGridView1.Resize
        'Resizes the third column with the grid
        DataGridView1.Columns(2).Width = DataGridView1.Width - 285 + 120
    End Sub


    Public Function SectionProperties_HollowRectangular(ByVal a As Object, ByVal b As Object,
                                                        ByVal c As Object, ByVal d As Object) As Object
        ' Result layout is index 0 = a/2, 1 = b/2, 2 = a*b - c*d, then the two inertias, and 11
        ' values in all. For a = 4, b = 6, c = d = 0, index 2 = 24, index 3 = 4*216/12 = 72 and
        ' index 4 = 6*64/12 = 32.
        SectionProperties_HollowRectangular = New Double() {a / 2, b / 2,
                                               a * b - c * d,
                                               (a * b ^ 3 - c * d ^ 3) / 12,
                                               (b * a ^ 3 - d * c ^ 3) / 12,
                                               a / 2, b / 2,
                                               (a * b ^ 2 - c * d ^ 2) / 4,
                                               (b * a ^ 2 - d * c ^ 2) / 4,
                                               0, 0}
    End Function

    Public Function SectionProperties_HollowCircle(ByVal a As Object, ByVal b As Object) As Object
        ' 0.7853981633974483 is PI/4, so a = 2, b = 0 gives index 2 = PI and index 3 = PI*16/64 =
        ' PI/4.
        SectionProperties_HollowCircle = New Double() {a / 2, a / 2,
                                          0.7853981633974483 * (a ^ 2 - b ^ 2), 'PI * ((a/2)^2-(b/2)^2), simplified in terms of a and b
                                          Math.PI * (a ^ 4 - b ^ 4) / 64, 'PI/4 * ((a/2)^4-(b/2)^4), simplified in terms of a and b
                                          Math.PI * (a ^ 4 - b ^ 4) / 64,
                                          a / 2, a / 2,
                                          (a ^ 3 - b ^ 3) / 6, (a ^ 3 - b ^ 3) / 6,
                                          0, 0}
    End Function

    Public Function SectionProperties_GeneralFlanged(ByVal h_ext As Object, ByVal b_ext As Object,
                                                     ByVal h_interior As Object, ByVal b_interior As Object,
                                                     ByVal h_left As Object, ByVal h_right As Object) As Object

        'This is made for any flanged shape, like P-shapes, hollow sections and welded frames.
        ' section properties equations.

        Dim tempDims(10) As Double
        Dim xsc As Double

        Dim areaext As Double = h_ext * h_left
        ' The middle part spans b_interior - h_right - h_left. b_interior must be at least h_left
        ' + h_right or this area comes out negative.
        Dim areainterior As Double = h_interior * (b_interior - h_right - h_left)
        Dim areaEither As Double = b_ext * h_right
        Dim warping As Double

        Dim a_T As Double = areaext + areainterior + areaEither
        Dim csxext As Double = h_left / 2
        Dim csxInterior As Double = h_left + (b_interior - h_right - h_left) / 2
        Dim csxEither As Double = b_interior - h_right / 2
        Dim csx As Double = h_ext / 2
        ' This divides by the total area. Zero dimensions are rejected first by
        ' ProblemWithTextboxes, because a zero total would give NaN or Infinity here.
        Dim csy As Double = (areaext * csxext + areainterior * csxInterior + _
                             areaEither * csxEither) / a_T

        Dim I_x_ext As Double = (1 / 12) * h_ext * h_left ^ 3
        Dim I_x_interior As Double = (1 / 12) * h_interior * (b_interior - h_right - h_left) ^ 3
        Dim I_x_Either As Double = (1 / 12) * b_ext * h_right ^ 3

        Dim I_y_ext As Double = (1 / 12) * h_left * h_ext ^ 3
        Dim I_y_interior As Double = (1 / 12) * (b_interior - h_right - h_left) * h_interior ^ 3
        Dim I_y_Either As Double = (1 / 12) * h_right * b_ext ^ 3

        tempDims(0) = csx
        tempDims(1) = csy
        tempDims(2) = a_T
        tempDims(3) = I_x_ext + I_x_interior + I_x_Either + areaext * (csy - csxext) ^ 2 + areainterior * _
                      (csy - csxInterior) ^ 2 + areaEither * (csy - csxEither) ^ 2
        tempDims(4) = I_y_ext + I_y_interior + I_y_Either
        ' In this function index 5 is simply h_ext / 2. GeneralCShape fills the same index from
        ' its sorted pass instead.
        tempDims(5) = h_ext / 2

        ''Torsion Constant
        tempDims(8) = 0.25 * h_left * h_ext ^ 2 + 0.25 * (b_interior - h_right - h_left) * h_interior ^ 2 + _
                      0.25 * h_right * b_ext ^ 2


        ' The branch picks whichever part holds more than half of the total area. If none does,
        ' the middle part is used. Every branch divides by one part's length, so that length must
        ' not be zero when its branch runs.
        If areaext > areainterior + areaEither Then
            'The first part holds more than half of the area.
            xsc = (areaext + areainterior + areaEither) / 2 / h_ext
            warping = h_ext * xsc ^ 2 / 2 + areaEither * (csxEither - xsc) + areainterior * (csxInterior - xsc) + _
                      h_ext * (h_left - xsc) ^ 2 / 2
        ElseIf areaEither > areaext + areainterior Then
            'The last part holds more than half of the area.
            xsc = b_interior - (areaext + areainterior + areaEither) / 2 / b_ext
            warping = areaext * (xsc - csxext) + areainterior * (xsc - csxInterior) + _
                      b_ext * (b_interior - xsc) ^ 2 / 2 + b_ext * (h_right - b_interior + xsc) ^ 2 / 2
        Else
            ' For the channel with d1 = 10 and d2 = 4, the parts are 12, 40 and 12, so this branch
            ' runs and xsc = 10 * 10 / 2 / 10 = 5, the same as csy.
            xsc = (areaEither - areaext + h_interior * (b_interior - h_right + h_left)) / 2 / h_interior
            warping = areaext * (xsc - csxext) + areaEither * (csxEither - xsc) + _
                      h_interior * (xsc - h_left) ^ 2 / 2 + h_interior * (b_interior - xsc - h_right) ^ 2 / 2
        End If
        'Shear center and warping constant
        tempDims(6) = xsc
        tempDims(7) = warping

        Return tempDims
    End Function


    Public Function SectionProperties_GeneralCShape(ByVal h_ext As Object, ByVal b_ext As Object,
                                                    ByVal h_interior As Object, ByVal b_interior As Object,
                                                    ByVal h_left As Object, ByVal h_right As Object) As Object
        'This function "SectionProperties_GeneralCShape" is made for any flanged shape section properties 
        ' dependent on equations.

        Dim tempDims(10) As Double

        Dim area_ext As Double
        Dim area_interior As Double
        Dim area_Either As Double
        Dim a_T As Double
        Dim mid_ext As Double
        Dim mid_interior As Double
        Dim mid_Either As Double
        Dim csx_ext As Double
        Dim csx_interior As Double
        Dim csx_Either As Double
        Dim csx As Double
        Dim csy As Double
        Dim I_x_ext As Double
        Dim I_x_interior As Double
        Dim I_x_Either As Double
        Dim I_x As Double

        Dim I_y_ext As Double
        Dim I_y_interior As Double
        Dim I_y_Either As Double
        Dim I_y As Double

        Dim xsc As Double
        Dim warping As Double

        area_ext = h_ext * h_left
        area_interior = h_interior * (b_interior - h_right - h_left)
        area_Either = b_ext * h_right

        a_T = area_ext + area_interior + area_Either
        mid_ext = h_ext / 2
        mid_interior = h_interior / 2
        mid_Either = b_ext / 2
        csx_ext = h_left / 2
        csx_interior = h_left + (b_interior - h_right - h_left) / 2
        csx_Either = b_interior - h_right / 2
        csx = (area_ext * mid_ext + area_interior * mid_interior + area_Either * mid_Either) / a_T
        csy = (area_ext * csx_ext + area_interior * csx_interior + area_Either * csx_Either) / a_T

        I_x_ext = (1 / 12) * h_ext * h_left ^ 3
        I_x_interior = (1 / 12) * h_interior * (b_interior - h_right - h_left) ^ 3
        I_x_Either = (1 / 12) * b_ext * h_right ^ 3
        I_x = I_x_ext + I_x_interior + I_x_Either + area_ext * (csy - csx_ext) ^ 2 + area_interior * (csy - csx_interior) ^ 2 + area_Either * (csy - csx_Either) ^ 2

        I_y_ext = (1 / 12) * h_left * h_ext ^ 3
        I_y_interior = (1 / 12) * (b_interior - h_right - h_left) * h_interior ^ 3
        I_y_Either = (1 / 12) * h_right * b_ext ^ 3
        I_y = I_y_ext + I_y_interior + I_y_Either + area_ext * (csx - mid_ext) ^ 2 + area_interior * (csx - mid_interior) ^ 2 + area_Either * (csx - mid_Either) ^ 2

        tempDims(0) = csx
        tempDims(1) = csy
        tempDims(2) = a_T
        tempDims(3) = I_x
        tempDims(4) = I_y

        'Shear center and warping constant
        If area_ext > area_interior + area_Either Then
            xsc = (area_ext + area_interior + area_Either) / 2 / h_ext
            warping = h_ext * xsc ^ 2 / 2 + area_Either * (csx_Either - xsc) + area_interior * (csx_interior - xsc) + _
                      h_ext * (h_left - xsc) ^ 2 / 2
        ElseIf area_Either > area_ext + area_interior Then
            xsc = b_interior - (area_ext + area_interior + area_Either) / 2 / b_ext
            warping = area_ext * (xsc - csx_ext) + area_interior * (xsc - csx_interior) + _
                      b_ext * (b_interior - xsc) ^ 2 / 2 + b_ext * (h_right - b_interior + xsc) ^ 2 / 2
        Else
            xsc = (area_Either - area_ext + h_interior * (b_interior - h_right + h_left)) / 2 / h_interior
            warping = area_ext * (xsc - csx_ext) + area_Either * (csx_Either - xsc) + _
                      h_interior * (xsc - h_left) ^ 2 / 2 + h_interior * (b_interior - xsc - h_right) ^ 2 / 2
        End If
        tempDims(6) = xsc
        tempDims(7) = warping

        'The dimensions are sorted, each one keeping its thickness.
        Dim FMZ(2) As Double
        Dim aMLn(2) As Long
        Dim az(2) As Double
        Dim azTemp(2) As Double
        Dim AFAZ(2) As Double

        Dim fmz1 As Double
        Dim fmz2 As Double
        Dim fmz3 As Double
        Dim az1 As Double
        Dim az2 As Double
        Dim az3 As Double
        Dim L1 As Double
        Dim L2 As Double
        Dim L3 As Double
        Dim w1 As Double
        Dim w3 As Double
        Dim hTotal As Double
        Dim c1 As Double
        Dim c2 As Double
        Dim c3 As Double
        Dim F1, F2, F3 As Object
        Dim x_sc As Double
        Dim torsion As Double

        FMZ(0) = h_ext
        FMZ(1) = b_ext
        FMZ(2) = h_interior

        az(0) = h_left
        az(1) = h_right
        az(2) = b_interior - h_right - h_left

        For i = 0 To 2
            aMLn(i) = i
        Next
        ' Array.Sort reorders aMLn together with the keys, so aMLn(i) is the original index of the
        ' i-th smallest dimension. For example, FMZ {10, 4, 8} becomes {4, 8, 10} with aMLn {1, 2,
        ' 0}, and each thickness in az follows its dimension.
        Array.Sort(FMZ, aMLn)
        For i = 0 To 2
            azTemp(i) = az(CInt(aMLn(i)))
        Next
        For i = 0 To 2
            az(i) = azTemp(i)
        Next
        For i = 0 To 2
            AFAZ(i) = FMZ(i) * az(i)
        Next

        fmz1 = FMZ(0)
        fmz2 = FMZ(1)
        fmz3 = FMZ(2)
        az1 = az(0)
        az2 = az(1)
        az3 = az(2)
        ' After sorting, L1 is the sum of all thicknesses, L2 the sum of the two largest-dimension
        ' thicknesses and L3 the thickness of the largest. With FMZ {4, 8, 10} and az {1, 2, 3},
        ' L1 = 6, L2 = 5, L3 = 3, w1 = 4, w3 = 2 and hTotal = 10.
        L1 = az1 + az2 + az3
        L3 = az3
        L2 = az2 + az3
        w1 = fmz1
        w3 = fmz3 - fmz2
        hTotal = fmz3
        c1 = w1 / 2
        c2 = w1 + (hTotal - w3 - w1) / 2
        c3 = hTotal - w3 / 2
        F1 = L1 * w1
        F2 = L2 * (hTotal - w3 - w1)
        F3 = L3 * w3

        If F1 > F2 + F3 Then
            x_sc = (F1 + F2 + F3) / 2 / L1
            torsion = L1 * x_sc ^ 2 / 2 + F3 * (c3 - x_sc) + F2 * (c2 - x_sc) + L1 * (w1 - x_sc) ^ 2 / 2
        ElseIf F3 > F1 + F2 Then
            x_sc = hTotal - (F1 + F2 + F3) / 2 / L3
            torsion = F1 * (x_sc - c1) + F2 * (x_sc - c2) + L3 * (hTotal - x_sc) ^ 2 / 2 + L3 * (w3 - hTotal + x_sc) ^ 2 / 2
        Else
            ' With the numbers above, F1 = 24, F2 = 20 and F3 = 6, so neither end holds more than
            ' half and x_sc = (6 - 24 + 5 * 12) / 2 / 5 = 4.2.
            x_sc = (F3 - F1 + L2 * (hTotal - w3 + w1)) / 2 / L2
            torsion = F1 * (x_sc - c1) + F3 * (c3 - x_sc) + L2 * (x_sc - w1) ^ 2 / 2 + L2 * (hTotal - x_sc - w3) ^ 2 / 2
        End If
        ' Indices 5 and 8 come from the sorted pass and not from the first shear-center pass,
        ' which fills only indices 6 and 7.
        tempDims(5) = x_sc
        tempDims(8) = torsion

        Return tempDims
    End Function

    Private Sub HelpButton_Click(sender As Object, e As EventArgs) Handles NButton3.Click
        ' NButton3 opens the help topic keyed to this form.
        Help.ShowHelp(ParentForm, My.Settings.App_HelpFile, HelpNavigator.Topic, HelpProvider1.GetHelpKeyword(Me))
    End Sub

End Class
