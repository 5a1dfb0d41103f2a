Imports System.Reflection

''' <summary>
''' The drawing of the main window: its mouse handlers, driven as the mouse drives them, add a node
''' and a bar with the node and element tools, and a click near a node selects it.
''' </summary>
Public Class CanvasTests

    ''' <summary>Raises a mouse event of the drawing, so every handler joined to it runs.</summary>
    Private Shared Sub Mouse(ByVal canvas As PictureBox, ByVal name As String, ByVal button As MouseButtons, ByVal x As Integer, ByVal y As Integer)
        GetType(Control).GetMethod("On" & name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(canvas, New Object() {New MouseEventArgs(button, 1, x, y, 0)})
    End Sub

    ''' <summary>The pointer comes to x, y and the left button goes down and up there.</summary>
    Private Shared Sub Click(ByVal canvas As PictureBox, ByVal x As Integer, ByVal y As Integer)
        Mouse(canvas, "MouseMove", MouseButtons.None, x, y)
        Mouse(canvas, "MouseDown", MouseButtons.Left, x, y)
        Mouse(canvas, "MouseUp", MouseButtons.Left, x, y)
    End Sub

    <Fact>
    Public Sub ToolsAddANodeAndABarAndAClickNearANodeSelectsIt()
        Dim settings = AppSettings.Current2
        Dim snap As Boolean = settings.DrawGeneral_SnapModeOption, snapSize As String = settings.DrawGeneral_SnapSize
        UnitConversion.InitializeTables()
        CurrentModel = New ModelStructure
        CurrentModel.Reset()
        CurrentModel.AddNewMaterial("", 210, 7850)
        CurrentModel.AddNewSection("", 28.5, 1943)
        Try
            settings.DrawGeneral_SnapModeOption = True
            settings.DrawGeneral_SnapSize = "0.5"
            Dim main As FrmMain = PelsaNex.My.MyProject.Forms.FrmMain
            main.ClientSize = New Size(1000, 650)
            Dim canvas As PictureBox = main.PbxDrawing
            Dim h As Integer = canvas.Height
            ' 50 pixels a unit, model origin at the bottom left corner of the drawing.
            AppState.ResultKind = AppState.ResultKind2.Model
            AppState.Scale.View.Scale = 50
            AppState.Scale.View.OffsetX = 0
            AppState.Scale.View.OffsetY = 0

            ' The node tool: a click near (2, 2) adds a node on the snap grid there.
            AppState.SelectionMode = AppState.DrawMode.AddingNode
            Click(canvas, 102, h - 98)
            Assert.Equal(1L, CurrentModel.NodeCount())
            Assert.Equal(2.0, CurrentModel.Node(0).X.GivenValue)
            Assert.Equal(2.0, CurrentModel.Node(0).Y.GivenValue)

            ' The element tool: a drag from that node to near (4, 3.5) adds the end node and the bar.
            AppState.SelectionMode = AppState.DrawMode.AddingElement
            Mouse(canvas, "MouseMove", MouseButtons.None, 101, h - 101)
            Mouse(canvas, "MouseDown", MouseButtons.Left, 101, h - 101)
            Mouse(canvas, "MouseMove", MouseButtons.Left, 150, h - 140)
            Mouse(canvas, "MouseMove", MouseButtons.Left, 199, h - 176)
            Mouse(canvas, "MouseUp", MouseButtons.Left, 199, h - 176)
            Assert.Equal(2L, CurrentModel.NodeCount())
            Assert.Equal(1L, CurrentModel.NumELEMENTS)
            Assert.Equal(1L, CurrentModel.Element(0).NodeI)
            Assert.Equal(2L, CurrentModel.Element(0).NodeJ)
            Assert.Equal(4.0, CurrentModel.Node(1).X.GivenValue)
            Assert.Equal(3.5, CurrentModel.Node(1).Y.GivenValue)

            ' Selecting: a click 4 pixels off node 2 selects it and the info panel describes it.
            AppState.SelectionMode = AppState.DrawMode.Selecting
            Click(canvas, 203, h - 172)
            Assert.Equal(2, AppState.SelectedNode)
            Assert.Equal(ResourceStrings.Lookup(-418967310) & FormatNodeLabel(2), main.LblInfoTitle.Text)
        Finally
            settings.DrawGeneral_SnapModeOption = snap
            settings.DrawGeneral_SnapSize = snapSize
            AppState.SelectionMode = AppState.DrawMode.None
        End Try
    End Sub

    ''' <summary>
    ''' A canvas edit is a step of the undo history: the main window's Undo button takes it back, Ctrl+Y
    ''' brings it again, and the two buttons follow the history. Undo drops a move waiting for its
    ''' press; the start node of a bar is a step of its own.
    ''' </summary>
    <Fact>
    Public Sub UndoAndRedoStepThroughACanvasEdit()
        UnitConversion.InitializeTables()
        Dim main = MainWindowTests.MainWithExample()
        Dim canvas As PictureBox = main.PbxDrawing
        Assert.False(main.BtnUndo.Enabled)
        Assert.False(main.BtnRedo.Enabled)
        Dim sx = Function(x As Double) CInt(GraphDrawing.ToAxisLong(x, AppState.Scale.View))
        Dim sy = Function(y As Double) CInt(GraphDrawing.ToAxisLongWithOffset(y, AppState.Scale.View, canvas.Height))
        Try
            ' The node tool adds node 5 at (4, 3).
            AppState.SelectionMode = AppState.DrawMode.AddingNode
            Click(canvas, sx(4), sy(3))
            Assert.Equal(5L, CurrentModel.NodeCount())
            Assert.True(main.BtnUndo.Enabled)
            Assert.False(main.BtnRedo.Enabled)

            ' Move of node 3, picked in the drawing menu, waits for its press; Undo comes first.
            AppState.SelectionMode = AppState.DrawMode.Selecting
            Mouse(canvas, "MouseMove", MouseButtons.None, sx(6), sy(4))
            Mouse(canvas, "MouseDown", MouseButtons.Right, sx(6), sy(4))
            main.NodeMove.PerformClick()
            main.BtnUndo.PerformClick()
            Click(canvas, sx(2), sy(1))
            Assert.Equal(6.0, CurrentModel.Node(2).X.GivenValue)
            Assert.Equal(4L, CurrentModel.NodeCount())
            Assert.False(main.BtnUndo.Enabled)
            Assert.True(main.BtnRedo.Enabled)

            ' Ctrl+Y raises the window's KeyDown.
            GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(main, New Object() {New KeyEventArgs(Keys.Control Or Keys.Y)})
            Assert.Equal(5L, CurrentModel.NodeCount())
            Assert.Equal(3.0, CurrentModel.Node(4).Y.GivenValue)
            Assert.True(main.BtnUndo.Enabled)
            Assert.False(main.BtnRedo.Enabled)

            ' One press of the element tool on empty canvas, no bar: Undo takes away only its node.
            AppState.SelectionMode = AppState.DrawMode.AddingElement
            Click(canvas, sx(2), sy(1))
            Assert.Equal(6L, CurrentModel.NodeCount())
            main.BtnUndo.PerformClick()
            Assert.Equal(5L, CurrentModel.NodeCount())
        Finally
            AppState.SelectionMode = AppState.DrawMode.None
        End Try
    End Sub

End Class
