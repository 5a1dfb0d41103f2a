' Adds elements to the current model from two node entry boxes and keeps the elements grid in step
' with the model. The add handler checks both node entries, appends the element to the model, then
' fills a matching grid row with material and section drop-downs, length, angle, volume and mass
' before redrawing and recording the action. The other handlers manage grid edit mode and button
' state, upper-case grid text, swap commas for dots and run a flag-then-clear validation cycle on
' TxtXi and TxtYi. Grid row ln and model element ln are assumed to refer to the same element.
Imports System.ComponentModel

Partial Public Class FrmElements
   Inherits Form

   ''' <summary>
   ''' Each node entry goes through the same chain of checks and stops at the first failure with a
   ''' 4-second error in LblVariousElement. Equal start and end nodes are rejected, but an existing
   ''' element on the same node pair only raises a warning and the element is still added. Material
   ''' and section numbers are taken 1-based from the CmbLimitsI and CmbMaterials indexes.
   ''' </summary>
   Private Sub OnAddElementClick(sender As Object, e As EventArgs) Handles BtnDeleteElement.Click
      Dim nodeI As String

      ' nodeI is the node count, written as letters when ABC numbering is on, and it serves only
      ' as the upper bound quoted in the "does not exist" messages.
      If AppSettings.Current2().DrawModel_NodABCNumbering Then
         nodeI = ModelAndAnalysis.FormatNodeLabel(ModelAndAnalysis.CurrentModel.NodeCount())
      Else
         nodeI = CStr(ModelAndAnalysis.CurrentModel.NodeCount())
      End If

      ' NODE inicial
      If TxtXi.Text = String.Empty Then
         AnalysisController.ShowMessage(LblVariousElement, "sNodo inicial en blanco", AnalysisController.MessageKind.Error, 4.0F)
         Exit Sub
      End If

      ' Valid nodes run from 1 to NodeCount: with 5 nodes, "5" passes, while "6" or a letter label
      ' that converts to 6 is rejected.
      If Not AlphabetLabel.IsValidLabel(TxtXi.Text) Then
         AnalysisController.ShowMessage(LblVariousElement, "Sólo se aceptan letras sin espacios", AnalysisController.MessageKind.Error, 4.0F)
         Exit Sub
      End If

      Dim ninicial As Long   ' no. de nodo inicial
      If AlphabetLabel.IsAlphabetic(TxtXi.Text) Then
         ' A letter label is converted to its node number, and a result of zero or less is
         ' reported as invalid letters.
         ninicial = AlphabetLabel.ToNumber(TxtXi.Text)
         If ninicial <= 0 Then
            AnalysisController.ShowMessage(LblVariousElement, "Sólo se aceptan letras sin espacios", AnalysisController.MessageKind.Error, 4.0F)
            Exit Sub
         End If
         If ninicial > ModelAndAnalysis.CurrentModel.NodeCount() Then
            AnalysisController.ShowMessage(LblVariousElement, "sNodo no existe. Debe ser inferior a " & nodeI & ResourceStrings.GetText(-418944500), AnalysisController.MessageKind.Error, 4.0F)
            Exit Sub
         End If
      End If
      If AlphabetLabel.IsNumericLabel(TxtXi.Text) Then
         ' Val reads the leading numeric part, so the zero, sign, decimal and range checks run on
         ' that value. A value such as 2.5 is refused by the decimal check even though CLng has
         ' already rounded it into ninicial.
         ninicial = CLng(Val(TxtXi.Text))
         If Val(TxtXi.Text) = 0 Then
            AnalysisController.ShowMessage(LblVariousElement, "Sólo se aceptan letras sin espacios", AnalysisController.MessageKind.Error, 4.0F)
            Exit Sub
         End If
         If Val(TxtXi.Text) < 0 Then
            AnalysisController.ShowMessage(LblVariousElement, "sNo acepta numeros negativos", AnalysisController.MessageKind.Error, 4.0F)
            Exit Sub
         End If
         If Val(TxtXi.Text) <> Int(Val(TxtXi.Text)) Then
            AnalysisController.ShowMessage(LblVariousElement, "sNo se aceptan decimales", AnalysisController.MessageKind.Error, 4.0F)
            Exit Sub
         End If
         If Val(TxtXi.Text) > ModelAndAnalysis.CurrentModel.NodeCount() Then
            AnalysisController.ShowMessage(LblVariousElement, "sNodo no existe. Debe ser inferior a " & nodeI & ResourceStrings.GetText(-418944500), AnalysisController.MessageKind.Error, 4.0F)
            Exit Sub
         End If
      End If

      ' NODE FINAL
      If TxtYi.Text = String.Empty Then
         AnalysisController.ShowMessage(LblVariousElement, "sNodo final en blanco", AnalysisController.MessageKind.Error, 4.0F)
         Exit Sub
      End If

      If Not AlphabetLabel.IsValidLabel(TxtYi.Text) Then
         AnalysisController.ShowMessage(LblVariousElement, "Sólo se aceptan letras sin espacios", AnalysisController.MessageKind.Error, 4.0F)
         Exit Sub
      End If

      Dim nfinal As Long   ' no. de nodo final
      If AlphabetLabel.IsAlphabetic(TxtYi.Text) Then
         nfinal = AlphabetLabel.ToNumber(TxtYi.Text)
         If nfinal <= 0 Then
            AnalysisController.ShowMessage(LblVariousElement, "Sólo se aceptan letras sin espacios", AnalysisController.MessageKind.Error, 4.0F)
            Exit Sub
         End If
         If nfinal > ModelAndAnalysis.CurrentModel.NodeCount() Then
            AnalysisController.ShowMessage(LblVariousElement, "sNodo no existe. Debe ser inferior a " & nodeI & ResourceStrings.GetText(-418944500), AnalysisController.MessageKind.Error, 4.0F)
            Exit Sub
         End If
      End If
      If AlphabetLabel.IsNumericLabel(TxtYi.Text) Then
         ' The end node goes through the same numeric checks as the start node.
         nfinal = CLng(Val(TxtYi.Text))
         If Val(TxtYi.Text) = 0 Then
            AnalysisController.ShowMessage(LblVariousElement, "Sólo se aceptan letras sin espacios", AnalysisController.MessageKind.Error, 4.0F)
            Exit Sub
         End If
         If Val(TxtYi.Text) < 0 Then
            AnalysisController.ShowMessage(LblVariousElement, "sNo acepta numeros negativos", AnalysisController.MessageKind.Error, 4.0F)
            Exit Sub
         End If
         If Val(TxtYi.Text) <> Int(Val(TxtYi.Text)) Then
            AnalysisController.ShowMessage(LblVariousElement, "sNo se aceptan decimales", AnalysisController.MessageKind.Error, 4.0F)
            Exit Sub
         End If
         If Val(TxtYi.Text) > ModelAndAnalysis.CurrentModel.NodeCount() Then
            AnalysisController.ShowMessage(LblVariousElement, "sNodo no existe. Debe ser inferior a " & nodeI & ResourceStrings.GetText(-418944500), AnalysisController.MessageKind.Error, 4.0F)
            Exit Sub
         End If
      End If

      ' para no tener barra de 0 longitud
      If ninicial = nfinal Then
         AnalysisController.ShowMessage(LblVariousElement, "sNodos inicial y final iguales", AnalysisController.MessageKind.Error, 4.0F)
         Exit Sub
      End If

      ' ninic and nfin copy the checked node numbers, and from here on they are what the model,
      ' grid and labels use.
      Dim ninic As Long        ' no. de nodo inicial
      Dim nfin As Long        ' no. de nodo final

      Dim mtrl As Long, ln As Integer, i As Integer, sect As Long, j As Integer
      Dim beo As Boolean, bfyu As Boolean, Ax As Double, Ix As Double

      mtrl = CmbLimitsI.SelectedIndex + 1
      sect = CmbMaterials.SelectedIndex + 1
      ninic = ninicial
      nfin = nfinal
      beo = ChkDX_JI.Checked
      bfyu = ChkDY_JI.Checked

      Dim aarotd As Double, Veq As Double

      ' The match works in either direction, so an existing element 3→7 is reported when 7→3 is
      ' entered. Exit For stops at the first match, and the element shown in the warning is
      ' numbered j + 1.
      For j = 0 To ModelAndAnalysis.CurrentModel.NumELEMENTS - 1
         If (ModelAndAnalysis.CurrentModel.Element(j).NodeI = ninic AndAlso ModelAndAnalysis.CurrentModel.Element(j).NodeJ = nfin) OrElse
            (ModelAndAnalysis.CurrentModel.Element(j).NodeI = nfin And ModelAndAnalysis.CurrentModel.Element(j).NodeJ = ninic) Then

            AnalysisController.ShowMessage(LblVariousElement, ResourceStrings.GetText(-418944182) & ModelAndAnalysis.FormatElementLabel(j + 1) & ResourceStrings.GetText(-418944206) & ModelAndAnalysis.FormatNodeLabel(ninic) & ResourceStrings.GetText(-418944241) & ModelAndAnalysis.FormatNodeLabel(nfin), AnalysisController.MessageKind.Warning, 4.0F)
            Exit For
         End If
      Next j

      ' The new element is appended last, so its 0-based index is NumELEMENTS - 1, which is the
      ' value ln takes below.
      ModelAndAnalysis.CurrentModel.AddElement(mtrl, sect, ninic, nfin, beo, bfyu)

      ' The flag stays True while this row is filled in code and is reset once the row header is
      ' set.
      _fillingGrid = True
      ' The row has ten cells: material and section combos (0, 1), start and end nodes (2, 3), the
      ' two check boxes (4, 5), then length, angle, volume and mass (6–9), which are filled after
      ' the computations.
      GridElements.Rows.Add(String.Empty, String.Empty, ModelAndAnalysis.FormatNodeNumber(ninic), ModelAndAnalysis.FormatNodeNumber(nfin), beo, bfyu, String.Empty, String.Empty, String.Empty, String.Empty)
      ln = ModelAndAnalysis.CurrentModel.NumELEMENTS - 1

      ' the cell to modify
      Dim dgvxp As DataGridViewComboBoxCell = GridElements.Rows(ln).Cells(0)

      ' Bounds: for i = 0 To NUMMATERIALS - 1 with NUMMATERIALS>=1
      For i = 0 To ModelAndAnalysis.CurrentModel.NumMATERIALS - 1
         ' Each item reads "n°·name", for example "2°·Steel". A combo value must match one of its
         ' item strings, so the value is taken from item Material - 1.
         dgvxp.Items.Add(i + 1 & ChrW(176) & ChrW(183) & ModelAndAnalysis.CurrentModel.Material(i).Name)
      Next i
      dgvxp.Value = dgvxp.Items(ModelAndAnalysis.CurrentModel.Element(ln).Material - 1).ToString()

      ' NumELEMENTS - 1 is still ln, so this is the section cell of the same new row.
      dgvxp = GridElements.Rows(ModelAndAnalysis.CurrentModel.NumELEMENTS - 1).Cells(1)

      For i = 0 To ModelAndAnalysis.CurrentModel.NumSECTIONS - 1
         dgvxp.Items.Add(i + 1 & ChrW(176) & ChrW(183) & ModelAndAnalysis.CurrentModel.Section(i).Name)
      Next i

      Dim emod As Double, Vol As Double, Volme As Double
      Dim matno As Long, sectno As Long
      Dim Lngth As Double

      matno = ModelAndAnalysis.CurrentModel.Element(ln).Material
      sectno = ModelAndAnalysis.CurrentModel.Element(ln).Section

      ' Get Modulus of Elasticity, density, Area and Inertia
      ' These lines of code ensure that when you Get Value, you get it in THE CORRECT UNITS
      emod = ModelAndAnalysis.CurrentModel.Material(matno - 1).E.ValueInUnits(ModelAndAnalysis.QuantityKind.CModElast, ModelAndAnalysis.CurrentModel.Units)
      ' Each property is read in the model's current units so that the length × area × density
      ' product uses one consistent unit set.
      Dim dens As Double = ModelAndAnalysis.CurrentModel.Material(matno - 1).d.ValueInUnits(ModelAndAnalysis.QuantityKind.CSlectSpecWeig, ModelAndAnalysis.CurrentModel.Units)
      Ax = ModelAndAnalysis.CurrentModel.Section(sectno - 1).Area.ValueInUnits(ModelAndAnalysis.QuantityKind.CSectArea, ModelAndAnalysis.CurrentModel.Units)
      Ix = ModelAndAnalysis.CurrentModel.Section(sectno - 1).I.ValueInUnits(ModelAndAnalysis.QuantityKind.CSectI_J, ModelAndAnalysis.CurrentModel.Units)

      ' Element numbers are 1-based here, hence ln + 1. This length drives the volume and the
      ' zero-length warning, while the display length and the angle fill columns 6 and 7.
      Dim tH As Double = ModelAndAnalysis.CurrentModel.ElementLength(ln + 1)

      Dim wei As Double = ModelAndAnalysis.CurrentModel.ElementLengthDisplay(ln + 1)
      ' Volume is length times area, and mass is volume times dens. For example, length 4 and area
      ' 0.01 give 0.04, and with dens 78.5 that gives 3.14. Both results are then converted with
      ' ConvertToBase for display.
      aarotd = tH * Ax
      Veq = aarotd * dens

      Vol = UnitConversion.ConvertToBase(aarotd, ModelAndAnalysis.QuantityKind.Volume, ModelAndAnalysis.CurrentModel.Units)
      Volme = UnitConversion.ConvertToBase(Veq, ModelAndAnalysis.QuantityKind.CMass, ModelAndAnalysis.CurrentModel.Units)

      Lngth = ModelAndAnalysis.CurrentModel.ElementChordLengthDisplay(ln + 1)

      ' The section combo value is set from item sectno - 1, in the same way as the material
      ' combo.
      dgvxp.Value = dgvxp.Items(sectno - 1).ToString()

      ' Each value is formatted with the model's own decimal setting for its quantity.
      GridElements(6, ln).Value = NumericMath.FormatFixedDecimals(wei, ModelAndAnalysis.CurrentModel.Decimals.Length1)
      GridElements(7, ln).Value = NumericMath.FormatFixedDecimals(Lngth, ModelAndAnalysis.CurrentModel.Decimals.Angle)
      GridElements(8, ln).Value = NumericMath.FormatFixedDecimals(Vol, ModelAndAnalysis.CurrentModel.Decimals.Volume)
      GridElements(9, ln).Value = NumericMath.FormatFixedDecimals(Volme, ModelAndAnalysis.CurrentModel.Decimals.Mass)
      ' The row header shows the 1-based element number, which equals the new element count, with
      ' its letters when letter numbering is on, as PopulateGrid writes it.
      GridElements.Rows(ln).HeaderCell.Value = If(My.Settings.DrawModel_EleABCNumbering, ModelAndAnalysis.CurrentModel.NumELEMENTS & ChrW(176) & AlphabetLabel.ToLetters(ModelAndAnalysis.CurrentModel.NumELEMENTS) & ChrW(180), CStr(ModelAndAnalysis.CurrentModel.NumELEMENTS))
      ' Header text is shown in bold, with a new Font created for each added row.
      GridElements.Rows(ln).HeaderCell.Style.Font = New System.Drawing.Font(Control.DefaultFont, FontStyle.Bold)
      _fillingGrid = False

      ' Once the row is complete, the main drawing is redrawn with the selection overlay, old
      ' messages are cleared and the action is recorded. The boxes are then emptied and focus
      ' returns to TxtXi, ready for the next element.
      ViewRenderer.RenderToPictureBox(My.Forms.FrmMain.PbxDrawing, AppState.Scale, AppState.ResultKind)
      DrawSelectedElements()
      AnalysisController.ClearMessages()
      AnalysisController.CaptureModelAction()
      UpdateNavigationButtons()
      TxtXi.Text = String.Empty
      TxtYi.Text = String.Empty
      TxtXi.Focus()

      Dim rowIndex As Integer = ln
      ' Only the six input columns (0–5) are tinted.
      For i = 0 To 5
         GridElements(i, rowIndex).Style.BackColor = Color.Aquamarine
      Next
      ' A zero-length element is kept in the model. Only the warning and the Tomato length cell
      ' mark it.
      If tH = 0 Then  ' solo alerta
         AnalysisController.ShowMessage(LblVariousElement, "An error will appear when you try to run the model", AnalysisController.MessageKind.Warning, 4.0F)
         GridElements(6, ln).Style.BackColor = Color.Tomato
      Else
         GridElements(6, ln).Style.BackColor = Color.LightGray
      End If

      ' Set cursor at first cell of last row:
      GridElements.CurrentCell = GridElements.Rows(ln).Cells(0)
   End Sub

   ''' <summary>
   ''' Header clicks arrive with index -1, so they always disable BtnAddElement.
   ''' </summary>
   Private Sub OnGridCellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles GridElements.CellMouseDown

      ' In combo columns, EditOnEnter makes a single click open the editor. Every other column
      ' switches back to keystroke or F2 editing.
      If e.ColumnIndex = 0 OrElse e.ColumnIndex = 1 Then  ' material is a combobox and needs a single click
         GridElements.EditMode = DataGridViewEditMode.EditOnEnter
      Else
         GridElements.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2   ' default of check
      End If

      ' Solo se activa el boton de Delete Element(s) if a DataGrid cell is selected
      If e.RowIndex <> -1 AndAlso e.ColumnIndex <> -1 AndAlso GridElements.SelectedCells.Contains(GridElements.Rows(e.RowIndex).Cells(e.ColumnIndex)) = True Then
         BtnAddElement.Enabled = True
      Else
         BtnAddElement.Enabled = False
      End If
      ' BtnNextElement is enabled only while FirstSelectedCell finds a cell.
      If FirstSelectedCell() Is Nothing Then
         BtnNextElement.Enabled = False
      Else
         BtnNextElement.Enabled = True
      End If
   End Sub

   ''' <summary>
   ''' While a cell is being edited its editor is shown in yellow, and text editors force upper
   ''' case, so letter labels typed in the grid always come out in capitals.
   ''' </summary>
   Private Sub OnEditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles GridElements.EditingControlShowing
      e.CellStyle.BackColor = Color.Yellow

      If TypeOf (e.Control) Is TextBox Then
         Dim tex = CType(e.Control, TextBox)
         tex.CharacterCasing = CharacterCasing.Upper

      End If
   End Sub

   Private Sub ClearRowErrorText(sender As Object, e As DataGridViewCellEventArgs) Handles GridElements.CellEndEdit
      ' Any error text on the row is cleared when editing of a cell ends.
      GridElements.Rows(e.RowIndex).ErrorText = String.Empty
   End Sub

   Private Sub OnDecimalTextChanged(sender As Object, e As EventArgs) Handles TxtRotation.TextChanged, TxtCommentElement.TextChanged
      Dim textbo As TextBox = CType(sender, TextBox)
      ' Swapping "," for "." keeps the text the same length, so the saved caret position stays
      ' valid. Assigning Text raises this event again, but the new text has no comma, so the
      ' handler does nothing the second time.
      If textbo.Text.Contains(",") Then
         Dim i = textbo.SelectionStart
         textbo.Text = textbo.Text.Replace(","c, "."c)
         textbo.SelectionStart = i
      End If
   End Sub

   Private Sub OnTextBoxKeyDown(sender As Object, e As KeyEventArgs) Handles TxtXi.KeyDown, TxtYi.KeyDown
      Dim tex As TextBox = CType(sender, TextBox)
      ' After a failed validation, the next key clears the flagged text, the error icon and the
      ' coral colour, and marks the key as handled.
      If ErrorProviderElements.GetError(tex) <> String.Empty Then
         tex.Text = String.Empty  ' Clear the invalidated input
         ErrorProviderElements.SetError(tex, String.Empty)
         tex.BackColor = SystemColors.Window
         e.Handled = True
      End If

      ' Enter is suppressed and a Left-arrow key press is sent in its place.
      If (e.KeyCode = Keys.Enter) Then
         e.SuppressKeyPress = True
         SendKeys.Send("{LEFT}")
      End If
   End Sub

   ''' <summary>
   ''' An empty box always passes. A non-empty invalid label fails, and so does a numeric label
   ''' whose Val is zero, such as "0" or "000". Setting e.Cancel keeps focus in the box until the
   ''' entry is corrected or cleared.
   ''' </summary>
   Private Sub OnElementValueValidating(sender As Object, e As CancelEventArgs) Handles TxtXi.Validating, TxtYi.Validating
      Dim tex As TextBox = CType(sender, TextBox)

      Dim Cancel As Boolean

      ' Catches the letters or words
      If Not AlphabetLabel.IsValidLabel(tex.Text) AndAlso tex.Text <> String.Empty Then
         Cancel = True
      ElseIf AlphabetLabel.IsNumericLabel(tex.Text) Then
         ' Catches lines (_____) and numbers (123456)
         'In order to work and that can be equal 0 the node number a single "0" is not permited
         If Val(tex.Text) = 0 AndAlso tex.Text <> String.Empty Then
            Cancel = True
         End If
      Else
         Cancel = False
      End If

      If Cancel Then
         ' Cancel the event and select the text to be corrected by the user.
         e.Cancel = True
         ' The whole entry is selected so that the next typing replaces it.
         tex.Select(0, tex.Text.Length)

         ' Set the ErrorProvider error with the text to display.
         ErrorProviderElements.SetError(tex, "No espaces y/o invalid data")
         tex.BackColor = Color.LightCoral
      End If
   End Sub

   Private Sub ClearTextBoxError(sender As Object, e As EventArgs) Handles TxtXi.Validated, TxtYi.Validated
      ' If all conditions have been met, clear the error provider of errors.
      Dim tex As TextBox = CType(sender, TextBox)
      ' Validated is raised only when Validating did not cancel, so this runs only for accepted
      ' entries and undoes the error icon and colour.
      ErrorProviderElements.SetError(tex, String.Empty)
      tex.BackColor = SystemColors.Window
   End Sub

   Private Sub OnCopyClick(sender As Object, e As EventArgs) Handles EndElementToolStripMenuItem.Click, BtnNextElement.Click
      ' The menu item and BtnNextElement both copy the grid selection to the clipboard.
      CopyDgvSelectionToClipboard()
   End Sub

   ''' <summary>
   ''' This handler has no Handles clause, so it runs only where it is hooked up by hand. It opens
   ''' the help file at the topic keyed to this control's help keyword.
   ''' </summary>
   Private Overloads Sub OnHelpRequested(sender As Object, e As EventArgs)
      ' Show dialog with element help.
      Help.ShowHelp(Me.ParentForm, AppSettings.Current2().App_HelpFile, HelpNavigator.Topic,
                    HelpProviderElements.GetHelpKeyword(CType(Me, Control)))

   End Sub

   Private Sub OnDeleteClick(sender As Object, e As EventArgs) Handles SeparatorToolStripMenuItem.Click
      ' After the selected elements are deleted, the message label is cleared and the navigation
      ' buttons are refreshed.
      DeleteSelectedElements()

      AnalysisController.ClearMessages()   ' To clean LblVariousElement from any diagnosis or warning
      UpdateNavigationButtons()
   End Sub

End Class
