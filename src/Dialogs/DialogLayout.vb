''' <summary>
''' Helpers shared by the dialogs in this folder: the plain layout in rows and columns, the
''' reading of numbers from text boxes, and the refresh after a dialog has changed the model.
''' </summary>
Friend Module DialogLayout

    Friend Const RowHeight As Integer = 28
    Friend Const ColumnWidth As Integer = 270

    ''' <summary>Makes the form a fixed dialog with room for the given rows and columns.</summary>
    Friend Sub SetupDialog(ByVal form As Form, ByVal title As String, ByVal rows As Integer, ByVal columns As Integer)
        form.Text = title
        form.FormBorderStyle = FormBorderStyle.FixedDialog
        form.MaximizeBox = False
        form.MinimizeBox = False
        form.ShowInTaskbar = False
        form.StartPosition = FormStartPosition.CenterParent
        form.ClientSize = New Size(12 + columns * ColumnWidth, 16 + rows * RowHeight)
    End Sub

    ''' <summary>A caption and a text box in a row and column. The caption label is kept in the box's Tag.</summary>
    Friend Function AddField(ByVal owner As Control, ByVal row As Integer, ByVal column As Integer, Optional ByVal caption As String = "") As TextBox
        Dim label As New Label With {.Text = caption, .AutoSize = True, .Left = 12 + column * ColumnWidth, .Top = 15 + row * RowHeight}
        Dim box As New TextBox With {.Left = 150 + column * ColumnWidth, .Top = 12 + row * RowHeight, .Width = 110, .Tag = label}
        owner.Controls.Add(label)
        owner.Controls.Add(box)
        Return box
    End Function

    ''' <summary>Sets the caption made by AddField (used where the caption holds a unit that can change).</summary>
    Friend Sub SetCaption(ByVal box As Control, ByVal caption As String)
        CType(box.Tag, Label).Text = caption
    End Sub

    Friend Function AddCheck(ByVal owner As Control, ByVal caption As String, ByVal row As Integer, ByVal column As Integer) As CheckBox
        Dim check As New CheckBox With {.Text = caption, .AutoSize = True, .Left = 12 + column * ColumnWidth, .Top = 12 + row * RowHeight}
        owner.Controls.Add(check)
        Return check
    End Function

    ''' <summary>Buttons go in a row from the right edge; index 0 is the rightmost.</summary>
    Friend Function AddButton(ByVal owner As Form, ByVal caption As String, ByVal row As Integer, ByVal index As Integer) As Button
        Dim button As New Button With {.Text = caption, .Width = 90, .Top = 10 + row * RowHeight}
        button.Left = owner.ClientSize.Width - 12 - (index + 1) * 96
        owner.Controls.Add(button)
        Return button
    End Function

    ''' <summary>A number picker (1 to the count of nodes or elements) with its caption.</summary>
    Friend Function AddNumber(ByVal owner As Control, ByVal caption As String, ByVal row As Integer) As NumericUpDown
        owner.Controls.Add(New Label With {.Text = caption, .AutoSize = True, .Left = 12, .Top = 15 + row * RowHeight})
        Dim picker As New NumericUpDown With {.Left = 150, .Top = 12 + row * RowHeight, .Width = 70, .Minimum = 1, .Maximum = 1}
        ' A number typed into the picker counts at once, kept within its limits as the box shows it:
        ' Mono does not always take typed text into Value. A box left empty shows Value again.
        AddHandler picker.TextChanged, Sub()
                                           If picker.Text.Trim = String.Empty Then Return
                                           picker.Value = Math.Max(picker.Minimum, Math.Min(picker.Maximum, CInt(Val(picker.Text))))
                                           If picker.Text <> CStr(picker.Value) Then picker.Text = CStr(picker.Value)
                                       End Sub
        AddHandler picker.Leave, Sub() picker.Text = CStr(picker.Value)
        owner.Controls.Add(picker)
        Return picker
    End Function

    ''' <summary>
    ''' The numbers in the boxes, an empty box counting as 0. When a box holds no number, that box
    ''' gets the focus and the result is Nothing.
    ''' </summary>
    Friend Function ReadNumbers(ByVal ParamArray boxes() As TextBox) As Double()
        Dim values(boxes.Length - 1) As Double
        For i As Integer = 0 To boxes.Length - 1
            If boxes(i).Text.Trim = String.Empty Then Continue For
            If Not Double.TryParse(boxes(i).Text, values(i)) Then
                boxes(i).Focus()
                boxes(i).SelectAll()
                Return Nothing
            End If
        Next
        Return values
    End Function

    ''' <summary>
    ''' After a dialog changed the model: clears the results (which records the undo step) and
    ''' redraws the main window, as the main window's own edit commands do.
    ''' </summary>
    Friend Sub AfterModelEdit()
        AnalysisController.ClearResults()
        AnalysisController.RefreshResults()
    End Sub

End Module
