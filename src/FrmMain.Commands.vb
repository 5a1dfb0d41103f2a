' Handles the main form's menu, toolbar, context-menu and status-strip commands for a frame model:
' saving the canvas as an image, switching the draw tools and the zoom or pan modes, new, open,
' import and delete-all behind a save prompt, cleaning and analysing the model, and choosing which
' result diagram is drawn. The handlers share state through AppState (result kind, selection mode,
' view scale, and the undo rows vals with their counter countundo), through the model in
' ModelAndAnalysis.AnalysisModel and through the settings in AppSettings.Current2. View changes
' follow one order: StoreViewForUndo keeps the current view first, and only then is the view
' changed, so UndoLastStep can step back through the kept rows. Display handlers set
' AppState.ResultKind before calling RenderToPictureBox, which draws that kind. SetStatusBarItems
' and the four menu toggles keep the status labels, the View menu check marks and the settings in
' step.
Imports System.Security.Permissions
Imports Microsoft.VisualBasic.PowerPacks
Imports PelsaNex.ModelAndAnalysis

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the canvas picture for the current result kind to a file the user picks. The image
    ''' format is chosen from the picked file's extension. The proposed name joins the model file's
    ''' base name, a resource suffix and a text for the result kind shown.
    ''' </summary>
    Private Sub SaveImageClick(a As System.Object, b As System.EventArgs)
        Dim fileImgName As String
        Dim imageName As String
        Dim dialogFilt As String
        Dim SaveFileDialog1 As New SaveFileDialog

        'Save Image Dialog
        Try
            ' With the dialog's default AddExtension behaviour, a name typed without an extension
            ' gets this default extension appended before it is returned.
            SaveFileDialog1.DefaultExt = ResourceStrings.Lookup(-418969270)
            ' A filter text without its '|' parts (as the ResourceStrings stand-in gives it) is
            ' refused by the dialog; the dialog then lists every file.
            Try
                SaveFileDialog1.Filter = ResourceStrings.Lookup(-418969282)
            Catch ex As ArgumentException
            End Try
            SaveFileDialog1.Title = ResourceStrings.Lookup(-418969145)
            dialogFilt = String.Empty
            imageName = String.Empty

            ' Example: a current model file named frame.dat gives the base name frame, followed by
            ' the suffix text. With no model file the proposed name starts empty.
            If AppState.CurrentFilePath <> String.Empty Then
                imageName = System.IO.Path.GetFileNameWithoutExtension(AppState.CurrentFilePath) & ResourceStrings.Lookup(-418953341)
            Else
                imageName = String.Empty
            End If

            ' Each result kind adds its own text to the proposed name. A kind not listed here
            ' leaves dialogFilt empty, so only the base name is proposed.
            Select Case AppState.ResultKind
                Case AppState.ResultKind2.None : dialogFilt = ResourceStrings.Lookup(-418969174)
                Case AppState.ResultKind2.AxialForce : dialogFilt = ResourceStrings.Lookup(-418968382)
                Case AppState.ResultKind2.ShearForce : dialogFilt = ResourceStrings.Lookup(-418968412)
                Case AppState.ResultKind2.BendingMoment : dialogFilt = ResourceStrings.Lookup(-418968434)
                Case AppState.ResultKind2.Deflection : dialogFilt = ResourceStrings.Lookup(-418969194)
                Case AppState.ResultKind2.SupportReactions : dialogFilt = ResourceStrings.Lookup(-418954380)
            End Select

            SaveFileDialog1.FileName = imageName & dialogFilt

            ' Cancel, or OK with an empty name, leaves without rendering or saving anything, and
            ' AppState.Buffer is not disposed on these paths.
            If (SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                If SaveFileDialog1.FileName.Length() > 0 Then
                    fileImgName = SaveFileDialog1.FileName
                Else
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

            'Save active image to dialog selected filename
            ' The picture is drawn once the dialog is closed: the canvas' repaint while the dialog
            ' covered it has disposed the picture drawn before.
            ViewRenderer.RenderBackBuffer(PbxDrawing, AppState.Scale, AppState.ResultKind)
            ' GetExtension returns the extension with its leading dot, or an empty string when the
            ' name has none. The JPEG and TIFF cases each accept two extension texts.
            Dim extens As String = System.IO.Path.GetExtension(fileImgName)
            Select Case extens
                Case ResourceStrings.Lookup(-418968968), ResourceStrings.Lookup(-418968973) : AppState.Canvas.Save(fileImgName, System.Drawing.Imaging.ImageFormat.Jpeg)
                Case ResourceStrings.Lookup(-418968985) : AppState.Canvas.Save(fileImgName, System.Drawing.Imaging.ImageFormat.Png)
                Case ResourceStrings.Lookup(-418968998) : AppState.Canvas.Save(fileImgName, System.Drawing.Imaging.ImageFormat.Bmp)
                Case ResourceStrings.Lookup(-418969011) : AppState.Canvas.Save(fileImgName, System.Drawing.Imaging.ImageFormat.Gif)
                Case ResourceStrings.Lookup(-418969024), ResourceStrings.Lookup(-418969029) : AppState.Canvas.Save(fileImgName, System.Drawing.Imaging.ImageFormat.Tiff)
                Case Else
                    ' Any other extension, including none, gets the PNG case's extension text
                    ' appended and is saved as PNG. Example: a picked name plan.xyz is written as
                    ' plan.xyz followed by that text, so the typed extension stays inside the file
                    ' name.
                    fileImgName = fileImgName & ResourceStrings.Lookup(-418968985)
                    AppState.Canvas.Save(fileImgName, System.Drawing.Imaging.ImageFormat.Png)
            End Select
            ' The buffer is released only after the file was written. An exception in Save goes to
            ' the handler below and skips this line.
            AppState.Buffer.Dispose()
        Catch ex As Exception
            ' Any failure from the lookups, the dialog, the render or Save is shown in a critical
            ' message box: a resource prefix followed by the exception's message.
            MsgBox(ResourceStrings.Lookup(-418969041) & ex.Message, vbCritical)
        End Try
    End Sub
    ''' <summary>
    ''' The view is pushed onto the undo rows before the zoom changes it, so UndoLastStep returns to
    ''' the scale and offsets from before the zoom.
    ''' </summary>
    Private Sub ZoomInClick(a As System.Object, b As System.EventArgs)
        StoreViewForUndo()
        AppUtilities.ZoomIn()
    End Sub
    ''' <summary>
    ''' Same order as ZoomInClick: the current view is kept first, then the view is zoomed out.
    ''' </summary>
    Private Sub ZoomOutClick(a As System.Object, b As System.EventArgs)
        StoreViewForUndo()
        AppUtilities.ZoomOut()
    End Sub
    ''' <summary>
    ''' Toggles the node-adding tool. A click while the tool is active returns to Selecting with the
    ''' cross cursor. The three tool handlers here share this pattern, each with its own mode,
    ''' cursor and hint.
    ''' </summary>
    Private Sub ToggleNodeTool(a As System.Object, b As System.EventArgs)
        If AppState.SelectionMode <> AppState.DrawMode.AddingNode Then
            'Switch to Adding plot mode
            AppState.SelectionMode = AppState.DrawMode.AddingNode
            ' This Cursor constructor loads a cursor resource embedded in the assembly of the
            ' form's type, under the looked-up name. The hint text is then shown in LblMessages.
            PbxDrawing.Cursor = New System.Windows.Forms.Cursor(Me.GetType(), ResourceStrings.Lookup(-418969077))
            AnalysisController.ShowMessage(LblMessages, ResourceStrings.Lookup(-418968839), AnalysisController.MessageKind.Information, 4)
        Else
            'Back to selecting mode
            AppState.SelectionMode = AppState.DrawMode.Selecting
            PbxDrawing.Cursor = System.Windows.Forms.Cursors.Cross
        End If
    End Sub
    ''' <summary>
    ''' Same toggle as ToggleNodeTool, for the element-adding mode.
    ''' </summary>
    Private Sub ToggleElementTool(a As System.Object, b As System.EventArgs)
        If AppState.SelectionMode <> AppState.DrawMode.AddingElement Then
            'Switch to Adding plot mode
            AppState.SelectionMode = AppState.DrawMode.AddingElement
            PbxDrawing.Cursor = New System.Windows.Forms.Cursor(Me.GetType(), ResourceStrings.Lookup(-418968889))
            AnalysisController.ShowMessage(LblMessages, ResourceStrings.Lookup(-418968906), AnalysisController.MessageKind.Information, 4)
        Else
            'Back to selecting mode
            AppState.SelectionMode = AppState.DrawMode.Selecting
            PbxDrawing.Cursor = System.Windows.Forms.Cursors.Cross
        End If
    End Sub
    ''' <summary>
    ''' Same toggle as ToggleNodeTool, for the support-adding mode.
    ''' </summary>
    Private Sub ToggleSupportTool(a As System.Object, b As System.EventArgs)
        If AppState.SelectionMode <> AppState.DrawMode.AddingSupport Then
            'Switch to Adding plot mode
            AppState.SelectionMode = AppState.DrawMode.AddingSupport
            PbxDrawing.Cursor = New System.Windows.Forms.Cursor(Me.GetType(), ResourceStrings.Lookup(-418968706))
            AnalysisController.ShowMessage(LblMessages, ResourceStrings.Lookup(-418968725), AnalysisController.MessageKind.Information, 4)

        Else
            'Back to selecting mode
            AppState.SelectionMode = AppState.DrawMode.Selecting
            PbxDrawing.Cursor = System.Windows.Forms.Cursors.Cross
        End If
    End Sub
    ''' <summary>
    ''' countundo counts the stored view rows, so the newest row is at countundo - 1. Example: with
    ''' countundo = 3 the counter drops to 2 and row 2 is applied. The view being left is not
    ''' stored, so it cannot be returned to.
    ''' </summary>
    Private Sub UndoLastStep(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If AppState.countundo <> 0 Then
            AppState.countundo = AppState.countundo - 1
            AppState.Scale.View.Scale = AppState.vals(AppState.countundo, 0)
            AppState.Scale.View.OffsetX = CInt(AppState.vals(AppState.countundo, 1))
            AppState.Scale.View.OffsetY = CInt(AppState.vals(AppState.countundo, 2))
            ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
            ' The button stays enabled while older rows remain, and is disabled once the first
            ' stored view has been restored.
            If AppState.countundo = 0 Then
                BTTOOL_UNDO.Enabled = False
            Else
                BTTOOL_UNDO.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' The current view is kept for undo before AnimateView changes it.
    ''' </summary>
    Private Sub RefreshDrawingView(ByVal sender As System.Object, ByVal e As System.EventArgs)
        StoreViewForUndo()
        ViewRenderer.AnimateView(PbxDrawing, AppState.Scale, True, True, AppState.ResultKind)
    End Sub
    ''' <summary>
    ''' Leaves any tool, pan or zoom-window mode and returns to plain selection with the cross
    ''' cursor.
    ''' </summary>
    Private Sub ResetCursorMode(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AppState.SelectionMode = AppState.DrawMode.Selecting
        PbxDrawing.Cursor = System.Windows.Forms.Cursors.Cross
    End Sub
    Private Sub SaveButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SaveCurrentFile()
    End Sub
    ''' <summary>
    ''' Result display is reset to the model view first, even if the user then cancels. An empty
    ''' model, or one that HasModelChanged reports as unchanged, goes straight to NewModel without a
    ''' prompt.
    ''' </summary>
    Private Sub NewModelWithSavePrompt(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AppState.ResultKind = AppState.ResultKind2.None
        If Not ModelAndAnalysis.AnalysisModel.IsEmpty() Then
            If ModelFileIO.HasModelChanged() Then
                ' Yes saves the current file and then starts a new model whatever the save
                ' returns. No skips saving, and Cancel or any other result opens nothing. The
                ' three other save-prompt handlers follow the same rule. NewModel asks again
                ' only when the save did not happen; after No it is told not to ask.
                Dim result As DialogResult = PromptSaveChanges()
                If result = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                ElseIf result = Windows.Forms.DialogResult.No Then
                    NewModel(False)
                    Exit Sub
                ElseIf result = Windows.Forms.DialogResult.Yes Then
                    SaveCurrentFile()
                    NewModel()
                    Exit Sub
                Else
                    Exit Sub
                End If
            End If
        End If
        NewModel()
    End Sub
    ''' <summary>
    ''' Follows the same prompt rule as NewModelWithSavePrompt. Here the model is kept, and the
    ''' import dialog is shown in place of NewModel.
    ''' </summary>
    Private Sub ImportWithSavePrompt(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AppState.ResultKind = AppState.ResultKind2.None
        If Not ModelAndAnalysis.AnalysisModel.IsEmpty() Then
            If ModelFileIO.HasModelChanged() Then
                Dim result As DialogResult = PromptSaveChanges()
                If result = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                ElseIf result = Windows.Forms.DialogResult.No Then
                    My.Forms.frmImportMatSec.ShowDialog()
                    Exit Sub
                ElseIf result = Windows.Forms.DialogResult.Yes Then
                    SaveCurrentFile()
                    My.Forms.frmImportMatSec.ShowDialog()
                    Exit Sub
                Else
                    Exit Sub
                End If
            End If
        End If
        My.Forms.frmImportMatSec.ShowDialog()
    End Sub
    ''' <summary>
    ''' Same prompt rule. OpenModel gets an empty path here, and after No it also gets a False
    ''' argument, as NewModel does.
    ''' </summary>
    Private Sub OpenModelWithSavePrompt(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AppState.ResultKind = AppState.ResultKind2.None
        If Not ModelAndAnalysis.AnalysisModel.IsEmpty() Then
            If ModelFileIO.HasModelChanged() Then
                Dim result As DialogResult = PromptSaveChanges()
                If result = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                ElseIf result = Windows.Forms.DialogResult.No Then
                    OpenModel(String.Empty, False)
                    Exit Sub
                ElseIf result = Windows.Forms.DialogResult.Yes Then
                    SaveCurrentFile()
                    OpenModel(String.Empty)
                    Exit Sub
                Else
                    Exit Sub
                End If
            End If
        End If
        OpenModel(String.Empty)
    End Sub
    ''' <summary>
    ''' Three messages cover which of materials and sections is missing, so each refusal names its
    ''' own cause. Only with both present is the result display reset and the element dialog opened
    ''' modally.
    ''' </summary>
    Private Sub CheckMaterialsAndSectionsAndOpenDialog(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If ModelAndAnalysis.AnalysisModel.NumMATERIALS = 0 AndAlso ModelAndAnalysis.AnalysisModel.NumSECTIONS = 0 Then
            AnalysisController.ShowMessage(LblMessages, ResourceStrings.Lookup(-418971338), AnalysisController.MessageKind.Error, 4)
            Exit Sub
        ElseIf ModelAndAnalysis.AnalysisModel.NumMATERIALS = 0 AndAlso ModelAndAnalysis.AnalysisModel.NumSECTIONS >= 1 Then
            AnalysisController.ShowMessage(LblMessages, ResourceStrings.Lookup(-418968799), AnalysisController.MessageKind.Error, 4)
            Exit Sub
        ElseIf ModelAndAnalysis.AnalysisModel.NumSECTIONS = 0 AndAlso ModelAndAnalysis.AnalysisModel.NumMATERIALS >= 1 Then
            AnalysisController.ShowMessage(LblMessages, ResourceStrings.Lookup(-418968618), AnalysisController.MessageKind.Error, 4)
            Exit Sub
        End If
        AppState.ResultKind = AppState.ResultKind2.None
        FrmElements.ShowDialog()
    End Sub
    ''' <summary>
    ''' Refuses with a message when the model has no nodes. Otherwise the node dialog is handed node
    ''' number 1 before it is shown.
    ''' </summary>
    Private Sub CheckNodesAndOpenDialog(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If ModelAndAnalysis.AnalysisModel.NodeCount() = 0 Then
            AnalysisController.ShowMessage(LblMessages, ResourceStrings.Lookup(-418971173), AnalysisController.MessageKind.Error, 4)
            Exit Sub
        End If

        AppState.ResultKind = AppState.ResultKind2.None
        My.Forms.FrmNodeProperties.NodeNumber = 1
        My.Forms.FrmNodeProperties.ShowDialog()
    End Sub
    ''' <summary>
    ''' Works like CheckNodesAndOpenDialog, for elements: the load dialog is handed element number
    ''' 1.
    ''' </summary>
    Private Sub CheckElementsAndOpenDialog(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If ModelAndAnalysis.AnalysisModel.NumELEMENTS = 0 Then
            AnalysisController.ShowMessage(LblMessages, ResourceStrings.Lookup(-418971116), AnalysisController.MessageKind.Error, 4)
            Exit Sub
        End If

        AppState.ResultKind = AppState.ResultKind2.None
        My.Forms.FrmElementalLoad.ElementNumber = 1
        My.Forms.FrmElementalLoad.ShowDialog()
    End Sub
    ''' <summary>
    ''' Same flow as NewModelWithSavePrompt: deleting everything is done by starting a new model.
    ''' </summary>
    Private Sub DeleteAllWithSavePrompt(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AppState.ResultKind = AppState.ResultKind2.None
        If Not ModelAndAnalysis.AnalysisModel.IsEmpty() Then
            If ModelFileIO.HasModelChanged() Then
                Dim result As DialogResult = PromptSaveChanges()
                If result = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                ElseIf result = Windows.Forms.DialogResult.No Then
                    NewModel(False)
                    Exit Sub
                ElseIf result = Windows.Forms.DialogResult.Yes Then
                    SaveCurrentFile()
                    NewModel()
                    Exit Sub
                Else
                    Exit Sub
                End If
            End If
        End If
        NewModel()
    End Sub
    ''' <summary>
    ''' Cleans the model in two stages, each confirmed by the user. The first removes elements of
    ''' zero length; the second removes nodes that IsNodeConnected reports as unconnected. It then
    ''' finalizes the model, either reports that it cannot be analysed or sets fitted diagram
    ''' scales, and redraws.
    ''' </summary>
    Private Sub CleanupInvalidEntities(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ren() As Long
        ' Disposing the results form's default instance means a later FrmResults use gets a new
        ' instance.
        If My.Forms.FrmResults IsNot Nothing Then
            FrmResults.Dispose()
        End If

        Dim i, j As Integer
        Dim RedElem As Boolean = False
        ' The elements and nodes before cleaning: a clean that deletes any is a step of the undo history.
        Dim countBefore As Long = ModelAndAnalysis.AnalysisModel.NumELEMENTS + ModelAndAnalysis.AnalysisModel.NodeCount()

        ' Only detects whether any zero-length element exists; the first one found is enough to
        ' ask the user.
        For i = 1 To CInt(ModelAndAnalysis.AnalysisModel.NumELEMENTS)
            If ModelAndAnalysis.AnalysisModel.ElementLengthRaw(i) = 0 Then
                RedElem = True
                Exit For
            End If
        Next

        ' OK goes on to delete. Cancel leaves the handler at once, skipping the node stage, the
        ' analysis and the redraw.
        If RedElem Then
            Dim Result As DialogResult = MessageBox.Show(ResourceStrings.Lookup(-418968694), AppState.ProgramTitle, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)

            If Result = DialogResult.Cancel Then
                Exit Sub
            ElseIf Result = DialogResult.OK Then
                ' Each pass deletes the first zero-length element and restarts the scan from 1,
                ' because the For bound is fixed when the pass begins and the count changes after
                ' a delete. A pass that reaches the last element without deleting ends the loop.
                ' With no elements left the For body never runs, so the check below is what stops
                ' the loop.
                Do While RedElem
                    For j = 1 To CInt(ModelAndAnalysis.AnalysisModel.NumELEMENTS)
                        If ModelAndAnalysis.AnalysisModel.ElementLengthRaw(j) = 0 Then
                            ModelAndAnalysis.AnalysisModel.DeleteElement(j)
                            Exit For
                        End If
                        If j = ModelAndAnalysis.AnalysisModel.NumELEMENTS Then
                            RedElem = False
                        End If
                    Next
                    If ModelAndAnalysis.AnalysisModel.NumELEMENTS = 0 Then
                        RedElem = False
                    End If
                Loop
            End If
        End If

        '-----------
        'Check Single Open Nodes
        Dim RedNode As Boolean = False
        Dim numRedNodes As Long = 0

        ' ren collects the 1-based numbers of unconnected nodes, growing by one slot per hit. It
        ' stays unallocated when none are found, and the numRedNodes test below guards that case.
        For i = 1 To CInt(ModelAndAnalysis.AnalysisModel.NodeCount())
            If ModelAndAnalysis.AnalysisModel.IsNodeConnected(i) = False Then
                numRedNodes = numRedNodes + 1
                ReDim Preserve ren(CInt(numRedNodes - 1))
                ren(CInt(numRedNodes - 1)) = i
            End If
        Next

        ' Each unconnected node is circled on the canvas so the user sees them behind the
        ' confirmation box. Each mark is a 32-pixel circle centred on the node, filled with the
        ' active-node colour at alpha 60 and outlined with a 3-pixel pen. Node() is 0-based, hence
        ' ren(...) - 1, and the y conversion also takes the canvas height.
        If numRedNodes > 0 Then
            RedNode = True
            'Plot single open node
            For i = 1 To CInt(numRedNodes)
                Dim myBrush As New SolidBrush(Color.FromArgb(60, AppSettings.Current2.ColorsGUI_ActiveNode))
                Dim blackPen As New Pen(AppSettings.Current2.ColorsGUI_ActiveNode, 3)
                Dim xr As Integer = CInt(GraphDrawing.ToAxisLong(ModelAndAnalysis.AnalysisModel.Node(CInt(ren(i - 1) - 1)).X.GivenValue, AppState.Scale.View))
                Dim yr As Integer = CInt(GraphDrawing.ToAxisLongWithOffset(ModelAndAnalysis.AnalysisModel.Node(CInt(ren(i - 1) - 1)).Y.GivenValue, AppState.Scale.View, PbxDrawing.Height))
                ' Drawing through CreateGraphics is not kept by the control, so the next repaint
                ' or the final RenderToPictureBox replaces the circles.
                Using g As Graphics = PbxDrawing.CreateGraphics
                    g.FillEllipse(myBrush, xr - 16, yr - 16, 32, 32)
                    g.DrawEllipse(blackPen, xr - 16, yr - 16, 32, 32)
                End Using
                myBrush.Dispose()
                blackPen.Dispose()
            Next
        End If

        If RedNode Then
            Dim Result As DialogResult = MessageBox.Show(ResourceStrings.Lookup(-418966329), AppState.ProgramTitle, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
            ' Cancel here ends the handler before FinalizeModification and the redraw, and keeps
            ' whatever the element stage already removed.
            If Result = DialogResult.Cancel Then
                Exit Sub
            ElseIf Result = DialogResult.OK Then
                ' Same one-delete-per-pass scheme as the element loop, with the NodeCount() = 0 check
                ' below keeping the loop from running forever once all nodes are deleted.
                Do While RedNode
                    For j = 1 To CInt(ModelAndAnalysis.AnalysisModel.NodeCount())
                        If ModelAndAnalysis.AnalysisModel.IsNodeConnected(j) = False Then
                            ModelAndAnalysis.AnalysisModel.DeleteNode(j, False)
                            Exit For
                        End If
                        If j = ModelAndAnalysis.AnalysisModel.NodeCount() Then
                            RedNode = False
                        End If
                    Next
                    If ModelAndAnalysis.AnalysisModel.NodeCount() = 0 Then
                        RedNode = False
                    End If
                Loop
            End If
        End If

        If ModelAndAnalysis.AnalysisModel.NumELEMENTS + ModelAndAnalysis.AnalysisModel.NodeCount() <> countBefore Then AnalysisController.CaptureModelAction()
        ModelAndAnalysis.AnalysisModel.FinalizeModification()
        ' FinalizeModification shows nothing itself: a model it cannot analyse (no element, or a
        ' mechanism) leaves Analyzed False and is reported here, and the model view is shown.
        If Not ModelAndAnalysis.AnalysisModel.Analyzed Then
            AppState.ResultKind = AppState.ResultKind2.None
            MessageBox.Show("The model cannot be analysed: it has no element, or it is a mechanism (check the supports and hinges).", AppState.ProgramTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            ' Each diagram gets the scale a fit to the whole model gives it (as Zoom extents does
            ' for the diagram shown), so it can be read when it is first shown.
            AppState.Scale.Scales.AxialScale = ViewRenderer.GetInitialView(PbxDrawing, AppState.Scale, AppState.ResultKind2.AxialForce).Scales.AxialScale
            AppState.Scale.Scales.ShearScale = ViewRenderer.GetInitialView(PbxDrawing, AppState.Scale, AppState.ResultKind2.ShearForce).Scales.ShearScale
            AppState.Scale.Scales.MomentScale = ViewRenderer.GetInitialView(PbxDrawing, AppState.Scale, AppState.ResultKind2.BendingMoment).Scales.MomentScale
            AppState.Scale.Scales.DeflectionScale = ViewRenderer.GetInitialView(PbxDrawing, AppState.Scale, AppState.ResultKind2.Deflection).Scales.DeflectionScale
        End If
        ' The tool strip items and the redraw follow the new model state and ResultKind, whether
        ' or not the analysis succeeded.
        SetToolStripItems()
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
    End Sub
    ''' <summary>
    ''' Each Show handler sets ResultKind and then redraws. The chosen display stays in AppState, so
    ''' later renders, such as UndoLastStep and SaveImageClick, draw the same kind.
    ''' </summary>
    Private Sub ShowModelView(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AppState.ResultKind = AppState.ResultKind2.None
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
    End Sub
    Private Sub ShowAxialForces(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AppState.ResultKind = AppState.ResultKind2.AxialForce
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
    End Sub
    Private Sub ShowShearForces(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AppState.ResultKind = AppState.ResultKind2.ShearForce
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
    End Sub
    Private Sub ShowBendingMoments(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AppState.ResultKind = AppState.ResultKind2.BendingMoment
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
    End Sub
    Private Sub ShowDeflection(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AppState.ResultKind = AppState.ResultKind2.Deflection
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
    End Sub
    Private Sub ShowSupportReactions(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AppState.ResultKind = AppState.ResultKind2.SupportReactions
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
    End Sub
    Private Sub ShowResultsDialog(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FrmResults.ShowDialog()
    End Sub
    Private Sub ShowColorBarDialog(ByVal sender As System.Object, ByVal e As System.EventArgs)
        My.Forms.FrmColorBar.ShowDialog()
    End Sub
    ''' <summary>
    ''' Collapses or restores the second panel of SplitMain, then RefreshPanelToggleButton updates
    ''' the toggle to match.
    ''' </summary>
    Private Sub ToggleSecondaryPanel(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SplitMain.Panel2Collapsed = Not SplitMain.Panel2Collapsed
        RefreshPanelToggleButton()
    End Sub
    Private Sub ShowUserMessagesDialog(ByVal sender As System.Object, ByVal e As System.EventArgs)
        My.Forms.FrmUserMessages.ShowDialog()
    End Sub
    ''' <summary>
    ''' Materials are checked before sections, so with neither present only the materials message is
    ''' shown. Unlike CheckMaterialsAndSectionsAndOpenDialog, this handler leaves ResultKind as it
    ''' is.
    ''' </summary>
    Private Sub CheckAndOpenAssignmentDialog(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If ModelAndAnalysis.AnalysisModel.NumMATERIALS < 1 Then
            AnalysisController.ShowMessage(LblMessages, ResourceStrings.Lookup(-418966035), AnalysisController.MessageKind.Error, 4)
            Exit Sub
        End If
        If ModelAndAnalysis.AnalysisModel.NumSECTIONS < 1 Then
            AnalysisController.ShowMessage(LblMessages, ResourceStrings.Lookup(-418966115), AnalysisController.MessageKind.Error, 4)
            Exit Sub
        End If
        My.Forms.FrmElements.ShowDialog()
    End Sub
    Private Sub ShowHelpContents(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Help.ShowHelp(Me.ParentForm, AppSettings.Current2.App_HelpFile, HelpNavigator.TableOfContents, Nothing)
    End Sub
    Private Sub OpenExampleModel(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim fileName As String
        ' The model is opened through OpenModel from a path made of the executable's folder plus a
        ' resource suffix.
        fileName = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & ResourceStrings.Lookup(-418965940)
        OpenModel(fileName)
    End Sub
    Private Sub OpenWebsite(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Without a program that opens the address (or with an address it cannot open), Start
        ' throws; that is told to the user rather than ending the program.
        Try
            System.Diagnostics.Process.Start(ResourceStrings.Lookup(-418965956))
        Catch ex As Exception
            MessageBox.Show(ex.Message, AppState.ProgramTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub ShowRegistrationDialog(ByVal sender As System.Object, ByVal e As System.EventArgs)
        My.Forms.UserRegistration.ShowDialog()
    End Sub

    ''' <summary>
    ''' Brings the status strip and the View menu in line with AppSettings.Current2 and the model.
    ''' Each draw setting shows its label in ControlText when on and in InactiveCaption when off.
    ''' When items exist but no default is set, DefaultMaterial and DefaultSection are set to 1, so
    ''' this method changes the model as well as the display.
    ''' </summary>
    Public Sub SetStatusBarItems()
        If AppSettings.Current2.DrawGeneral_ShowAxes Then
            LblAxes.ForeColor = SystemColors.ControlText
        Else
            LblAxes.ForeColor = SystemColors.InactiveCaption
        End If
        If AppSettings.Current2.DrawGeneral_ShowGrid Then
            LblGrid.ForeColor = SystemColors.ControlText
        Else
            LblGrid.ForeColor = SystemColors.InactiveCaption
        End If
        If AppSettings.Current2.DrawGeneral_SnapModeOption Then
            LblSnapMode.ForeColor = SystemColors.ControlText
        Else
            LblSnapMode.ForeColor = SystemColors.InactiveCaption
        End If
        If AppSettings.Current2.DrawGeneral_SnapToNodeOption Then
            LblSnapToNode.ForeColor = SystemColors.ControlText
        Else
            LblSnapToNode.ForeColor = SystemColors.InactiveCaption
        End If
        ' The View menu's check marks show the same four settings.
        MnuShowAxes.Checked = AppSettings.Current2.DrawGeneral_ShowAxes
        MnuShowGrid.Checked = AppSettings.Current2.DrawGeneral_ShowGrid
        MnuSnapMode.Checked = AppSettings.Current2.DrawGeneral_SnapModeOption
        MnuSnapToNode.Checked = AppSettings.Current2.DrawGeneral_SnapToNodeOption

        ' The units label is a resource prefix followed by the model's unit system name.
        LblUnits.Text = ResourceStrings.Lookup(-418968034) & ModelAndAnalysis.AnalysisModel.Units.UnitSystemName()

        ' Defaults are 1-based, and 0 or less means none; the Material array is 0-based, hence the
        ' - 1. Example: DefaultMaterial = 2 reads Material(1), and the label ends in 2. When that
        ' material's name is not empty, the name follows between two resource texts.
        If ModelAndAnalysis.AnalysisModel.NumMATERIALS > 0 And ModelAndAnalysis.AnalysisModel.DefaultMaterial < 1 Then
            ModelAndAnalysis.AnalysisModel.DefaultMaterial = 1
        End If
        If ModelAndAnalysis.AnalysisModel.DefaultMaterial > 0 Then
            LblDefaultMaterial.ForeColor = SystemColors.ControlText
            LblDefaultMaterial.Text = ResourceStrings.Lookup(-418965983) & CStr(ModelAndAnalysis.AnalysisModel.DefaultMaterial)
            If ModelAndAnalysis.AnalysisModel.Material(CInt(ModelAndAnalysis.AnalysisModel.DefaultMaterial - 1)).Name <> String.Empty Then
                LblDefaultMaterial.Text &= ResourceStrings.Lookup(-418952749) & ModelAndAnalysis.AnalysisModel.Material(CInt(ModelAndAnalysis.AnalysisModel.DefaultMaterial - 1)).Name & ResourceStrings.Lookup(-418954372)
            End If
        Else
            ' With no materials at all, the label turns dark red and shows a resource text in
            ' place of a number.
            LblDefaultMaterial.ForeColor = Color.DarkRed
            LblDefaultMaterial.Text = ResourceStrings.Lookup(-418965998)
        End If

        ' Same rule as the material label, for the default section.
        If ModelAndAnalysis.AnalysisModel.NumSECTIONS > 0 And ModelAndAnalysis.AnalysisModel.DefaultSection < 1 Then
            ModelAndAnalysis.AnalysisModel.DefaultSection = 1
        End If
        If ModelAndAnalysis.AnalysisModel.DefaultSection > 0 Then
            LblDefaultSection.ForeColor = SystemColors.ControlText
            LblDefaultSection.Text = ResourceStrings.Lookup(-418965762) & CStr(ModelAndAnalysis.AnalysisModel.DefaultSection)
            If ModelAndAnalysis.AnalysisModel.Section(CInt(ModelAndAnalysis.AnalysisModel.DefaultSection - 1)).Name <> String.Empty Then
                LblDefaultSection.Text &= ResourceStrings.Lookup(-418952749) & ModelAndAnalysis.AnalysisModel.Section(CInt(ModelAndAnalysis.AnalysisModel.DefaultSection - 1)).Name & ResourceStrings.Lookup(-418954372)
            End If
        Else
            LblDefaultSection.ForeColor = Color.DarkRed
            LblDefaultSection.Text = ResourceStrings.Lookup(-418965778)
        End If
    End Sub

    ''' <summary>
    ''' The label and check mark are set to the inverse of the current setting, then the setting
    ''' follows the check mark, the settings panel shows it and the drawing is redrawn.
    ''' </summary>
    Private Sub UpdateAxesMenuItem(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If AppSettings.Current2.DrawGeneral_ShowAxes Then
            LblAxes.ForeColor = SystemColors.InactiveCaption
            MnuShowAxes.Checked = False
        Else
            LblAxes.ForeColor = SystemColors.ControlText
            MnuShowAxes.Checked = True
        End If
        AppSettings.Current2.DrawGeneral_ShowAxes = MnuShowAxes.Checked
        ApplySettingsToControls(1)
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
    End Sub
    ''' <summary>
    ''' Same inversion and refresh as UpdateAxesMenuItem, for the grid setting.
    ''' </summary>
    Private Sub UpdateGridMenuItem(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If AppSettings.Current2.DrawGeneral_ShowGrid Then
            LblGrid.ForeColor = SystemColors.InactiveCaption
            MnuShowGrid.Checked = False
        Else
            LblGrid.ForeColor = SystemColors.ControlText
            MnuShowGrid.Checked = True
        End If
        AppSettings.Current2.DrawGeneral_ShowGrid = MnuShowGrid.Checked
        ApplySettingsToControls(1)
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
    End Sub
    ''' <summary>
    ''' Same pattern, for the snap mode setting.
    ''' </summary>
    Private Sub UpdateSnapModeMenuItem(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If AppSettings.Current2.DrawGeneral_SnapModeOption Then
            LblSnapMode.ForeColor = SystemColors.InactiveCaption
            MnuSnapMode.Checked = False
        Else
            LblSnapMode.ForeColor = SystemColors.ControlText
            MnuSnapMode.Checked = True
        End If
        AppSettings.Current2.DrawGeneral_SnapModeOption = MnuSnapMode.Checked
        ApplySettingsToControls(1)
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
    End Sub
    ''' <summary>
    ''' Same pattern, for the snap-to-node setting.
    ''' </summary>
    Private Sub UpdateSnapToNodeMenuItem(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If AppSettings.Current2.DrawGeneral_SnapToNodeOption Then
            LblSnapToNode.ForeColor = SystemColors.InactiveCaption
            MnuSnapToNode.Checked = False
        Else
            LblSnapToNode.ForeColor = SystemColors.ControlText
            MnuSnapToNode.Checked = True
        End If
        AppSettings.Current2.DrawGeneral_SnapToNodeOption = MnuSnapToNode.Checked
        ApplySettingsToControls(1)
        ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
    End Sub
    Private Sub SaveContextMenuClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SaveCurrentFile()
    End Sub
    ''' <summary>
    ''' Asks for a new default material number. With zero materials, or with only one, there is
    ''' nothing to choose, so an information message is shown instead.
    ''' </summary>
    Private Sub SetDefaultMaterial(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim title As String
        If ModelAndAnalysis.AnalysisModel.NumMATERIALS = 0 Then
            AnalysisController.ShowMessage(LblMessages, ResourceStrings.Lookup(-418965799), AnalysisController.MessageKind.Information, 4)
            Exit Sub
        End If
        If ModelAndAnalysis.AnalysisModel.NumMATERIALS = 1 Then
            AnalysisController.ShowMessage(LblMessages, ResourceStrings.Lookup(-418965840), AnalysisController.MessageKind.Information, 4)
            Exit Sub
        End If
        Dim prompt As String = ResourceStrings.Lookup(-418965879)
        title = AppState.ProgramTitle
        ' The box is prefilled with the current default. Cancel or an empty answer returns an
        ' empty string and changes nothing.
        Dim answer As String = InputBox(prompt, title, CStr(ModelAndAnalysis.AnalysisModel.DefaultMaterial))
        If answer <> String.Empty Then
            ' Val reads the leading number of the text, and CLng rounds it to the nearest whole
            ' number, to even on .5. Example with 3 materials: 0.6 passes and becomes 1. 0.4
            ' passes the first two tests but rounds to 0 and is refused. 3.4 is refused as above
            ' 3, and 2abc is read as 2.
            If Val(answer) > 0 AndAlso Val(answer) <= ModelAndAnalysis.AnalysisModel.NumMATERIALS AndAlso CLng(Val(answer)) > 0 Then
                ModelAndAnalysis.AnalysisModel.DefaultMaterial = CLng(Val(answer))
                ' The status strip is refreshed so the default-material label shows the new number
                ' and name.
                SetStatusBarItems()
            Else
                AnalysisController.ShowMessage(LblMessages, ResourceStrings.Lookup(-418965667), AnalysisController.MessageKind.Error, 4)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the current view (scale and offsets) as the newest row of AppState.vals, the rows
    ''' UndoLastStep takes back one by one. A view equal to the newest row is not kept twice; when
    ''' all 100 rows are used, the oldest view is dropped.
    ''' </summary>
    Private Sub StoreViewForUndo()
        ' The history is created on first use as 100 rows of three values each: scale, offset X
        ' and offset Y.
        If AppState.vals Is Nothing Then ReDim AppState.vals(99, 2)
        ' This keeps consecutive identical views from filling the history with copies that undo
        ' would step through without any visible change.
        If AppState.countundo > 0 AndAlso AppState.vals(AppState.countundo - 1, 0) = AppState.Scale.View.Scale AndAlso
           AppState.vals(AppState.countundo - 1, 1) = AppState.Scale.View.OffsetX AndAlso AppState.vals(AppState.countundo - 1, 2) = AppState.Scale.View.OffsetY Then Exit Sub
        ' countundo reaches 100 only when every row is used. Row 0 is then dropped and countundo
        ' falls to 99, so the new view goes into row 99.
        If AppState.countundo > AppState.vals.GetUpperBound(0) Then
            ' The rows are stored one after the other, so moving the array by one row drops row 0.
            Array.Copy(AppState.vals, 3, AppState.vals, 0, AppState.vals.Length - 3)
            AppState.countundo -= 1
        End If
        ' The column order must match UndoLastStep, which reads column 0 as the scale and columns
        ' 1 and 2 as the offsets.
        AppState.vals(AppState.countundo, 0) = AppState.Scale.View.Scale
        AppState.vals(AppState.countundo, 1) = AppState.Scale.View.OffsetX
        AppState.vals(AppState.countundo, 2) = AppState.Scale.View.OffsetY
        AppState.countundo += 1
        BTTOOL_UNDO.Enabled = True
    End Sub
    ''' <summary>
    ''' Joined to the canvas' MouseWheel and MouseDown ahead of the canvas handlers: the wheel
    ''' zooms, and a middle press, or a left press in the pan or zoom-window mode, pans or fits the
    ''' view, so the view before it is kept for UndoLastStep.
    ''' </summary>
    Private Sub OnCanvasViewChanging(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Delta is non-zero only for wheel events, since MouseDown reports zero. A right press, or
        ' a left press in other modes, stores nothing.
        If e.Delta <> 0 OrElse e.Button = MouseButtons.Middle OrElse (e.Button = MouseButtons.Left AndAlso
           (AppState.SelectionMode = AppState.DrawMode.ZoomMode OrElse AppState.SelectionMode = AppState.DrawMode.ZoomWindowMode)) Then
            StoreViewForUndo()
        End If
    End Sub
    Private Sub StartZoomWindow(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The canvas mouse handlers draw the window while the left button is held and fit the
        ' view to it when it is let go.
        AppState.SelectionMode = AppState.DrawMode.ZoomWindowMode
        PbxDrawing.Cursor = System.Windows.Forms.Cursors.Cross
    End Sub
    Private Sub StartPan(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' In this mode a drag with the left button moves the view, as the middle button always does.
        AppState.SelectionMode = AppState.DrawMode.ZoomMode
        PbxDrawing.Cursor = System.Windows.Forms.Cursors.SizeAll
    End Sub
    Private Sub ShowAboutBox(ByVal sender As System.Object, ByVal e As System.EventArgs)
        My.Forms.frmAbout.ShowDialog()
    End Sub
    ''' <summary>The units label of the status strip opens the units dialog.</summary>
    Private Sub ShowUnitsDialog(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblUnits.Click
        My.Forms.FrmUnits.ShowDialog()
    End Sub

End Class
