Imports System.Windows.Forms

''' <summary>
''' The results form after an analysis, shown as the main window shows it: showing it fills the
''' three grids and builds the report. The model is in the program's default units (kN, kNm, mm,
''' degrees), so the numbers checked differ from the analysis values in N, m. The expected texts go
''' through the form's own formatter, whose format strings come from the string-table stand-in and
''' keep only the whole part of a value, so the values checked are chosen with distinct whole parts.
''' </summary>
Public Class ResultsFormTests

    ' The program's default material and section: E 210 GPa, I 1943 cm⁴.
    Const EI As Double = 210000000000.0 * 0.00001943

    Public Sub New()
        UnitConversion.InitializeTables()
    End Sub

    ''' <summary>
    ''' A cantilever 1-2 carries, through a hinge at the start of element 2, a span 2-3 on a roller
    ''' at 3 under 4 kN/m: reactions 6 kN at 3, 6 kN and 12 kNm at 1; node 2 sinks 6 kN·(2 m)³/3EI.
    ''' </summary>
    Private Shared Sub AnalyseHingedBeam()
        CurrentModel = New ModelStructure With {.Units = ImperialUnits, .Decimals = DefaultDecimals}
        CurrentModel.AddNewMaterial("", 210, 7850)
        CurrentModel.AddNewSection("", 28.5, 1943)
        CurrentModel.AddNode(0, 0)
        CurrentModel.AddNode(2, 0)
        CurrentModel.AddNode(5, 0)
        CurrentModel.AddElement(1, 1, 1, 2, False, False)
        CurrentModel.AddElement(1, 1, 2, 3, True, False)
        CurrentModel.Constraint(0) = New ModelStructure.ConstraintStructure With {.DXCon = True, .DYCon = True, .RZCon = True}
        CurrentModel.Constraint(2).DYCon = True
        CurrentModel.SetElementalLoad(2, 0, 0, -4, -4)
        Assert.True(AnalysisModel.FinalizeModification())
        AppSettings.Current2.Results_ElementLocalForcesAsDiagrams = False
    End Sub

    ''' <summary>A value as the form writes it, from a value in display units.</summary>
    Private Shared Function Shown(value As Double, decimals As Integer) As String
        Return NumericMath.FormatFixedDecimals(value, decimals)
    End Function

    <Fact>
    Public Sub GridsHoldTheResultsInDisplayUnits()
        AnalyseHingedBeam()
        Dim d = CurrentModel.Decimals
        Using f As New FrmResults()
            f.Show()
            Application.DoEvents()

            ' Displacements: one row per node; node 2 sinks 3.92 mm (0.0039 m).
            Dim sag As Double = 6000.0 * 8 / (3 * EI) * 1000
            Assert.Equal(3, f.dgvNodoBeta.RowCount)
            Assert.Equal(Shown(-sag, d.Displacement), f.dgvNodoBeta.Item(1, 1).Value)
            Assert.Equal(Shown(0, d.Displacement), f.dgvNodoBeta.Item(1, 0).Value)
            Assert.Equal(AppSettings.Current2.App_ColorConstrainedDOF, f.dgvNodoBeta.Item(2, 0).Style.BackColor)
            Assert.Equal(AppSettings.Current2.App_ColorConstrainedDOF, f.dgvNodoBeta.Item(1, 2).Style.BackColor)
            Assert.NotEqual(AppSettings.Current2.App_ColorConstrainedDOF, f.dgvNodoBeta.Item(1, 1).Style.BackColor)

            ' Reactions: rows for the supported nodes 1 and 3 only, in kN and kNm.
            Assert.Equal(2, f.dgvJointSection.RowCount)
            Assert.Equal(Shown(6, d.Force), f.dgvJointSection.Item(1, 0).Value)
            Assert.Equal(Shown(12, d.Moment), f.dgvJointSection.Item(2, 0).Value)
            Assert.Equal(Shown(6, d.Force), f.dgvJointSection.Item(1, 1).Value)
            Assert.Equal("", f.dgvJointSection.Item(0, 1).Value)
            Assert.Equal(FormatNodeLabel(3), f.dgvJointSection.Rows(1).HeaderCell.Value)

            ' End forces: two rows per element (end i, end j), N V M in kN and kNm. Element 1 takes
            ' 6 kN and 12 kNm at node 1 and hands the span's 6 kN on at node 2.
            Assert.Equal(4, f.DataGridView6.RowCount)
            Assert.Equal(FormatNodeLabel(2), f.DataGridView6.Item(0, 2).Value)
            Assert.Equal(Shown(6, d.Force), f.DataGridView6.Item(2, 0).Value)
            Assert.Equal(Shown(12, d.Moment), f.DataGridView6.Item(3, 0).Value)
            Assert.Equal(Shown(-6, d.Force), f.DataGridView6.Item(2, 1).Value)
            ' The hinged end of element 2 carries no moment and is coloured.
            Assert.Equal(Shown(0, d.Moment), f.DataGridView6.Item(3, 2).Value)
            Assert.Equal(AppSettings.Current2.App_ColorHingeDOF, f.DataGridView6.Item(3, 2).Style.BackColor)
            Assert.NotEqual(AppSettings.Current2.App_ColorHingeDOF, f.DataGridView6.Item(3, 3).Style.BackColor)

            ' With the diagrams' sign convention (shear positive clockwise) the shear at end j of
            ' element 1 changes sign.
            AppSettings.Current2.DrawNVM_ShearPositiveClockwise = True
            f.RadioButton19.Checked = True
            Assert.True(AppSettings.Current2.Results_ElementLocalForcesAsDiagrams)
            Assert.Equal(Shown(6, d.Force), f.DataGridView6.Item(2, 1).Value)
            f.RadioButton20.Checked = True
            Assert.False(AppSettings.Current2.Results_ElementLocalForcesAsDiagrams)
            Assert.Equal(Shown(-6, d.Force), f.DataGridView6.Item(2, 1).Value)
        End Using
    End Sub

    <Fact>
    Public Sub ReportHoldsTheThreeTables()
        AnalyseHingedBeam()
        Using f As New FrmResults()
            f.Show()
            Application.DoEvents()
            Dim report As String = f.RichTextBox5.Text
            Assert.Contains("DISPLACEMENTS AT DEGREES OF FREEDOM OF NODES:", report)
            Assert.Contains("REACTIONS AT DEGREES OF FREEDOM OF NODES:", report)
            Assert.Contains("FORCES AT ELEMENTS:", report)
            Assert.Contains(Shown(-6000.0 * 8 / (3 * EI) * 1000, CurrentModel.Decimals.Displacement), report)
            Assert.Contains(Shown(12, CurrentModel.Decimals.Moment), report)
            Assert.DoesNotContain("NY_j", report)
            ' A row's label and its values share one line: node 2 and its sag in the displacements.
            Assert.Contains(report.Split(ChrW(10)), Function(line) line.TrimStart().StartsWith(FormatNodeLabel(2) & " ") AndAlso
                                line.Contains(Shown(-6000.0 * 8 / (3 * EI) * 1000, CurrentModel.Decimals.Displacement)))

            ' Unticking the reactions and rebuilding leaves that table out.
            f.TabControl4.SelectedTab = f.TabPage12
            f.CheckBox29.Checked = False
            f.Button73.PerformClick()
            Assert.DoesNotContain("REACTIONS AT DEGREES OF FREEDOM OF NODES:", f.RichTextBox5.Text)
            Assert.Contains("FORCES AT ELEMENTS:", f.RichTextBox5.Text)
            Assert.False(AppSettings.Current2.Results_ConstrReactions_Checked)
            f.CheckBox29.Checked = True
            Assert.True(AppSettings.Current2.Results_ConstrReactions_Checked)

            ' Closing hands the options back to the main window and disposes the form.
            f.Close()
            Assert.True(f.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub PictureSizeMustBeAWholeNumberFrom600To1400()
        AnalyseHingedBeam()
        Using f As New FrmResults()
            f.Show()
            Application.DoEvents()
            f.TabControl4.SelectedTab = f.TabPage12
            AppSettings.Current2.Results_PictSize = 600
            f.TextBox29.Text = "1500"
            f.ValidateChildren()
            Assert.True(f.ErrorInTxt)
            Assert.NotEqual("", f.RTFerror.GetError(f.TextBox29))
            Assert.Equal(600, AppSettings.Current2.Results_PictSize)
            f.TextBox29.Text = "800"
            f.ValidateChildren()
            Assert.False(f.ErrorInTxt)
            Assert.Equal("", f.RTFerror.GetError(f.TextBox29))
            Assert.Equal(800, AppSettings.Current2.Results_PictSize)
            AppSettings.Current2.Results_PictSize = 600
        End Using
    End Sub

End Class
