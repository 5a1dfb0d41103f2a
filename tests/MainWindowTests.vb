Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' The main window's commands on the example portal frame (4 nodes, 3 elements, 10 across at the
''' top of the left column). The window is the program's own instance (My.Forms.FrmMain), not shown:
''' its Load would open the runner's command-line arguments as a model. The model file is handed to
''' it the way a dropped file is, which loads it as Load does a file given on the command line
''' (LoadModel, PrepareForNewFileOpenFile) and fits it to the drawing.
''' </summary>
Public Class MainWindowTests

    Private Shared ReadOnly ExamplePath As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(New Uri(GetType(MainWindowTests).Assembly.CodeBase).LocalPath), "..", "..", "..", "..", "examples", "portal-frame.txt"))

    Public Sub New()
        UnitConversion.InitializeTables()
    End Sub

    ''' <summary>The main window with the example loaded into an empty model (so no save question is asked).</summary>
    Friend Shared Function MainWithExample() As FrmMain
        Assert.True(File.Exists(ExamplePath), ExamplePath)
        CurrentModel = New ModelStructure
        CurrentModel.Reset()
        Dim main As FrmMain = Global.PelsaNex.My.MyProject.Forms.FrmMain
        main.LoadDefaultPictureScaleSettings()
        Dim drop As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {ExamplePath}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
        GetType(FrmMain).GetMethod("OnFileDragDrop", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(main, New Object() {main, drop})
        Return main
    End Function

    ''' <summary>Pixels (every second one each way) within a small distance of the colour.</summary>
    Private Shared Function CountNear(picture As Bitmap, colour As Color) As Integer
        Dim count As Integer
        For x = 0 To picture.Width - 1 Step 2
            For y = 0 To picture.Height - 1 Step 2
                Dim p = picture.GetPixel(x, y)
                If Math.Abs(CInt(p.R) - colour.R) + Math.Abs(CInt(p.G) - colour.G) + Math.Abs(CInt(p.B) - colour.B) < 60 Then count += 1
            Next
        Next
        Return count
    End Function

    <Fact>
    Public Sub LoadsAModelFileGivenToItAndDrawsItFitted()
        Dim main = MainWithExample()
        Assert.Equal(4, CInt(CurrentModel.NodeCount()))
        Assert.Equal(3, CInt(CurrentModel.NumELEMENTS))
        Assert.Equal(ExamplePath, AppState.CurrentFilePath)
        Assert.False(ModelFileIO.HasModelChanged())
        ' Every node is well inside the drawing (the view is fitted to the model), and the beam (nodes 2 to 3, at Y 4) is drawn in the elements' colour.
        For i = 0 To 3
            Dim x = GraphDrawing.ToAxisLong(CurrentModel.Node(i).X.GivenValue, AppState.Scale.View)
            Dim y = GraphDrawing.ToAxisLongWithOffset(CurrentModel.Node(i).Y.GivenValue, AppState.Scale.View, main.PbxDrawing.Height)
            Assert.InRange(x, 10, main.PbxDrawing.Width - 10)
            Assert.InRange(y, 10, main.PbxDrawing.Height - 10)
        Next
        Dim picture = AppState.Canvas
        Assert.NotEqual(0, CountNear(picture, AppSettings.Current2.ColorsModel_Elements))
        Dim beamY = CInt(GraphDrawing.ToAxisLongWithOffset(4, AppState.Scale.View, main.PbxDrawing.Height))
        Dim dark = Enumerable.Range(beamY - 1, 3).Select(Function(y) picture.GetPixel(CInt(GraphDrawing.ToAxisLong(2, AppState.Scale.View)), y)).Min(Function(p) p.GetBrightness())
        Assert.True(dark < 0.4, "beam not drawn")
    End Sub

    <Fact>
    Public Sub SaveWritesTheModel()
        MainWithExample()
        Dim target = Path.Combine(Path.GetTempPath(), "pelsanex-main-window-test.txt")
        Try
            Assert.True(ModelFileIO.SaveModel(target))
            Assert.Equal(target, AppState.CurrentFilePath)
            Assert.False(ModelFileIO.HasModelChanged())
            ' Rows are "number, separator, values". The header and format version are hidden strings,
            ' so LoadModel refuses this file: a round trip cannot be tested, only what is written.
            Dim s = ResourceStrings.Lookup(-418954756)
            Dim lines = File.ReadAllLines(target)
            For Each row In {"Steel", "HEA 200", "1" & s & "0" & s & "0", "2" & s & "0" & s & "4", "3" & s & "6" & s & "4", "4" & s & "6" & s & "0"}
                Assert.Contains(row, lines)
            Next
            Assert.Contains(lines, Function(l) l.StartsWith("2" & s & "1" & s & "1" & s & "2" & s & "3"))
            Assert.Contains(lines, Function(l) l.StartsWith("2" & s & "10" & s & "0"))
        Finally
            File.Delete(target)
        End Try
    End Sub

    <Fact>
    Public Sub AnalyseCommandAnalysesAndReactionsBalanceTheLoad()
        Dim main = MainWithExample()
        Assert.False(main.cmdLoadCombinationsAnalysisSummary.Enabled)
        main.MnuResultsAnalyse.PerformClick()
        Assert.True(CurrentModel.Analyzed)
        Assert.True(main.cmdLoadCombinationsAnalysisSummary.Enabled)
        Assert.True(main.MnuResultsTable.Enabled)
        ' The supports (nodes 1 and 4) take the 10 across and nothing upwards.
        Dim load = CurrentModel.NodalLoad(1).FX.ValueInUnits(QuantityKind.Force, CurrentModel.Units)
        Dim r = CurrentModel.RESULTSConstraintSpringReactionsMAT
        Assert.Equal(-load, r.Item(0, 0) + r.Item(3, 0), 6)
        Assert.Equal(0, r.Item(0, 1) + r.Item(3, 1), 6)
        For Each total In CurrentModel.TotalNodalLoads()
            Assert.Equal(0, total, 6)
        Next
    End Sub

    <Fact>
    Public Sub MomentViewDiffersFromTheModelView()
        Dim main = MainWithExample()
        main.MnuResultsAnalyse.PerformClick()
        main.BtnViewModel.PerformClick()
        Dim modelView = CountNear(AppState.Canvas, AppSettings.Current2.ColorsNVM_BendingMoment)
        Dim previousCanvas = AppState.Canvas
        main.cmdLoadCombinationsAnalysisSummary.PerformClick()
        ' A redraw releases the bitmap it replaces.
        Assert.Throws(Of ArgumentException)(Function() previousCanvas.Width)
        Assert.Equal(AppState.ResultKind2.BendingMoment, AppState.ResultKind)
        Assert.True(CountNear(AppState.Canvas, AppSettings.Current2.ColorsNVM_BendingMoment) > modelView + 50)
        main.BtnViewModel.PerformClick()
    End Sub

End Class
