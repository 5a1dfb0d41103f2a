''' <summary>
''' The dialogs of src/Dialogs: each OK path changes CurrentModel as its caller expects. The tests
''' call the dialogs' own apply methods (the OK buttons call them too, then redraw the main window).
''' </summary>
Public Class DialogTests

    ''' <summary>Two nodes joined by one element, with no supports, springs or loads.</summary>
    Private Shared Sub MakeTwoNodeModel()
        ' The tables are filled before anything else, since the model's units and the dialogs'
        ' number handling rely on them.
        UnitConversion.InitializeTables()
        CurrentModel = New ModelStructure
        CurrentModel.Reset()
        ' Dialogs show and write values in these units, which the tests read back unchanged: node
        ' 2's stored x of 3 shows as "3".
        CurrentModel.Units = BaseUnits
        CurrentModel.SetNodeCount(2)
        ' An upper bound of 1 gives two entries per array. Index 0 holds node 1 and index 1 holds
        ' node 2, because node numbers start at 1 and the arrays at 0.
        ReDim CurrentModel.Node(1), CurrentModel.Constraint(1), CurrentModel.Spring(1), CurrentModel.NodalLoad(1)
        CurrentModel.Node(1).X.GivenValue = 3
        CurrentModel.NumELEMENTS = 1
        ' The one element sits at index 0, numbered 1, and joins nodes 1 and 2.
        ReDim CurrentModel.Element(0), CurrentModel.ElementalLoad(0)
        CurrentModel.Element(0).NodeI = 1
        CurrentModel.Element(0).NodeJ = 2
        ' Analyzed starts True so each test can see a successful apply clear it and a rejected
        ' apply leave it set.
        CurrentModel.Analyzed = True
    End Sub

    <Fact>
    Public Sub NodeDialogWritesCoordinatesSupportsSpringsAndLoad()
        MakeTwoNodeModel()
        Using f As New FrmNodeProperties
            ' Node number 2 fills the fields from array index 1.
            f.LoadNode(2)
            Assert.Equal("3", f.TxtX.Text)
            f.TxtX.Text = "4.5"
            f.TxtY.Text = "-1"
            f.ChkDX.Checked = True
            f.ChkRZ.Checked = True
            f.TxtKY.Text = "100"
            f.TxtFY.Text = "-10"
            f.TxtMZ.Text = "2.5"
            ' True means every field parsed and the values were written to CurrentModel.
            Assert.True(f.ApplyChanges())
        End Using
        Assert.Equal(4.5, CurrentModel.Node(1).X.GivenValue)
        Assert.Equal(-1.0, CurrentModel.Node(1).Y.GivenValue)
        Assert.True(CurrentModel.Constraint(1).DXCon)
        ' Y was left unchecked, so the support takes only the two boxes that were ticked.
        Assert.False(CurrentModel.Constraint(1).DYCon)
        Assert.True(CurrentModel.Constraint(1).RZCon)
        Assert.Equal(100.0, CurrentModel.Spring(1).KYStif.GivenValue)
        Assert.Equal(-10.0, CurrentModel.NodalLoad(1).FY.GivenValue)
        Assert.Equal(2.5, CurrentModel.NodalLoad(1).MZ.GivenValue)
        ' Any written change marks the model as not analysed.
        Assert.False(CurrentModel.Analyzed)
        ' Node 1 is left as it was.
        Assert.Equal(0.0, CurrentModel.Node(0).X.GivenValue)
        ' The argument is a node number: index 1 now holds a support for node 2, yet node 1
        ' reports none.
        Assert.False(CurrentModel.IsNodeConstrained(1))
    End Sub

    <Fact>
    Public Sub NodeDialogWritesNothingWhenAFieldIsNoNumber()
        MakeTwoNodeModel()
        Using f As New FrmNodeProperties
            f.LoadNode(1)
            f.TxtX.Text = "7"
            f.TxtFX.Text = "abc"
            ' One field that is not a number makes the whole apply fail.
            Assert.False(f.ApplyChanges())
        End Using
        ' The "7" typed for X was not written either, so no field is stored unless all of them
        ' parse.
        Assert.Equal(0.0, CurrentModel.Node(0).X.GivenValue)
        Assert.True(CurrentModel.Analyzed)
    End Sub

    <Fact>
    Public Sub NodeDialogStartsAtTheSelectedNode()
        MakeTwoNodeModel()
        AppState.SelectedNode = 2
        Using f As New FrmNodeProperties
            ' Showing the form picks up AppState.SelectedNode as the node to edit.
            f.Show()
            Assert.Equal(2, f.NodeNumber)
            Assert.Equal("3", f.TxtX.Text)
            f.Hide()
            ' The next showing takes AppState.SelectedNode again.
            Assert.Equal(0, f.NodeNumber)
        End Using
    End Sub

    <Fact>
    Public Sub NodeDialogActsOnATypedNodeNumberAfterApply()
        ' The example model has four nodes; node 3 and node 4 both lie at x 6.
        MainWindowTests.MainWithExample()
        AppState.SelectedNode = 1
        Using f As New FrmNodeProperties
            f.Show()
            ' A number past the last node, typed after another one, ends as the last node, and the fields follow it.
            f.NudNode.Text = "2"
            ' A number above the node count is cut back to the last node, 4.
            f.NudNode.Text = "12"
            Assert.Equal("4", f.NudNode.Text)
            Assert.Equal("6", f.TxtX.Text)
            ' Numbers typed into the box: node 2 gets a load, Apply; node 3 shows its own values and gets a spring, OK.
            f.NudNode.Text = "2"
            f.TxtFY.Text = "-5"
            ' Apply writes node 2's load and keeps the dialog open on that node.
            f.BtnApply.PerformClick()
            f.NudNode.Text = "3"
            ' Moving to node 3 reloads every field from that node, so node 2's -5 does not carry
            ' over.
            Assert.Equal("6", f.TxtX.Text)
            Assert.Equal("0", f.TxtFX.Text)
            f.TxtKX.Text = "5000"
            ' OK writes node 3's spring before the dialog closes.
            f.BtnOk.PerformClick()
        End Using
        ' Node 2's existing FX of 10 survives, since Apply stored FY alongside it.
        Assert.Equal(10.0, CurrentModel.NodalLoad(1).FX.GivenValue)
        Assert.Equal(-5.0, CurrentModel.NodalLoad(1).FY.GivenValue)
        ' The spring reached only node 3 (index 2) and none leaked to node 2.
        Assert.Equal(0.0, CurrentModel.Spring(1).KXStif.GivenValue)
        Assert.Equal(5000.0, CurrentModel.Spring(2).KXStif.GivenValue)
        Assert.Equal(0.0, CurrentModel.NodalLoad(2).FX.GivenValue)
        Assert.Equal(6.0, CurrentModel.Node(2).X.GivenValue)
    End Sub

    <Fact>
    Public Sub ElementLoadDialogWritesTheDistributedLoad()
        MakeTwoNodeModel()
        AppState.SelectedElement = 1
        Using f As New FrmElementalLoad
            f.Show()
            ' Showing the form picks up AppState.SelectedElement.
            Assert.Equal(1, f.ElementNumber)
            f.TxtXi.Text = "1"
            f.TxtXj.Text = "2"
            f.TxtYi.Text = "-5"
            ' An empty box is read as zero, as the check of fYj below shows.
            f.TxtYj.Text = ""
            Assert.True(f.ApplyChanges())
            f.Hide()
        End Using
        Assert.Equal(1.0, CurrentModel.ElementalLoad(0).fXi.GivenValue)
        Assert.Equal(2.0, CurrentModel.ElementalLoad(0).fXj.GivenValue)
        Assert.Equal(-5.0, CurrentModel.ElementalLoad(0).fYi.GivenValue)
        Assert.Equal(0.0, CurrentModel.ElementalLoad(0).fYj.GivenValue)
        Assert.False(CurrentModel.Analyzed)
    End Sub

    <Fact>
    Public Sub HingeDialogAddsAndDeletesHinges()
        MakeTwoNodeModel()
        CurrentModel.Element(0).HingeI = True
        Using f As New FrmDeleteHingeEnd
            ' The check boxes start from the element's current hinges, so HingeI shows as set.
            f.LoadElement(1)
            Assert.True(f.ChkHingeI.Checked)
            f.ChkHingeI.Checked = False
            f.ChkHingeJ.Checked = True
            ' Clearing a box removes that end's hinge and ticking one adds it, in a single apply.
            f.ApplyChanges()
        End Using
        Assert.False(CurrentModel.Element(0).HingeI)
        Assert.True(CurrentModel.Element(0).HingeJ)
        Assert.False(CurrentModel.Analyzed)
    End Sub

    <Fact>
    Public Sub MaterialsEditorAddsAndChangesMaterials()
        MakeTwoNodeModel()
        Using f As New FrmAddMaterialProperty
            ' The list is filled first so that the added material can be listed and selected.
            f.FillList()
            f.TxtName.Text = "Steel"
            f.TxtE.Text = "210"
            f.TxtDensity.Text = "7850"
            Assert.True(f.AddMaterial())
            Assert.Equal(1L, CurrentModel.NumMATERIALS)
            ' The new material becomes the selected entry, which is the one UpdateMaterial
            ' changes.
            Assert.Equal(0, f.LstMaterials.SelectedIndex)
            f.TxtE.Text = "200"
            ' Only E was changed; the name and density keep their added values.
            Assert.True(f.UpdateMaterial())
        End Using
        Assert.Equal("Steel", CurrentModel.Material(0).Name)
        Assert.Equal(200.0, CurrentModel.Material(0).E.GivenValue)
        Assert.Equal(7850.0, CurrentModel.Material(0).d.GivenValue)
    End Sub

    <Fact>
    Public Sub SectionsEditorAddsAndChangesSections()
        MakeTwoNodeModel()
        Using f As New FrmSectionsEditor
            f.FillList()
            f.TxtName.Text = "IPE"
            f.txt_A.Text = "28.5"
            f.txt_I.Text = "1943"
            ' The section is added at index 0, which UpdateSection then rewrites.
            Assert.True(f.AddSection())
            Assert.Equal(1L, CurrentModel.NumSECTIONS)
            f.txt_I.Text = "2000"
            Assert.True(f.UpdateSection())
        End Using
        Assert.Equal("IPE", CurrentModel.Section(0).Name)
        Assert.Equal(28.5, CurrentModel.Section(0).Area.GivenValue)
        Assert.Equal(2000.0, CurrentModel.Section(0).I.GivenValue)
        ' Changing a section clears the analysis, just as node and load edits do.
        Assert.False(CurrentModel.Analyzed)
    End Sub

    <Fact>
    Public Sub RegistrationStoresTheName()
        Dim before As String = AppSettings.Current2.Registration_RegistrationName
        Try
            Using f As New UserRegistration
                f.TxtName.Text = " Ann Example "
                ' The name is stored with its leading and trailing spaces trimmed.
                f.ApplyChanges()
            End Using
            Assert.Equal("Ann Example", AppSettings.Current2.Registration_RegistrationName)
        Finally
            ' The setting is shared across tests, so the old name is put back even when an
            ' assertion fails.
            AppSettings.Current2.Registration_RegistrationName = before
        End Try
    End Sub

    <Fact>
    Public Sub MessageDialogButtonsGiveYesOkCancel()
        Using f As New MessageDialog("Title", "Text", "Notes", "Download", "Cancel", True)
            Assert.Equal("Title", f.Text)
            Assert.Equal(System.Windows.Forms.DialogResult.Yes, f.BtnYes.DialogResult)
            Assert.Equal(System.Windows.Forms.DialogResult.OK, f.BtnOk.DialogResult)
            Assert.Equal(System.Windows.Forms.DialogResult.Cancel, f.BtnCancel.DialogResult)
            ' The fourth constructor argument becomes the caption of the OK button.
            Assert.Equal("Download", f.BtnOk.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ReportViewerShowsTheFetchedText()
        Dim path As String = System.IO.Path.GetTempFileName()
        ' The file holds a bare line feed, LF.
        System.IO.File.WriteAllText(path, "first" & vbLf & "second")
        Try
            Using f As New ReportViewer(New Uri(path).AbsoluteUri, "Notes")
                f.Show()
                ' The viewer shows the line break as CR LF for the text box.
                Assert.Equal("first" & vbCrLf & "second", f.TxtReport.Text)
                Assert.Equal("Notes", f.Text)
            End Using
        Finally
            System.IO.File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub ColorBarShowsTheSettingColours()
        Dim before As System.Drawing.Color = AppSettings.Current2.ColorsNVM_AxialForce
        AppSettings.Current2.ColorsNVM_AxialForce = System.Drawing.Color.Red
        Try
            Using f As New FrmColorBar
                f.Show()
                Assert.Equal(System.Drawing.Color.Red.ToArgb(), f.Swatches(0).BackColor.ToArgb())
            End Using
        Finally
            ' The colour setting is restored even when an assertion fails.
            AppSettings.Current2.ColorsNVM_AxialForce = before
        End Try
    End Sub

End Class
