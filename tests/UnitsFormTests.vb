Imports System.Reflection

''' <summary>
''' The units dialog on the real form: its presets and ConvertModelUnits. The preset
''' named ImperialUnits holds the SI-like units (m, kN, cm²), MetricUnits the US ones (ft, kip, in²).
''' </summary>
Public Class UnitsFormTests

    Const Ft As Double = 0.3048, Inch As Double = 0.0254, Kip As Double = 4.4482216152605

    Public Sub New()
        UnitConversion.InitializeTables()
    End Sub

    ''' <summary>The 18 units the dialog shows.</summary>
    Private Shared Function ShownUnits(f As FrmUnits) As UnitsStructure
        Return New UnitsStructure With {.Coordinates = f.TxT_gdl.Text, .Acceleration = f.TxT_dposx.Text,
            .ElasticModulus = f.TxT_osp.Text, .Density = f.TxT_ninch.Text, .Area = f.TxT_disp.Text,
            .MomentOfInertia = f.TxT_ccls.Text, .SectionDims = f.TxT_lbw.Text, .Stiffness = f.TxT_h.Text,
            .RotationalStiffness = f.Txt_Dir_z.Text, .Force = f.Txt_Dir_x.Text, .Moment = f.TxT_b.Text,
            .DistributedLoad = f.TxT_l.Text, .Angle = f.TxT_t.Text, .Length1 = f.Txt_Dir_y.Text,
            .Volume = f.TxT_dposy_a1.Text, .Mass = f.TxT_dposy_a2.Text, .Displacement = f.TxT_tw.Text,
            .Rotation = f.Txt_Dir_y_stiff.Text}
    End Function

    <Fact>
    Public Sub PresetsFillTheEighteenUnits()
        CurrentModel = New ModelStructure With {.Units = ImperialUnits, .Decimals = DefaultDecimals}
        Using f As New FrmUnits()
            ' Load shows the model's units and checks their preset.
            f.Show()
            Assert.True(f.Radio_el_bottom_left.Checked)
            Assert.True(ShownUnits(f) = ImperialUnits)
            f.Radio_el_bottom_right.Checked = True
            Assert.True(ShownUnits(f) = MetricUnits)
            f.Radio_el_center.Checked = True
            Assert.True(ShownUnits(f) = BaseUnits)
            f.Radio_el_top_right.Checked = True
            Assert.True(ShownUnits(f) = EmptyUnits)
            f.Radio_el_bottom_left.Checked = True
            Assert.True(ShownUnits(f) = ImperialUnits)
        End Using
    End Sub

    <Fact>
    Public Sub ConvertsTheModelToTheImperialPreset()
        Dim m As New ModelStructure With {.Units = ImperialUnits, .Decimals = DefaultDecimals}
        CurrentModel = m
        m.AddNewMaterial("", 210, 7850)
        m.AddNewSection("", 28.5, 1943)
        m.AddNode(0, 0)
        m.AddNode(2, 0)
        m.AddElement(1, 1, 1, 2, False, False)
        m.SetNodalLoad(2, 0, -10, 30)
        m.ElementalLoad(0).fYi.GivenValue = -5
        Using f As New FrmUnits()
            f.Show()
            f.Radio_el_bottom_right.Checked = True
            GetType(FrmUnits).GetMethod("ConvertModelUnits", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {ShownUnits(f)})
        End Using
        ' 2 m, 10 kN, 30 kNm, 5 kN/m, 28.5 cm² and 1943 cm⁴ in ft, kip, kip·ft, kip/ft, in² and in⁴.
        Assert.Equal(2 / Ft, m.Node(1).X.GivenValue, 9)
        Assert.Equal(-10 / Kip, m.NodalLoad(1).FY.GivenValue, 9)
        Assert.Equal(30 / (Kip * Ft), m.NodalLoad(1).MZ.GivenValue, 9)
        Assert.Equal(-5 * Ft / Kip, m.ElementalLoad(0).fYi.GivenValue, 9)
        Assert.Equal(0.00285 / Inch ^ 2, m.Section(0).Area.GivenValue, 9)
        Assert.Equal(0.00001943 / Inch ^ 4, m.Section(0).I.GivenValue, 6)
    End Sub

    ''' <summary>
    ''' Apply in the dialog as the units label opens it (ShowDialog over the shown main window, the
    ''' example with no units): the dialog goes, the main window takes input again and the model keeps
    ''' its values in the chosen units. A timer plays the user; the main window's Load reports the test
    ''' runner's own file as no model, and the timer closes that message too.
    ''' </summary>
    <Fact>
    Public Sub ApplyLeavesTheMainWindowEnabled()
        Dim applied As Boolean
        Dim clock As New Timer With {.Interval = 100}
        AddHandler clock.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                       Dim units = TryCast(f, FrmUnits)
                                       If units Is Nothing Then
                                           f.DialogResult = DialogResult.OK
                                       ElseIf Not applied Then
                                           applied = True
                                           units.Radio_el_bottom_left.Checked = True
                                           units.BeginInvoke(New MethodInvoker(AddressOf units.btn_UnitApply.PerformClick))
                                       End If
                                   Next
                               End Sub
        clock.Start()
        Dim main As FrmMain = Global.PelsaNex.My.MyProject.Forms.FrmMain
        ' The program starts with an empty model.
        CurrentModel = New ModelStructure
        Try
            main.Show()
            MainWindowTests.MainWithExample()
            main.LblUnits.PerformClick()
            Assert.True(applied)
            Assert.True(main.Enabled)
            Assert.True(CurrentModel.Units = ImperialUnits)
            Assert.Equal(4.0, CurrentModel.Node(1).Y.GivenValue)
        Finally
            clock.Stop()
            main.Hide()
        End Try
    End Sub

End Class
