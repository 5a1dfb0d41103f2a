Imports System.IO

''' <summary>
''' The import of materials and sections (frmImportMatSec) from a model file in the v2 layout, written
''' here into a temporary folder: with the overwrite boxes checked a file entry equal to an existing
''' one (name and values) is skipped, with them unchecked every file entry is appended. The import
''' leaves the saved state and the file path of the user's model alone. Then the section calculator:
''' a 0.2 x 0.4 rectangle fills the sections editor's area and moment of inertia.
''' The OK button asks for the file with Mono's open-file dialog and reports with a message box; a
''' timer answers both, as a user would (file name typed, Open pressed, message box closed).
''' </summary>
Public Class ImportTests

    ''' <summary>Materials Steel (as in the user's model) and Concrete; sections HEA 200 (as in the user's model) and Rect 20x40.</summary>
    Private Shared Function WriteModelFile() As String
        Dim lines() As String = {ResourceStrings.Lookup(-418953865), "model file", ResourceStrings.Lookup(-418953904), "library", "2.0",
            "", "Acceleration", "0", "0",
            "", "Materials", "2", "Steel", "Concrete", "1|7.85|210000000", "2|2.5|30000000",
            "", "Sections", "2", "HEA 200", "Rect 20x40", "1|0.00538|0.0000369", "2|0.08|0.0010667",
            "", "Nodes", "0", "", "Supports", "0", "", "Springs", "0", "", "Elements", "0",
            "", "Nodal loads", "0", "", "Element loads", "0", "", "View", "1", "0", "0", "0", "0", "0", "0", "0"}
        Dim folder As String = Path.Combine(Path.GetTempPath(), "PelsaNexImport-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, "library.txt")
        System.IO.File.WriteAllText(file, String.Join(vbCrLf, lines).Replace("|", ResourceStrings.Lookup(-418954756)) & vbCrLf)
        Return file
    End Function

    ''' <summary>The user's model: materials Steel and Timber, section HEA 200; saved as user.txt, then edited.</summary>
    Private Shared Sub MakeUserModel()
        UnitConversion.InitializeTables()
        CurrentModel = New ModelStructure
        CurrentModel.Reset()
        CurrentModel.AddNewMaterial("Steel", 210000000, 7.85)
        CurrentModel.AddNewMaterial("Timber", 11000000, 0.5)
        CurrentModel.AddNewSection("HEA 200", 0.00538, 0.0000369)
        AppState.CurrentFilePath = "user.txt"
        ModelFileIO.CaptureModelState()
        CurrentModel.AccelerationY.GivenValue = -9.81
        Assert.True(ModelFileIO.HasModelChanged())
    End Sub

    Private Shared Iterator Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        For Each c As Control In parent.Controls
            Yield c
            For Each k As Control In AllControls(c)
                Yield k
            Next
        Next
    End Function

    ''' <summary>Runs the import with the overwrite boxes as given, answering the dialogs it opens.</summary>
    Private Shared Sub Import(ByVal file As String, ByVal overwrite As Boolean)
        Dim clock As New Timer With {.Interval = 100}
        AddHandler clock.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                       Dim nameBox As ComboBox = AllControls(f).OfType(Of ComboBox).FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                       If nameBox IsNot Nothing Then
                                           nameBox.Text = file
                                           AllControls(f).OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                                       Else
                                           f.DialogResult = DialogResult.OK
                                       End If
                                   Next
                               End Sub
        Dim dialog As New frmImportMatSec
        dialog.Show()
        dialog.chkMaterials.Checked = True
        dialog.chkSections.Checked = True
        dialog.chkMaterialOverwrite.Checked = overwrite
        dialog.chkSectionsOverwrite.Checked = overwrite
        clock.Start()
        Try
            dialog.OkButton.PerformClick()
        Finally
            clock.Stop()
        End Try
        Assert.True(dialog.IsDisposed)
    End Sub

    ''' <summary>The import changed the model but left the saved state and file path of the user's model alone.</summary>
    Private Shared Sub AssertStillUnsaved()
        Assert.True(ModelFileIO.HasModelChanged())
        Assert.Equal(2L, AppState.SavedModel.NumMATERIALS)
        Assert.Equal(1L, AppState.SavedModel.NumSECTIONS)
        Assert.Equal(0.0, AppState.SavedModel.AccelerationY.GivenValue)
        Assert.Equal("user.txt", AppState.CurrentFilePath)
    End Sub

    <Fact>
    Public Sub ImportWithOverwriteSkipsEqualEntries()
        Dim file As String = WriteModelFile()
        Try
            MakeUserModel()
            Import(file, True)
            Assert.Equal({"Steel", "Timber", "Concrete"}, CurrentModel.Material.Select(Function(m) m.Name).ToArray())
            Assert.Equal(3L, CurrentModel.NumMATERIALS)
            Assert.Equal(30000000.0, CurrentModel.Material(2).E.GivenValue)
            Assert.Equal(2.5, CurrentModel.Material(2).d.GivenValue)
            Assert.Equal({"HEA 200", "Rect 20x40"}, CurrentModel.Section.Select(Function(s) s.Name).ToArray())
            Assert.Equal(2L, CurrentModel.NumSECTIONS)
            Assert.Equal(0.08, CurrentModel.Section(1).Area.GivenValue)
            Assert.Equal(0.0010667, CurrentModel.Section(1).I.GivenValue)
            ' The user's own entries and edit are kept.
            Assert.Equal(11000000.0, CurrentModel.Material(1).E.GivenValue)
            Assert.Equal(-9.81, CurrentModel.AccelerationY.GivenValue)
            AssertStillUnsaved()
        Finally
            Directory.Delete(Path.GetDirectoryName(file), True)
        End Try
    End Sub

    <Fact>
    Public Sub ImportWithoutOverwriteAppendsEveryEntry()
        Dim file As String = WriteModelFile()
        Try
            MakeUserModel()
            Import(file, False)
            Assert.Equal({"Steel", "Timber", "Steel", "Concrete"}, CurrentModel.Material.Select(Function(m) m.Name).ToArray())
            Assert.Equal(4L, CurrentModel.NumMATERIALS)
            Assert.Equal(210000000.0, CurrentModel.Material(2).E.GivenValue)
            Assert.Equal(7.85, CurrentModel.Material(2).d.GivenValue)
            Assert.Equal({"HEA 200", "HEA 200", "Rect 20x40"}, CurrentModel.Section.Select(Function(s) s.Name).ToArray())
            Assert.Equal(3L, CurrentModel.NumSECTIONS)
            Assert.Equal(0.00538, CurrentModel.Section(1).Area.GivenValue)
            Assert.Equal(0.0010667, CurrentModel.Section(2).I.GivenValue)
            AssertStillUnsaved()
        Finally
            Directory.Delete(Path.GetDirectoryName(file), True)
        End Try
    End Sub

    <Fact>
    Public Sub ImportIntoANewModelEnablesTheMainWindowTools()
        Dim file As String = WriteModelFile()
        Try
            UnitConversion.InitializeTables()
            CurrentModel = New ModelStructure
            CurrentModel.Reset()
            Dim main As FrmMain = Global.PelsaNex.My.MyProject.Forms.FrmMain
            main.SetToolStripItems()
            Assert.False(main.cmdAddMembers.Enabled)
            Import(file, True)
            ' The Element tool and Elements... are enabled at once, with material 1 and section 1 as defaults.
            Assert.True(main.cmdAddMembers.Enabled)
            Assert.True(main.cmdAddNodes.Enabled)
            Assert.Equal(1L, CurrentModel.DefaultMaterial)
            Assert.Equal(1L, CurrentModel.DefaultSection)
        Finally
            Directory.Delete(Path.GetDirectoryName(file), True)
        End Try
    End Sub

    <Fact>
    Public Sub CalculatorRectangleFillsTheSectionsEditor()
        Dim editor As FrmSectionsEditor = Global.PelsaNex.My.MyProject.Forms.FrmSectionsEditor
        editor.txt_A.Text = String.Empty
        editor.txt_I.Text = String.Empty
        Dim calculator As New frmSectionPropertiesCalculator
        calculator.Show()
        calculator.NComboBox2.SelectedIndex = 2 ' the solid rectangle: d1 and d2
        calculator.NTextBox1.Text = "0.2"
        calculator.NTextBox2.Text = "0.4"
        calculator.txtNP4.PerformClick()
        Assert.True(calculator.IsDisposed)
        Assert.Equal(0.08, Double.Parse(editor.txt_A.Text), 10)
        Assert.Equal(0.0010667, Double.Parse(editor.txt_I.Text), 7)
    End Sub

End Class
