Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' The elements form on a small model, driven through its own handlers: add an element, subdivide
''' it and delete one, with the form's undo button bringing the model back.
''' </summary>
Public Class ElementsFormTests

    Private Shared Sub Handler(form As FrmElements, name As String)
        GetType(FrmElements).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, New Object() {form, EventArgs.Empty})
    End Sub

    ''' <summary>Answers OK to the next modal dialog (the confirmation before a delete).</summary>
    Private Shared Sub AcceptNextDialog()
        Dim clock As New Timer With {.Interval = 100}
        AddHandler clock.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                       clock.Stop()
                                       f.DialogResult = DialogResult.OK
                                   Next
                               End Sub
        clock.Start()
    End Sub

    ''' <summary>Nodes (0,0), (4,0), (4,3); one material and one section; element 1 from node 1 to node 2.</summary>
    Private Shared Function SmallModel() As ModelStructure
        Dim m As New ModelStructure With {.Units = BaseUnits, .Decimals = StandardDecimals, .DefaultMaterial = 1, .DefaultSection = 1,
                                          .NumMATERIALS = 1, .NumSECTIONS = 1, .NumELEMENTS = 1}
        ReDim m.Node(2), m.Constraint(2), m.Spring(2), m.NodalLoad(2), m.Material(0), m.Section(0), m.Element(0), m.ElementalLoad(0)
        m.Node(1).X.GivenValue = 4
        m.Node(2).X.GivenValue = 4
        m.Node(2).Y.GivenValue = 3
        m.SetNodeCount(3)
        m.Material(0).Name = "steel"
        m.Material(0).E.GivenValue = 200000000000.0
        m.Material(0).d.GivenValue = 7850
        m.Section(0).Name = "box"
        m.Section(0).Area.GivenValue = 0.01
        m.Section(0).I.GivenValue = 0.0001
        m.Element(0).NodeI = 1
        m.Element(0).NodeJ = 2
        m.Element(0).Material = 1
        m.Element(0).Section = 1
        Return m
    End Function

    <Fact>
    Public Sub AddSubdivideDeleteAndUndo()
        UnitConversion.InitializeTables()
        CurrentModel = SmallModel()
        AppState.History = {}
        AppState.HistoryIndex = -1
        AnalysisController.CaptureModelAction()
        Dim form As New FrmElements()
        form.Show()
        Try
            Dim grid = form.GridElements
            Assert.Equal(1, grid.Rows.Count)

            ' Add element 2 from node 2 to node 3.
            form.TxtXi.Text = "2"
            form.TxtYi.Text = "3"
            Handler(form, "OnAddElementClick")
            Assert.Equal(2L, CurrentModel.NumELEMENTS)
            Assert.Equal(3L, CurrentModel.Element(1).NodeJ)
            Assert.Equal(2, grid.Rows.Count)

            ' Subdivide element 2 into two parts: one node and one element more; undo takes them back.
            grid.ClearSelection()
            grid.Rows(1).Cells(2).Selected = True
            form.TxtLengthElement.Value = 2
            Handler(form, "OnDuplicateElements")
            Assert.Equal(3L, CurrentModel.NumELEMENTS)
            Assert.Equal(4L, CurrentModel.NodeCount())
            Assert.Equal(3, grid.Rows.Count)
            Handler(form, "OnUndoClick")
            Assert.Equal(2L, CurrentModel.NumELEMENTS)
            Assert.Equal(3L, CurrentModel.NodeCount())
            Assert.Equal(2, grid.Rows.Count)

            ' Delete element 1, confirming: element 2 becomes element 1. Undo restores both.
            grid.ClearSelection()
            grid.Rows(0).Cells(2).Selected = True
            AcceptNextDialog()
            Handler(form, "OnDeleteButtonClick")
            Assert.Equal(1L, CurrentModel.NumELEMENTS)
            Assert.Equal(2L, CurrentModel.Element(0).NodeI)
            Handler(form, "OnUndoClick")
            Assert.Equal(2L, CurrentModel.NumELEMENTS)
            Assert.Equal(1L, CurrentModel.Element(0).NodeI)
            Assert.Equal(2, grid.Rows.Count)
        Finally
            form.Dispose()
        End Try
    End Sub

End Class
