' Builds a plain-text results report inside a RichTextBox from the current model's analysis
' results: node displacements, support reactions and element end forces, each as its own section.
' Each section method makes two passes over its nodes or elements. The first pass formats every
' value to find a shared column width, and the second writes a bold underlined header and then one
' right-aligned cell per value through AlphabetLabel.AddTextToRichTextBox. Cells are tinted from
' the model's constraints, springs and hinges, and when the report-colour setting is off every
' tint is reset to transparent. A colour legend follows each table, and the element section also
' adds a sign-convention note.
Partial Public Class FrmResults
    Inherits Form

    ''' <summary>
    ''' Builds the report only when ErrorInTxt is False, so a form flagged with an error shows no
    ''' results text.
    ''' </summary>
    Private Sub ShowResultsOnLoad(sender As System.Object, e As System.EventArgs)
        If ErrorInTxt = False Then
            BuildResultsReport()
        End If
    End Sub

    ''' <summary>
    ''' Writes the displacement table with one row per node: node label, UX, UY and RZ. Each cell is
    ''' tinted by whether that degree of freedom is constrained, carries a spring or is free. A
    ''' second pass cannot start until the first has fixed NumbersWidth, because the header and
    ''' every cell are padded to that width.
    ''' </summary>
    Public Sub AddNodeDisplacementsToRichTextBox(ByVal MyRichTextBox As RichTextBox, ByVal MainFontSize As Integer, ByVal SmallFontSize As Integer)

        Dim MainFont As New Font("Consolas", MainFontSize)
        Dim SmallFont As New Font("Consolas", SmallFontSize)

        Dim BlackColor As System.Drawing.Color = System.Drawing.Color.Black

        Dim i As Integer
        Dim HighlightColor As System.Drawing.Color
        Dim TransparentColor As System.Drawing.Color = System.Drawing.Color.Transparent

        Dim FONTLined As New Font("Consolas", MainFontSize, FontStyle.Bold)

        ' The table cells use Courier New, a monospaced face, so padding with PadLeft lines the
        ' columns up; the Consolas fonts serve the section title and the legend.
        Dim FONT_NotLined As New Font("Courier New", MainFontSize)
        Dim FONT_Underlined As New Font("Courier New", MainFontSize, FontStyle.Underline)
        Dim FONT_Bolded As New Font("Courier New", MainFontSize, FontStyle.Bold)
        Dim FONT_UnderBolded As New Font("Courier New", MainFontSize, FontStyle.Underline Or FontStyle.Bold)

        ' The title carries its own vbCrLf; the True argument is passed for text that opens a row,
        ' while False is passed for cells that continue the current row.
        AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, "DISPLACEMENTS AT DEGREES OF FREEDOM OF NODES:" & vbCrLf, FONTLined, BlackColor, TransparentColor, HorizontalAlignment.Left, True)

        Dim StringAUX As String
        Dim NumbersWidth As Integer

        Dim ValueAsString1 As String, ValueAsString2 As String, ValueAsString3 As String
        Dim MaxStringLength As Integer
        ' First pass: formats all three values of every node exactly as the second pass will, only
        ' to measure the longest string.
        MaxStringLength = 0
        ' Node numbers run from 1, while the result matrix rows are zero-based, hence the i - 1
        ' row index; columns 0, 1 and 2 hold the values shown under UX, UY and RZ.
        For i = 1 To CInt(ModelAndAnalysis.CurrentModel.NodeCount())
            ValueAsString1 = NumericMath.FormatFixedDecimals(UnitConversion.ConvertToBase(ModelAndAnalysis.CurrentModel.RESULTSNodesDisplacementsMAT.Item(i - 1, 0), QuantityKind.Displacement, ModelAndAnalysis.CurrentModel.Units), ModelAndAnalysis.CurrentModel.Decimals.Displacement)
            ValueAsString2 = NumericMath.FormatFixedDecimals(UnitConversion.ConvertToBase(ModelAndAnalysis.CurrentModel.RESULTSNodesDisplacementsMAT.Item(i - 1, 1), QuantityKind.Displacement, ModelAndAnalysis.CurrentModel.Units), ModelAndAnalysis.CurrentModel.Decimals.Displacement)
            ' The third column is converted as a rotation and uses the rotation decimal count, so
            ' its text length can differ from the two displacement columns.
            ValueAsString3 = NumericMath.FormatFixedDecimals(UnitConversion.ConvertToBase(ModelAndAnalysis.CurrentModel.RESULTSNodesDisplacementsMAT.Item(i - 1, 2), QuantityKind.Rotation, ModelAndAnalysis.CurrentModel.Units), ModelAndAnalysis.CurrentModel.Decimals.Rotation)
            MaxStringLength = Math.Max(MaxStringLength, Math.Max(ValueAsString1.Length, ValueAsString2.Length))
            MaxStringLength = Math.Max(MaxStringLength, ValueAsString3.Length)
        Next

        ' Two spaces of gap are added to the longest value, with a floor of 18 characters. For
        ' example, a longest value of 12 characters gives max(14, 18) = 18, while a 21-character
        ' value gives 23.
        NumbersWidth = Math.Max(MaxStringLength + 2, 18)

        ' Header labels are right-aligned to the same width as the numbers. PadLeft never
        ' truncates, so a label plus unit suffix longer than NumbersWidth would push the following
        ' headers to the right.
        AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, "node number".PadLeft(NumbersWidth) & _
                             ("UX (+→) " & AlphabetLabel.UnitSuffix(ModelAndAnalysis.CurrentModel.Units.Displacement)).PadLeft(NumbersWidth) & _
                             ("UY (+↑) " & AlphabetLabel.UnitSuffix(ModelAndAnalysis.CurrentModel.Units.Displacement)).PadLeft(NumbersWidth) & _
                             ("RZ (+)  " & AlphabetLabel.UnitSuffix(ModelAndAnalysis.CurrentModel.Units.Rotation)).PadLeft(NumbersWidth) _
                             , FONT_UnderBolded, BlackColor, TransparentColor, HorizontalAlignment.Left, True)


        ' Second pass: recomputes each converted value rather than reusing the strings from the
        ' measuring pass, so both passes must keep the same conversion and decimals or the width
        ' will not match.
        For i = 1 To CInt(ModelAndAnalysis.CurrentModel.NodeCount())
            Dim UX As Double = UnitConversion.ConvertToBase(ModelAndAnalysis.CurrentModel.RESULTSNodesDisplacementsMAT.Item(i - 1, 0), QuantityKind.Displacement, ModelAndAnalysis.CurrentModel.Units)
            Dim UY As Double = UnitConversion.ConvertToBase(ModelAndAnalysis.CurrentModel.RESULTSNodesDisplacementsMAT.Item(i - 1, 1), QuantityKind.Displacement, ModelAndAnalysis.CurrentModel.Units)
            Dim RZ As Double = UnitConversion.ConvertToBase(ModelAndAnalysis.CurrentModel.RESULTSNodesDisplacementsMAT.Item(i - 1, 2), QuantityKind.Rotation, ModelAndAnalysis.CurrentModel.Units)

            ' The node label comes from ModelAndAnalysis.FormatNodeLabel and is padded like a
            ' number cell, but it is not measured in the first pass.
            StringAUX = ModelAndAnalysis.FormatNodeLabel(i)

            Dim ValueAsString_UX As String = NumericMath.FormatFixedDecimals(UX, ModelAndAnalysis.CurrentModel.Decimals.Displacement)
            Dim ValueAsString_UY As String = NumericMath.FormatFixedDecimals(UY, ModelAndAnalysis.CurrentModel.Decimals.Displacement)
            Dim ValueAsString_RZ As String = NumericMath.FormatFixedDecimals(RZ, ModelAndAnalysis.CurrentModel.Decimals.Rotation)

            AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, StringAUX.PadLeft(NumbersWidth), _
                                 FONT_NotLined, BlackColor, TransparentColor, HorizontalAlignment.Left, True)

            ' The tint rule for the X direction: no spring stiffness and no constraint leaves the
            ' cell transparent; otherwise the constraint colour or the spring colour is used.
            If ModelAndAnalysis.CurrentModel.Spring(i - 1).KXStif.GivenValue = 0 AndAlso
                    ModelAndAnalysis.CurrentModel.Constraint(i - 1).DXCon = False Then
                HighlightColor = TransparentColor
            Else
                ' A constraint takes precedence over a spring. For example, DXCon True with KXStif
                ' 500 gets the constrained colour, not the spring colour.
                If ModelAndAnalysis.CurrentModel.Constraint(i - 1).DXCon Then
                    HighlightColor = AppSettings.Current2().App_ColorConstrainedDOF                'Constraint is active
                Else
                    ' When this test is reached it always holds, because the outer condition
                    ' already excluded the case of zero stiffness with no constraint.
                    ' HighlightColor is therefore assigned on every path before it is used.
                    If ModelAndAnalysis.CurrentModel.Spring(i - 1).KXStif.GivenValue <> 0 Then
                        HighlightColor = AppSettings.Current2().App_ColorSpringDOF
                    End If
                End If
            End If
            ' With report colours switched off, any tint chosen above is discarded so the cell
            ' prints on a transparent background.
            If AppSettings.Current2().Results_AnalysisReportUseColors = False Then
                HighlightColor = TransparentColor
            End If
            ' False continues the row that the node label opened, so the three value cells follow
            ' the label on the same line.
            AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, ValueAsString_UX.PadLeft(NumbersWidth), _
                                 FONT_NotLined, BlackColor, HighlightColor, HorizontalAlignment.Left, False)

            ' Same precedence as for X, applied to KYStif and DYCon for the UY cell.
            If ModelAndAnalysis.CurrentModel.Spring(i - 1).KYStif.GivenValue = 0 AndAlso
                    ModelAndAnalysis.CurrentModel.Constraint(i - 1).DYCon = False Then
                HighlightColor = TransparentColor
            Else
                If ModelAndAnalysis.CurrentModel.Constraint(i - 1).DYCon Then
                    HighlightColor = AppSettings.Current2().App_ColorConstrainedDOF                'Constraint is active
                Else
                    If ModelAndAnalysis.CurrentModel.Spring(i - 1).KYStif.GivenValue <> 0 Then
                        HighlightColor = AppSettings.Current2().App_ColorSpringDOF
                    End If
                End If
            End If
            If AppSettings.Current2().Results_AnalysisReportUseColors = False Then
                HighlightColor = TransparentColor
            End If
            AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, ValueAsString_UY.PadLeft(NumbersWidth), _
                                 FONT_NotLined, BlackColor, HighlightColor, HorizontalAlignment.Left, False)

            ' Same precedence again for the rotational freedom, using KZStif and RZCon for the RZ
            ' cell.
            If ModelAndAnalysis.CurrentModel.Spring(i - 1).KZStif.GivenValue = 0 AndAlso
                    ModelAndAnalysis.CurrentModel.Constraint(i - 1).RZCon = False Then
                HighlightColor = TransparentColor
            Else
                If ModelAndAnalysis.CurrentModel.Constraint(i - 1).RZCon Then
                    HighlightColor = AppSettings.Current2().App_ColorConstrainedDOF                'Constraint is active
                Else
                    If ModelAndAnalysis.CurrentModel.Spring(i - 1).KZStif.GivenValue <> 0 Then
                        HighlightColor = AppSettings.Current2().App_ColorSpringDOF
                    End If
                End If
            End If
            If AppSettings.Current2().Results_AnalysisReportUseColors = False Then
                HighlightColor = TransparentColor
            End If
            AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, ValueAsString_RZ.PadLeft(NumbersWidth), _
                                 FONT_NotLined, BlackColor, HighlightColor, HorizontalAlignment.Left, False)

        Next

        ' Ends the last table row before the legend or the next section starts.
        MyRichTextBox.AppendText(vbCrLf)

        If AppSettings.Current2().Results_AnalysisReportUseColors Then
            ' Like the reaction and element legends, this legend is written whenever report
            ' colours are on.
            AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, "Text color code: ", SmallFont, BlackColor, TransparentColor, HorizontalAlignment.Left, True)

            ' Free degrees of freedom are shown untinted, so this legend entry is written with the
            ' transparent background to match those cells.
            AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, "non-constrained DOF", SmallFont, BlackColor, TransparentColor, HorizontalAlignment.Left, False)

            ' The legend samples reuse the same two settings colours as the cells, so changing
            ' either colour in settings changes the table and the legend together.
            HighlightColor = AppSettings.Current2().App_ColorConstrainedDOF
            AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, ", constrained DOF ", SmallFont, BlackColor, HighlightColor, HorizontalAlignment.Left, False)

            AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, "and", SmallFont, BlackColor, TransparentColor, HorizontalAlignment.Left, False)

            HighlightColor = AppSettings.Current2().App_ColorSpringDOF
            AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, " spring DOF.", SmallFont, BlackColor, HighlightColor, HorizontalAlignment.Left, False)
            MyRichTextBox.AppendText(vbCrLf)
        End If

        If ModelAndAnalysis.CurrentModel.NodeCount() > 10 Then
            Stop
        End If

    End Sub

    ''' <summary>
    ''' Writes the reaction table in the same column layout as the displacement table, reading from
    ''' the reactions matrix. A reaction value is printed only at constrained or spring-supported
    ''' freedoms, and a node appears only if at least one of its three freedoms qualifies.
    ''' </summary>
    Public Sub AddSupportReactionsToRichTextBox(ByVal MyRichTextBox As RichTextBox, ByVal MainFontSize As Integer, ByVal SmallFontSize As Integer)

        Dim MainFont As New Font("Consolas", MainFontSize)
        Dim SmallFont As New Font("Consolas", SmallFontSize)

        Dim BlackColor As System.Drawing.Color = System.Drawing.Color.Black
        Dim i As Integer
        Dim HighlightColor As System.Drawing.Color
        Dim TransparentColor As System.Drawing.Color = System.Drawing.Color.Transparent

        Dim FONTLined As New Font("Consolas", MainFontSize, FontStyle.Bold)

        Dim FONT_NotLined As New Font("Courier New", MainFontSize)
        Dim FONT_Underlined As New Font("Courier New", MainFontSize, FontStyle.Underline)
        Dim FONT_Bolded As New Font("Courier New", MainFontSize, FontStyle.Bold)
        Dim FONT_UnderBolded As New Font("Courier New", MainFontSize, FontStyle.Underline Or FontStyle.Bold)

        AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, "REACTIONS AT DEGREES OF FREEDOM OF NODES:" & vbCrLf, FONTLined, BlackColor, TransparentColor, HorizontalAlignment.Left, True)

        Dim StringAUX As String
        Dim NumbersWidth As Integer

        Dim ValueAsString1 As String, ValueAsString2 As String, ValueAsString3 As String
        Dim MaxStringLength As Integer
        MaxStringLength = 0
        ' The width pass measures every node's three reactions, including nodes whose rows are
        ' later skipped, so NumbersWidth can be set by values that never appear.
        For i = 1 To CInt(ModelAndAnalysis.CurrentModel.NodeCount())
            ValueAsString1 = NumericMath.FormatFixedDecimals(UnitConversion.ConvertToBase(ModelAndAnalysis.CurrentModel.RESULTSConstraintSpringReactionsMAT.Item(i - 1, 0), QuantityKind.Force, ModelAndAnalysis.CurrentModel.Units), ModelAndAnalysis.CurrentModel.Decimals.Force)
            ValueAsString2 = NumericMath.FormatFixedDecimals(UnitConversion.ConvertToBase(ModelAndAnalysis.CurrentModel.RESULTSConstraintSpringReactionsMAT.Item(i - 1, 1), QuantityKind.Force, ModelAndAnalysis.CurrentModel.Units), ModelAndAnalysis.CurrentModel.Decimals.Force)
            ' The third column is converted and formatted as a moment, with its own decimal count,
            ' while FX and FY use the force settings.
            ValueAsString3 = NumericMath.FormatFixedDecimals(UnitConversion.ConvertToBase(ModelAndAnalysis.CurrentModel.RESULTSConstraintSpringReactionsMAT.Item(i - 1, 2), QuantityKind.Moment, ModelAndAnalysis.CurrentModel.Units), ModelAndAnalysis.CurrentModel.Decimals.Moment)
            MaxStringLength = Math.Max(MaxStringLength, Math.Max(ValueAsString1.Length, ValueAsString2.Length))
            MaxStringLength = Math.Max(ValueAsString3.Length, MaxStringLength)
        Next

        ' Same rule as the displacement table: longest string plus 2, with a floor of 18.
        NumbersWidth = Math.Max(MaxStringLength + 2, 18)

        AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, "node number".PadLeft(NumbersWidth) & _
                             ("FX (+→) " & AlphabetLabel.UnitSuffix(ModelAndAnalysis.CurrentModel.Units.Force)).PadLeft(NumbersWidth) & _
                             ("FY (+↑) " & AlphabetLabel.UnitSuffix(ModelAndAnalysis.CurrentModel.Units.Force)).PadLeft(NumbersWidth) & _
                             ("MZ (+)  " & AlphabetLabel.UnitSuffix(ModelAndAnalysis.CurrentModel.Units.Moment)).PadLeft(NumbersWidth) _
                             , FONT_UnderBolded, BlackColor, TransparentColor, HorizontalAlignment.Left, True)

        Dim ValueAsString_FX As String
        Dim ValueAsString_FY As String
        Dim ValueAsString_MZ As String
        ' Second pass: converts each reaction, then decides per freedom whether it has a value
        ' worth printing.
        For i = 1 To CInt(ModelAndAnalysis.CurrentModel.NodeCount())
            Dim FX As Double = UnitConversion.ConvertToBase(ModelAndAnalysis.CurrentModel.RESULTSConstraintSpringReactionsMAT.Item(i - 1, 0), QuantityKind.Force, ModelAndAnalysis.CurrentModel.Units)
            Dim FY As Double = UnitConversion.ConvertToBase(ModelAndAnalysis.CurrentModel.RESULTSConstraintSpringReactionsMAT.Item(i - 1, 1), QuantityKind.Force, ModelAndAnalysis.CurrentModel.Units)
            Dim MZ As Double = UnitConversion.ConvertToBase(ModelAndAnalysis.CurrentModel.RESULTSConstraintSpringReactionsMAT.Item(i - 1, 2), QuantityKind.Moment, ModelAndAnalysis.CurrentModel.Units)

            StringAUX = ModelAndAnalysis.FormatNodeLabel(i)

            ' A reaction is shown only where the freedom is constrained or has a non-zero spring
            ' stiffness; any other freedom gets an empty string.
            If ModelAndAnalysis.CurrentModel.Constraint(i - 1).DXCon OrElse ModelAndAnalysis.CurrentModel.Spring(i - 1).KXStif.GivenValue <> 0 Then
                ValueAsString_FX = NumericMath.FormatFixedDecimals(FX, ModelAndAnalysis.CurrentModel.Decimals.Force)
            Else
                ' The empty string still passes through PadLeft later, so it becomes a blank cell
                ' of full width and keeps the columns aligned.
                ValueAsString_FX = String.Empty
            End If
            If ModelAndAnalysis.CurrentModel.Constraint(i - 1).DYCon OrElse ModelAndAnalysis.CurrentModel.Spring(i - 1).KYStif.GivenValue <> 0 Then
                ValueAsString_FY = NumericMath.FormatFixedDecimals(FY, ModelAndAnalysis.CurrentModel.Decimals.Force)
            Else
                ValueAsString_FY = String.Empty
            End If
            If ModelAndAnalysis.CurrentModel.Constraint(i - 1).RZCon OrElse ModelAndAnalysis.CurrentModel.Spring(i - 1).KZStif.GivenValue <> 0 Then
                ValueAsString_MZ = NumericMath.FormatFixedDecimals(MZ, ModelAndAnalysis.CurrentModel.Decimals.Moment)
            Else
                ValueAsString_MZ = String.Empty
            End If

            ' Skips the whole row when all three strings are empty. For example, a node with no
            ' constraints and no springs produces no line at all, while a node with only DYCon
            ' prints a blank FX, a value for FY and a blank MZ.
            If ValueAsString_FX <> String.Empty OrElse
                    ValueAsString_FY <> String.Empty OrElse
                    ValueAsString_MZ <> String.Empty Then
                ' Only nodes that pass the check above get a label, which opens the row with the
                ' True flag.
                AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, StringAUX.PadLeft(NumbersWidth), _
                                         FONT_NotLined, BlackColor, TransparentColor, HorizontalAlignment.Left, True)

                ' Same tint precedence as the displacement table, so a reaction cell carries the
                ' same colour as the matching displacement cell of that node.
                If ModelAndAnalysis.CurrentModel.Spring(i - 1).KXStif.GivenValue = 0 AndAlso
                        ModelAndAnalysis.CurrentModel.Constraint(i - 1).DXCon = False Then
                    HighlightColor = TransparentColor
                Else
                    If ModelAndAnalysis.CurrentModel.Constraint(i - 1).DXCon Then
                        HighlightColor = AppSettings.Current2().App_ColorConstrainedDOF                'Constraint is active
                    Else
                        If ModelAndAnalysis.CurrentModel.Spring(i - 1).KXStif.GivenValue <> 0 Then
                            HighlightColor = AppSettings.Current2().App_ColorSpringDOF
                        End If
                    End If
                End If
                ' Turning report colours off removes the tint here too, leaving only the blank or
                ' filled cells to show which freedoms are supported.
                If AppSettings.Current2().Results_AnalysisReportUseColors = False Then
                    HighlightColor = TransparentColor
                End If
                AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, ValueAsString_FX.PadLeft(NumbersWidth), _
                                     FONT_NotLined, BlackColor, HighlightColor, HorizontalAlignment.Left, False)

                If ModelAndAnalysis.CurrentModel.Spring(i - 1).KYStif.GivenValue = 0 AndAlso
                        ModelAndAnalysis.CurrentModel.Constraint(i - 1).DYCon = False Then
                    HighlightColor = TransparentColor
                Else
                    If ModelAndAnalysis.CurrentModel.Constraint(i - 1).DYCon Then
                        HighlightColor = AppSettings.Current2().App_ColorConstrainedDOF                'Constraint is active
                    Else
                        If ModelAndAnalysis.CurrentModel.Spring(i - 1).KYStif.GivenValue <> 0 Then
                            HighlightColor = AppSettings.Current2().App_ColorSpringDOF
                        End If
                    End If
                End If
                If AppSettings.Current2().Results_AnalysisReportUseColors = False Then
                    HighlightColor = TransparentColor
                End If
                AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, ValueAsString_FY.PadLeft(NumbersWidth), _
                                     FONT_NotLined, BlackColor, HighlightColor, HorizontalAlignment.Left, False)

                If ModelAndAnalysis.CurrentModel.Spring(i - 1).KZStif.GivenValue = 0 AndAlso
                        ModelAndAnalysis.CurrentModel.Constraint(i - 1).RZCon = False Then
                    HighlightColor = TransparentColor
                Else
                    If ModelAndAnalysis.CurrentModel.Constraint(i - 1).RZCon Then
                        HighlightColor = AppSettings.Current2().App_ColorConstrainedDOF                'Constraint is active
                    Else
                        If ModelAndAnalysis.CurrentModel.Spring(i - 1).KZStif.GivenValue <> 0 Then
                            HighlightColor = AppSettings.Current2().App_ColorSpringDOF
                        End If
                    End If
                End If
                If AppSettings.Current2().Results_AnalysisReportUseColors = False Then
                    HighlightColor = TransparentColor
                End If
                AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, ValueAsString_MZ.PadLeft(NumbersWidth), _
                                     FONT_NotLined, BlackColor, HighlightColor, HorizontalAlignment.Left, False)
            End If
        Next

        ' Ends the final reaction row before the legend.
        MyRichTextBox.AppendText(vbCrLf)

        ' This legend is written whenever colours are on.
        If AppSettings.Current2().Results_AnalysisReportUseColors Then
            ' The legend entries name the same two tints used in the reaction cells, in the same
            ' order as in the displacement legend.
            AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, "Text color code: ", SmallFont, BlackColor, TransparentColor, HorizontalAlignment.Left, True)

            AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, "non-constrained DOF", SmallFont, BlackColor, TransparentColor, HorizontalAlignment.Left, False)

            HighlightColor = AppSettings.Current2().App_ColorConstrainedDOF
            AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, ", constrained DOF ", SmallFont, BlackColor, HighlightColor, HorizontalAlignment.Left, False)

            AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, "and", SmallFont, BlackColor, TransparentColor, HorizontalAlignment.Left, False)

            HighlightColor = AppSettings.Current2().App_ColorSpringDOF
            AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, " spring DOF.", SmallFont, BlackColor, HighlightColor, HorizontalAlignment.Left, False)
        End If

        ' Adds a trailing line break after the legend, or after the table when colours are off, to
        ' separate this section from the next.
        MyRichTextBox.AppendText(vbCrLf)
        If ModelAndAnalysis.CurrentModel.NodeCount() > 10 Then
            Stop
        End If

    End Sub

    ''' <summary>
    ''' Writes two lines per element in the columns NY, VZ and MZ. The first line holds the label,
    ''' NY_i, VZ_i and MZ_i. The second line is underlined and holds the label with "BOT", NY_j,
    ''' VZ_j and MZ_j, so each element's pair of lines closes with an underline. The MZ_i cell is
    ''' highlighted for a hinge at end i, and the MZ_j cell for a hinge at end j.
    ''' </summary>
    Public Sub AddElementEndForcesToRichTextBox(ByVal MyRichTextBox As RichTextBox, ByVal MainFontSize As Integer, ByVal SmallFontSize As Integer)

        ' The third section follows the same two-pass pattern as the node tables, but iterates
        ' over NumELEMENTS and takes its cell text ready-formatted from GetElementForceTexts.
        Dim MainFont As New Font("Consolas", MainFontSize)
        Dim SmallFont As New Font("Consolas", SmallFontSize)

        Dim BlackColor As System.Drawing.Color = System.Drawing.Color.Black

        Dim i As Integer
        Dim HighlightColor As System.Drawing.Color
        Dim TransparentColor As System.Drawing.Color = System.Drawing.Color.Transparent

        Dim FONTLined As New Font("Consolas", MainFontSize, FontStyle.Bold)

        Dim FONT_NotLined As New Font("Courier New", MainFontSize)
        Dim FONT_Underlined As New Font("Courier New", MainFontSize, FontStyle.Underline)
        Dim FONT_Bolded As New Font("Courier New", MainFontSize, FontStyle.Bold)
        Dim FONT_UnderBolded As New Font("Courier New", MainFontSize, FontStyle.Underline Or FontStyle.Bold)

        ' The section title opens its own line and ends with vbCrLf, as in the node sections.
        AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, "FORCES AT ELEMENTS:" & vbCrLf, FONTLined, BlackColor, TransparentColor, HorizontalAlignment.Left, True)

        Dim NValueI As String
        Dim VValueI As String
        Dim MValueI As String
        Dim NValueJ As String
        Dim VValueJ As String
        Dim MValueJ As String

        Dim MaxStringLength As Integer
        ' The width pass measures all six strings of every element, both ends together, so both
        ' rows of every element share one column width.
        MaxStringLength = 0
        ' Element numbers start at 1 and are passed to GetElementForceTexts unchanged, while the
        ' element array is read at i - 1 further down.
        For i = 1 To CInt(ModelAndAnalysis.CurrentModel.NumELEMENTS)
            Dim arrayAUX() As String
            ' GetElementForceTexts is expected to return at least six strings, read below in the
            ' order NY_i, VZ_i, MZ_i, NY_j, VZ_j, MZ_j. It is called again for each element when
            ' the rows are written.
            arrayAUX = GetElementForceTexts(i)
            MaxStringLength = Math.Max(MaxStringLength, Math.Max(arrayAUX(0).Length, arrayAUX(1).Length))
            MaxStringLength = Math.Max(MaxStringLength, arrayAUX(2).Length)
            MaxStringLength = Math.Max(MaxStringLength, arrayAUX(3).Length)
            MaxStringLength = Math.Max(MaxStringLength, arrayAUX(4).Length)
            MaxStringLength = Math.Max(MaxStringLength, arrayAUX(5).Length)
        Next

        Dim NumbersWidth As Integer
        ' Uses the same sizing rule as the other tables: longest text plus 2, with a minimum of 18
        ' characters.
        NumbersWidth = Math.Max(MaxStringLength + 2, 18)

        ' The first header cell reads ELEM.# instead of a node label; the headers take their unit
        ' suffixes from the force and moment units, in the same order as the six strings.
        AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, ("ELEM.#").PadLeft(NumbersWidth) & _
                             ("NY (+→) " & AlphabetLabel.UnitSuffix(ModelAndAnalysis.CurrentModel.Units.Force)).PadLeft(NumbersWidth) & _
                             ("VZ (+)  " & AlphabetLabel.UnitSuffix(ModelAndAnalysis.CurrentModel.Units.Force)).PadLeft(NumbersWidth) & _
                             ("MZ (+)  " & AlphabetLabel.UnitSuffix(ModelAndAnalysis.CurrentModel.Units.Moment)).PadLeft(NumbersWidth) _
                             , FONT_UnderBolded, BlackColor, TransparentColor, HorizontalAlignment.Left, True)

        Dim StringAUX As String
        ' Second pass: writes two rows per element in the order described in the summary, fetching
        ' the strings again so that each row matches what the first pass measured.
        For i = 1 To CInt(ModelAndAnalysis.CurrentModel.NumELEMENTS)
            Dim ArrayAUX() As String
            ArrayAUX = GetElementForceTexts(i)
            ' A tab is appended to the element label before padding; PadLeft counts it as a single
            ' character, so the label is padded as if it were one character longer.
            StringAUX = ModelAndAnalysis.FormatElementLabel(i) & vbTab
            NValueI = ArrayAUX(0)
            VValueI = ArrayAUX(1)
            MValueI = ArrayAUX(2)
            NValueJ = ArrayAUX(3)
            VValueJ = ArrayAUX(4)
            MValueJ = ArrayAUX(5)
            ' True opens the first of the two rows for this element, which holds the values at end
            ' i.
            AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, StringAUX.PadLeft(NumbersWidth), _
                                 FONT_NotLined, BlackColor, TransparentColor, HorizontalAlignment.Left, True)

            ' NY and VZ at end i are never tinted; only the moment cells can carry the hinge
            ' colour.
            AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, NValueI.PadLeft(NumbersWidth), _
                                 FONT_NotLined, BlackColor, TransparentColor, HorizontalAlignment.Left, False)

            AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, VValueI.PadLeft(NumbersWidth), _
                                 FONT_NotLined, BlackColor, TransparentColor, HorizontalAlignment.Left, False)

            ' Only the MZ_i cell on the first line reflects HingeI; the hinge at end j is shown on
            ' the MZ_j cell of the second line.
            If ModelAndAnalysis.CurrentModel.Element(i - 1).HingeI = False Then
                HighlightColor = TransparentColor
            Else
                HighlightColor = AppSettings.Current2().App_ColorHingeDOF
            End If
            ' With colours off the hinge tint is dropped, so hinged and unhinged ends look the
            ' same.
            If AppSettings.Current2().Results_AnalysisReportUseColors = False Then
                HighlightColor = TransparentColor
            End If
            AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, MValueI.PadLeft(NumbersWidth), _
                                 FONT_NotLined, BlackColor, HighlightColor, HorizontalAlignment.Left, False)

            ' The second row opens with its own True call and uses the underlined font for every
            ' cell, which draws the rule that closes off each element's pair of rows.
            StringAUX = ModelAndAnalysis.FormatElementLabel(i) & "BOT"
            AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, StringAUX.PadLeft(NumbersWidth), _
                                 FONT_Underlined, BlackColor, TransparentColor, HorizontalAlignment.Left, True)

            ' The end-j values keep the underlined style so the underline runs across the full
            ' row.
            AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, NValueJ.PadLeft(NumbersWidth), _
                                 FONT_Underlined, BlackColor, TransparentColor, HorizontalAlignment.Left, False)

            AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, VValueJ.PadLeft(NumbersWidth), _
                                 FONT_Underlined, BlackColor, TransparentColor, HorizontalAlignment.Left, False)

            ' Hinge at end j tints only the moment cell of the underlined row. For example, an
            ' element with HingeJ True and HingeI False has a tinted MZ_j cell and a plain MZ_i
            ' cell.
            If ModelAndAnalysis.CurrentModel.Element(i - 1).HingeJ = False Then
                HighlightColor = TransparentColor
            Else
                HighlightColor = AppSettings.Current2().App_ColorHingeDOF
            End If
            If AppSettings.Current2().Results_AnalysisReportUseColors = False Then
                HighlightColor = TransparentColor
            End If
            AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, MValueJ.PadLeft(NumbersWidth), _
                                 FONT_Underlined, BlackColor, HighlightColor, HorizontalAlignment.Left, False)
        Next

        ' Ends the last underlined row before the legend.
        MyRichTextBox.AppendText(vbCrLf)

        ' The element legend shows a single tint, the hinge colour, beside the untinted text for
        ' elements without hinges.
        If AppSettings.Current2().Results_AnalysisReportUseColors Then
            AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, "Text color code: ", SmallFont, BlackColor, TransparentColor, HorizontalAlignment.Left, True)
            AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, "No hinges ", SmallFont, BlackColor, TransparentColor, HorizontalAlignment.Left, False)
            HighlightColor = AppSettings.Current2().App_ColorHingeDOF
            AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, "with hinges ", SmallFont, BlackColor, HighlightColor, HorizontalAlignment.Left, False)
            MyRichTextBox.AppendText(vbCrLf)
        End If

        ' When element forces are set to be drawn as diagrams, the note lists the sign convention
        ' picked by each of the three drawing settings. Otherwise a fixed sentence describes the
        ' table as given.
        If AppSettings.Current2().Results_ElementLocalForcesAsDiagrams Then
            AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, "Draw element local end forces according to: ", SmallFont, BlackColor, TransparentColor, HorizontalAlignment.Left, True)

            ' Axial convention: tension is called positive when the setting is on, and compression
            ' is called positive when it is off.
            If AppSettings.Current2().DrawNVM_AxialPositiveInTension Then
                AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, "NY (+) positive/tension ", SmallFont, BlackColor, TransparentColor, HorizontalAlignment.Left, True)
            Else
                AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, "NY (-) positive/compression ", SmallFont, BlackColor, TransparentColor, HorizontalAlignment.Left, True)
            End If

            ' The shear line reports the rotational sense chosen by the drawing setting.
            If AppSettings.Current2().DrawNVM_ShearPositiveClockwise Then
                AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, "VZ (+) clockwise ", SmallFont, BlackColor, TransparentColor, HorizontalAlignment.Left, True)
            Else
                AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, "VZ (-) counterclockwise ", SmallFont, BlackColor, TransparentColor, HorizontalAlignment.Left, True)
            End If

            ' The moment line reports which fibre is taken as the tension side for a positive
            ' moment.
            If AppSettings.Current2().DrawNVM_MomentPositiveBottomFiberTension Then
                AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, "MZ (+) bottom fiber is tension fiber", SmallFont, BlackColor, TransparentColor, HorizontalAlignment.Left, True)
            Else
                AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, "MZ (-) deck/upper-fiber is tension fiber", SmallFont, BlackColor, TransparentColor, HorizontalAlignment.Left, True)
            End If
        Else
            ' This fixed sentence is printed whenever the diagram setting is off, regardless of
            ' the three drawing-convention settings above.
            AlphabetLabel.AddTextToRichTextBox(MyRichTextBox, "Table as given. NY (+) positive/tension, VZ (+) counterclockwise, MZ (+) positive bottom fiber tension ", SmallFont, BlackColor, TransparentColor, HorizontalAlignment.Left, True)
        End If

        ' Final line break closing the element section.
        MyRichTextBox.AppendText(vbCrLf)

        If ModelAndAnalysis.CurrentModel.NodeCount() > 10 Then
            MyBase.Dispose()
        End If

    End Sub

End Class
