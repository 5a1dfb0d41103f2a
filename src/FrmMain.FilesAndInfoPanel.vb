' Manages the model's file lifecycle (new, open, save, save-as and the save-changes question),
' asks for a default section number, and runs a floating info panel that lists the properties of a
' node or an element. NewModel and OpenModel both pass through CheckSaveAllOKToProceed unless the
' caller has already asked. Each then calls PrepareForNewFileOpenFile, which clears results,
' drawing mode, messages and undo history and rebuilds the title, toolbar and status bar.
' OpenModel keeps a deep copy in AppState.PreviousModel so that a failed load can put the old
' model back. Dragging the panel uses the shared _isDragging flag and the two offsets set on mouse
' down, read on move and cleared on release, and the panel is then clamped inside PbxDrawing.
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A prompt appears only when the model has at least two sections. With zero or one section an
    ''' information message is shown and DefaultSection is left as it is. The input box starts with
    ''' the current DefaultSection, and an empty reply, which is what InputBox returns on Cancel,
    ''' changes nothing.
    ''' </summary>
    Private Sub AskDefaultSection(sender As Object, e As EventArgs)

        If ModelAndAnalysis.CurrentModel.NumSECTIONS = 0 Then
            AnalysisController.ShowMessage(LblMessages, ResourceStrings.Lookup(-418965706), AnalysisController.MessageKind.Information, 4.0F)
        ElseIf ModelAndAnalysis.CurrentModel.NumSECTIONS = 1 Then
            AnalysisController.ShowMessage(LblMessages, ResourceStrings.Lookup(-418965748), AnalysisController.MessageKind.Information, 4.0F)
        Else
            Dim strMessage As String = ResourceStrings.Lookup(-418965532)
            Dim strTitle As String = AppState.ProgramTitle

            'show prompt
            Dim response As String

            response = InputBox(strMessage, strTitle, CStr(ModelAndAnalysis.CurrentModel.DefaultSection))

            If (response <> String.Empty) Then
                ' Val reads the leading numeric part of the reply, and CLng rounds it to the
                ' nearest integer, with ties to even. With 3 sections, "2.7" passes all three
                ' tests and is stored as 3. "0.4" passes the first two but CLng gives 0, so the
                ' third test rejects it. "3.4" fails the upper bound, and "abc" gives Val 0.
                If Val(response) > 0 AndAlso Val(response) <= ModelAndAnalysis.CurrentModel.NumSECTIONS AndAlso CLng(Val(response)) > 0 Then
                    ModelAndAnalysis.CurrentModel.DefaultSection = CLng(Val(response))
                    ' The status bar is rebuilt only when a value is accepted.
                    SetStatusBarItems()
                Else
                    ' A reply that is non-numeric or out of range shows a warning and keeps the
                    ' previous DefaultSection.
                    AnalysisController.ShowMessage(LblMessages, ResourceStrings.Lookup(-418965569), AnalysisController.MessageKind.Warning, 4.0F)
                End If
            End If

        End If

    End Sub

#Region "File Operations"

    Private Sub OpenModel(strFileName As String, Optional askToSave As Boolean = True)

        ' Unsaved changes are offered for saving before the current model is replaced. Returning
        ' False here (Cancel or a failed save) leaves the current model untouched.
        ' A caller that has already asked passes askToSave False, so the question is not put twice.
        If Not askToSave OrElse CheckSaveAllOKToProceed() Then

            ' LoadModel is handed CurrentModel itself. This snapshot is the only record of the
            ' earlier model that the failure branch can restore from.
            AppState.PreviousModel = ModelAndAnalysis.DeepCopy(Of ModelAndAnalysis.ModelStructure)(ModelAndAnalysis.CurrentModel)
            ' The Boolean result of LoadModel picks the branch. On success the UI is reset for the
            ' new model; on failure the snapshot is restored and the view redrawn.
            If ModelFileIO.LoadModel(ModelAndAnalysis.CurrentModel, AppState.Scale, True, String.Empty, False, strFileName) Then

                ' UI state is reset only after a load succeeds, so a failed open keeps the
                ' previous results, mode and undo history.
                PrepareForNewFileOpenFile()

                ' The opened model is fitted to the drawing, as a version 1 file is inside LoadModel.
                ViewRenderer.AnimateView(PbxDrawing, AppState.Scale, False, True, AppState.ResultKind)
            Else
                ' The restore goes through DeepCopy instead of assigning AppState.PreviousModel
                ' directly, because PreviousModel is reset just below.
                ModelAndAnalysis.CurrentModel = ModelAndAnalysis.DeepCopy(Of ModelAndAnalysis.ModelStructure)(AppState.PreviousModel)
                ' The restored model is redrawn in place, without the fit-to-view animation used
                ' after a successful open.
                ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)
            End If
            ' The snapshot is released on both the success and failure paths, so
            ' AppState.PreviousModel never outlives this call.
            AppState.PreviousModel.Reset()

        End If

    End Sub

    ''' <summary>
    ''' CurrentFilePath is empty after NewModel, so for a model never saved this passes the same
    ''' argument as SaveFileAs. The title is refreshed whatever SaveModel returns.
    ''' </summary>
    Private Sub SaveCurrentFile()
        ModelFileIO.SaveModel(AppState.CurrentFilePath)
        SetMainFormText()
    End Sub

    ''' <summary>
    ''' An empty path is the argument that distinguishes Save As from a plain save of the current
    ''' file.
    ''' </summary>
    Private Sub SaveFileAs()
        ModelFileIO.SaveModel(String.Empty)
        SetMainFormText()
    End Sub

    ''' <summary>
    ''' Here we will check if all changes has been saved.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CheckSaveAllOKToProceed() As Boolean

        'Before creating a new file, opening a file, quitting the program,
        'if there are any changes in the current file, we will ask the user if he
        'needs to save the current file.

        'check for changes in model.

        If Not ModelFileIO.HasModelChanged() Then Return True

        ' Returns True when the caller may discard the current model and False when it must stop.
        ' An unchanged model returns True without showing any dialog.
        Dim iResult As DialogResult

        ' The question is built from two looked-up strings with the file title placed between
        ' them. Yes, No and Cancel map to the three branches below.
        iResult = MessageBox.Show(ResourceStrings.Lookup(-418965609) & AppUtilities.GetFileTitle() & ResourceStrings.Lookup(-418967449), AppState.ProgramTitle, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)

        ' Closing the box with Escape or its close button also gives Cancel, so the caller aborts.
        If iResult = DialogResult.Cancel Then
            Return False
        ElseIf iResult = DialogResult.Yes Then
            ' Yes saves to the current path. A failed save returns False, so the new, open or quit
            ' operation does not go ahead and the changes are not lost.
            If ModelFileIO.SaveModel(AppState.CurrentFilePath) Then
                Return True
            Else
                Return False
            End If
        ElseIf iResult = DialogResult.No Then
            ' No lets the caller proceed and discard the unsaved changes.
            Return True
        End If

    End Function

    ''' <summary>
    ''' Here we will empty some variables before opening a new file.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub PrepareForNewFileOpenFile()

        'unsolved now
        ModelAndAnalysis.CurrentModel.Analyzed = False

        'reset some variables
        AppState.ResultKind = AppState.ResultKind2.None
        ' Results, any pending drawing mode and a move or copy waiting for its press are cleared so
        ' that nothing from the previous model is shown or continued on the new one.
        AppState.SelectionMode = AppState.DrawMode.None
        ' This must run before the cursor is reset and the history is cleared, so that no
        ' half-finished move or copy survives into the new model.
        CancelPendingMoveCopy()

        'reset to initial state
        PbxDrawing.Cursor = Cursors.Cross

        'Remove Warnings
        AnalysisController.ClearMessages()

        ' Undo is enabled only when AppState.History holds a step before the current one.
        AnalysisController.ResetHistory()
        ' The check runs right after ResetHistory, so it reads the index of the fresh history. An
        ' index of 0 means the current state is the first entry and there is nothing to undo; a
        ' negative index also disables the button.
        If AppState.HistoryIndex <= 0 Then
            BtnUndo.Enabled = False
        Else
            BtnUndo.Enabled = True
        End If

        'Set main form text
        SetMainFormText()

        'set toolstrip
        SetToolStripItems()

        'set status bar
        SetStatusBarItems()


    End Sub

    ''' <summary>
    ''' Here we will create a new file.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub NewModel(Optional askToSave As Boolean = True)

        ' Uses the same guard as OpenModel. If the save question is cancelled or the save fails,
        ' the current model, path and view are left untouched.
        If Not askToSave OrElse CheckSaveAllOKToProceed() Then

            'reset all default settings
            ModelAndAnalysis.CurrentModel.DefaultMaterial = 0
            ' The default material and section are cleared along with the model data, so a section
            ' chosen in AskDefaultSection does not carry over.
            ModelAndAnalysis.CurrentModel.DefaultSection = 0

            'reset model data
            ModelAndAnalysis.CurrentModel.Reset()

            'Set Post Processing Off
            AppState.AreWeInsideArcDeltaAngle = False

            'Reload default settings
            LoadDefaultPictureScaleSettings()

            'New Filename
            AppState.CurrentFilePath = String.Empty

            'New File
            PrepareForNewFileOpenFile()
            ' The state is captured only after the model, the path and the UI reset are complete,
            ' so the baseline is the fresh empty model.
            ModelFileIO.CaptureModelState()

            'redraw the drawing
            ViewRenderer.RenderToPictureBox(PbxDrawing, AppState.Scale, AppState.ResultKind)

        End If

    End Sub

#End Region


#Region "Info Panel"

    ''' <summary>
    ''' The setting is copied from the checkbox after unchecking it, which keeps the checkbox and
    ''' Program_ShowInfoPanel in step before visibility is applied.
    ''' </summary>
    Private Sub HideInfoPanelMenuClick(sender As Object, e As EventArgs)
        DebugCheckBox.Checked = False
        AppSettings.Current2().Program_ShowInfoPanel = DebugCheckBox.Checked
        UpdateInfoPanelVisibility()
    End Sub

    Private Sub UpdateInfoPanelVisibility()

        ' Enabled and Visible are always switched together, so a hidden panel cannot take mouse
        ' input.
        If AppSettings.Current2().Program_ShowInfoPanel Then
            PnlInfo.Enabled = True
            PnlInfo.Visible = True
        Else
            PnlInfo.Enabled = False
            PnlInfo.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Restores the default title and empties both columns. Nothing here depends on the current
    ''' model.
    ''' </summary>
    Public Sub InfoPanelClear()
        LblInfoTitle.Text = ResourceStrings.Lookup(-418967464)
        LblInfoCaptions.Text = String.Empty
        LblInfoValues.Text = String.Empty
    End Sub

    Private Sub InfoPanelMouseDown(sender As Object, e As MouseEventArgs)
        ' The offsets subtract the panel's parent-relative position from the screen cursor
        ' position. InfoPanelMouseMove subtracts the same offsets, so the panel moves by exactly
        ' the cursor's change. For example, with the cursor at X 500 and Left 120 the offset is
        ' 380; when the cursor reaches 530, Left becomes 150.
        _isDragging = True
        _dragOffsetX = System.Windows.Forms.Cursor.Position.X - PnlInfo.Left
        _dragOffsetY = System.Windows.Forms.Cursor.Position.Y - PnlInfo.Top
    End Sub

    Private Sub InfoPanelMouseMove(sender As Object, e As MouseEventArgs)
        ' The panel moves only between mouse down and mouse up, and no bounds are applied during
        ' the drag.
        If _isDragging Then
            PnlInfo.Top = System.Windows.Forms.Cursor.Position.Y - _dragOffsetY
            PnlInfo.Left = System.Windows.Forms.Cursor.Position.X - _dragOffsetX
        End If
    End Sub

    Private Sub InfoPanelMouseUp(sender As Object, e As MouseEventArgs)
        _isDragging = False
        ' Clamping is done once, on release, so a panel dragged past the drawing edge snaps back
        ' inside it.
        MakeSureInfoPanelIsInDrawing()
    End Sub


#Region "Update Info Panel Texts"
    ''' <summary>
    ''' Update InfoPanel Texts About Node
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowNodeInfo(iNodeNum As Long)

        ' iNodeNum is 1-based, and every array below is read at iNodeNum - 1. strRestrain gets one
        ' token per degree of freedom, in the order DX, DY, RZ.
        Dim strRestrain As String = String.Empty
        Dim strRestrainCode As String = String.Empty

        Dim strKXStif As String
        Dim strKYStif As String
        Dim strKZStif As String
        Dim strFX As String
        Dim strFY As String
        Dim strMZ As String
        Dim strResult As String

        'Node Number
        Dim strNodeNumber As String = ModelAndAnalysis.FormatNodeLabel(iNodeNum)

        'translate numeric values into textual information

        If ModelAndAnalysis.CurrentModel.Constraint(iNodeNum - 1).DXCon Then
            strRestrain += ResourceStrings.Lookup(-418967488)
        Else
            strRestrain += ResourceStrings.Lookup(-418967496)
        End If

        If ModelAndAnalysis.CurrentModel.Constraint(iNodeNum - 1).DYCon Then
            strRestrain += ResourceStrings.Lookup(-418967488)
        Else
            strRestrain += ResourceStrings.Lookup(-418967496)
        End If

        If ModelAndAnalysis.CurrentModel.Constraint(iNodeNum - 1).RZCon Then
            strRestrain += ResourceStrings.Lookup(-418967488)
        Else
            strRestrain += ResourceStrings.Lookup(-418967496)
        End If

        ' The five tests below are mutually exclusive, so at most one sets the code. The three
        ' combinations with RZ fixed and DX or DY free (free-free-fixed, fixed-free-fixed and
        ' free-fixed-fixed) match none of them and leave strRestrainCode empty.
        If ModelAndAnalysis.CurrentModel.Constraint(iNodeNum - 1).DXCon = False AndAlso ModelAndAnalysis.CurrentModel.Constraint(iNodeNum - 1).DYCon = False AndAlso ModelAndAnalysis.CurrentModel.Constraint(iNodeNum - 1).RZCon = False Then
            strRestrainCode = ResourceStrings.Lookup(-418967504)
        End If
        If ModelAndAnalysis.CurrentModel.Constraint(iNodeNum - 1).DXCon AndAlso ModelAndAnalysis.CurrentModel.Constraint(iNodeNum - 1).DYCon AndAlso ModelAndAnalysis.CurrentModel.Constraint(iNodeNum - 1).RZCon Then
            strRestrainCode = ResourceStrings.Lookup(-418967509)
        End If
        If ModelAndAnalysis.CurrentModel.Constraint(iNodeNum - 1).DXCon AndAlso ModelAndAnalysis.CurrentModel.Constraint(iNodeNum - 1).DYCon AndAlso ModelAndAnalysis.CurrentModel.Constraint(iNodeNum - 1).RZCon = False Then
            strRestrainCode = ResourceStrings.Lookup(-418967521)
        End If
        If ModelAndAnalysis.CurrentModel.Constraint(iNodeNum - 1).DXCon AndAlso ModelAndAnalysis.CurrentModel.Constraint(iNodeNum - 1).DYCon = False AndAlso ModelAndAnalysis.CurrentModel.Constraint(iNodeNum - 1).RZCon = False Then
            strRestrainCode = ResourceStrings.Lookup(-418967540)
        End If
        If ModelAndAnalysis.CurrentModel.Constraint(iNodeNum - 1).DXCon = False AndAlso ModelAndAnalysis.CurrentModel.Constraint(iNodeNum - 1).DYCon AndAlso ModelAndAnalysis.CurrentModel.Constraint(iNodeNum - 1).RZCon = False Then
            strRestrainCode = ResourceStrings.Lookup(-418967549)
        End If

        LblInfoTitle.Text = ResourceStrings.Lookup(-418967310) & strNodeNumber
        LblInfoCaptions.Text = ResourceStrings.Lookup(-418967322)

        ' Each zero spring or load value becomes an empty string, so its slot shows blank rather
        ' than a zero. KZStif uses the rotational stiffness decimals and units, not the
        ' translational ones.
        If ModelAndAnalysis.CurrentModel.Spring(iNodeNum - 1).KXStif.GivenValue <> 0 Then
            strKXStif = NumericMath.FormatFixedDecimals(ModelAndAnalysis.CurrentModel.Spring(iNodeNum - 1).KXStif.GivenValue, ModelAndAnalysis.CurrentModel.Decimals.Stiffness) & AlphabetLabel.GetUnitLabel(ModelAndAnalysis.CurrentModel.Units.Stiffness)
        Else
            strKXStif = String.Empty
        End If
        If ModelAndAnalysis.CurrentModel.Spring(iNodeNum - 1).KYStif.GivenValue <> 0 Then
            strKYStif = NumericMath.FormatFixedDecimals(ModelAndAnalysis.CurrentModel.Spring(iNodeNum - 1).KYStif.GivenValue, ModelAndAnalysis.CurrentModel.Decimals.Stiffness) & AlphabetLabel.GetUnitLabel(ModelAndAnalysis.CurrentModel.Units.Stiffness)
        Else
            strKYStif = String.Empty
        End If
        If ModelAndAnalysis.CurrentModel.Spring(iNodeNum - 1).KZStif.GivenValue <> 0 Then
            strKZStif = NumericMath.FormatFixedDecimals(ModelAndAnalysis.CurrentModel.Spring(iNodeNum - 1).KZStif.GivenValue, ModelAndAnalysis.CurrentModel.Decimals.RotationalStiffness) & AlphabetLabel.GetUnitLabel(ModelAndAnalysis.CurrentModel.Units.RotationalStiffness)
        Else
            strKZStif = String.Empty
        End If
        If ModelAndAnalysis.CurrentModel.NodalLoad(iNodeNum - 1).FX.GivenValue <> 0 Then
            strFX = NumericMath.FormatFixedDecimals(ModelAndAnalysis.CurrentModel.NodalLoad(iNodeNum - 1).FX.GivenValue, ModelAndAnalysis.CurrentModel.Decimals.Force) & AlphabetLabel.GetUnitLabel(ModelAndAnalysis.CurrentModel.Units.Force)
        Else
            strFX = String.Empty
        End If
        If ModelAndAnalysis.CurrentModel.NodalLoad(iNodeNum - 1).FY.GivenValue <> 0 Then
            strFY = NumericMath.FormatFixedDecimals(ModelAndAnalysis.CurrentModel.NodalLoad(iNodeNum - 1).FY.GivenValue, ModelAndAnalysis.CurrentModel.Decimals.Force) & AlphabetLabel.GetUnitLabel(ModelAndAnalysis.CurrentModel.Units.Force)
        Else
            strFY = String.Empty
        End If
        If ModelAndAnalysis.CurrentModel.NodalLoad(iNodeNum - 1).MZ.GivenValue <> 0 Then
            strMZ = NumericMath.FormatFixedDecimals(ModelAndAnalysis.CurrentModel.NodalLoad(iNodeNum - 1).MZ.GivenValue, ModelAndAnalysis.CurrentModel.Decimals.Moment) & AlphabetLabel.GetUnitLabel(ModelAndAnalysis.CurrentModel.Units.Moment)
        Else
            strMZ = String.Empty
        End If
        ' The resultant is the magnitude of the in-plane force: FX 3 and FY 4 give Sqrt(9 + 16) =
        ' 5, formatted with the Force decimals. MZ is not part of it, and when both forces are
        ' zero the slot is blank.
        If ModelAndAnalysis.CurrentModel.NodalLoad(iNodeNum - 1).FX.GivenValue <> 0 OrElse ModelAndAnalysis.CurrentModel.NodalLoad(iNodeNum - 1).FY.GivenValue <> 0 Then
            strResult = NumericMath.FormatFixedDecimals(Math.Sqrt(ModelAndAnalysis.CurrentModel.NodalLoad(iNodeNum - 1).FX.GivenValue ^ 2 + ModelAndAnalysis.CurrentModel.NodalLoad(iNodeNum - 1).FY.GivenValue ^ 2), ModelAndAnalysis.CurrentModel.Decimals.Force) & AlphabetLabel.GetUnitLabel(ModelAndAnalysis.CurrentModel.Units.Force)
        Else
            strResult = String.Empty
        End If
        ' The values are joined in a fixed order, with separators between them: X, Y, restraint
        ' code, restraint tokens, the three spring stiffnesses, FX, FY, MZ and the resultant.
        ' Coordinates here are the given values, not converted ones.
        LblInfoValues.Text = NumericMath.FormatFixedDecimals(ModelAndAnalysis.CurrentModel.Node(iNodeNum - 1).X.GivenValue, ModelAndAnalysis.CurrentModel.Decimals.Coordinates) & AlphabetLabel.GetUnitLabel(ModelAndAnalysis.CurrentModel.Units.Coordinates) & ResourceStrings.Lookup(-418953302) &
                             NumericMath.FormatFixedDecimals(ModelAndAnalysis.CurrentModel.Node(iNodeNum - 1).Y.GivenValue, ModelAndAnalysis.CurrentModel.Decimals.Coordinates) & AlphabetLabel.GetUnitLabel(ModelAndAnalysis.CurrentModel.Units.Coordinates) & ResourceStrings.Lookup(-418953302) &
                             strRestrainCode & ResourceStrings.Lookup(-418952749) & strRestrain & ResourceStrings.Lookup(-418967192) & strKXStif & ResourceStrings.Lookup(-418953302) & strKYStif & ResourceStrings.Lookup(-418953302) & strKZStif & ResourceStrings.Lookup(-418953302) & strFX & ResourceStrings.Lookup(-418953302) & strFY & ResourceStrings.Lookup(-418953302) & strMZ & ResourceStrings.Lookup(-418953302) & strResult

    End Sub

    ''' <summary>
    ''' Update InfoPanel Texts About Element
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowElementInfo(iElementNum As Long)

        'Element Number
        ModelAndAnalysis.FormatElementLabel(iElementNum)

        Dim iLNode As Long = ModelAndAnalysis.CurrentModel.Element(iElementNum - 1).NodeI
        Dim iRNode As Long = ModelAndAnalysis.CurrentModel.Element(iElementNum - 1).NodeJ
        Dim iMaterialNum As Long = ModelAndAnalysis.CurrentModel.Element(iElementNum - 1).Material
        Dim iMaterialValue As Double = ModelAndAnalysis.CurrentModel.Material(iMaterialNum - 1).E.GivenValue
        ModelAndAnalysis.CurrentModel.Material(iMaterialNum - 1).E.ValueInUnits(ModelAndAnalysis.QuantityKind.ElasticModulus, ModelAndAnalysis.CurrentModel.Units)
        Dim dDensity As Double = ModelAndAnalysis.CurrentModel.Material(iMaterialNum - 1).d.GivenValue
        ' The density in display units is used both for the mass below and for the zero test that
        ' decides whether density and mass are shown.
        Dim dDensityDisplay As Double = ModelAndAnalysis.CurrentModel.Material(iMaterialNum - 1).d.ValueInUnits(ModelAndAnalysis.QuantityKind.Density, ModelAndAnalysis.CurrentModel.Units)
        Dim iSectionNum As Long = ModelAndAnalysis.CurrentModel.Element(iElementNum - 1).Section
        Dim iSectionValue As Double = ModelAndAnalysis.CurrentModel.Section(iSectionNum - 1).Area.GivenValue
        Dim dAreaDisplay As Double = ModelAndAnalysis.CurrentModel.Section(iSectionNum - 1).Area.ValueInUnits(ModelAndAnalysis.QuantityKind.Area, ModelAndAnalysis.CurrentModel.Units)
        Dim iSectionMomentOfInertia As Double = ModelAndAnalysis.CurrentModel.Section(iSectionNum - 1).I.GivenValue
        ModelAndAnalysis.CurrentModel.Section(iSectionNum - 1).I.ValueInUnits(ModelAndAnalysis.QuantityKind.MomentOfInertia, ModelAndAnalysis.CurrentModel.Units)

        'Length and angle
        Dim LNODE_GEOMETRY As New MathGeometry.TwoDPoint
        LNODE_GEOMETRY.X = ModelAndAnalysis.CurrentModel.Node(iLNode - 1).X.ValueInUnits(ModelAndAnalysis.QuantityKind.Coordinates, ModelAndAnalysis.CurrentModel.Units)
        LNODE_GEOMETRY.Y = ModelAndAnalysis.CurrentModel.Node(iLNode - 1).Y.ValueInUnits(ModelAndAnalysis.QuantityKind.Coordinates, ModelAndAnalysis.CurrentModel.Units)
        Dim RNODE_GEOMETRY As MathGeometry.TwoDPoint
        RNODE_GEOMETRY.X = ModelAndAnalysis.CurrentModel.Node(iRNode - 1).X.ValueInUnits(ModelAndAnalysis.QuantityKind.Coordinates, ModelAndAnalysis.CurrentModel.Units)
        RNODE_GEOMETRY.Y = ModelAndAnalysis.CurrentModel.Node(iRNode - 1).Y.ValueInUnits(ModelAndAnalysis.QuantityKind.Coordinates, ModelAndAnalysis.CurrentModel.Units)
        ' The length comes from node coordinates converted to display units. Nodes at (0,0) and
        ' (3,4) give Sqrt(9 + 16) = 5, which is then converted back with the Length1 kind for
        ' display.
        Dim LENGTH As Double = Math.Sqrt(((LNODE_GEOMETRY.X - RNODE_GEOMETRY.X) ^ 2) + ((LNODE_GEOMETRY.Y - RNODE_GEOMETRY.Y) ^ 2))
        Dim dLength As Double = UnitConversion.ConvertToBase(LENGTH, ModelAndAnalysis.QuantityKind.Length1, ModelAndAnalysis.CurrentModel.Units)
        ' The volume is length times area, both in display units, and the mass is that volume
        ' times the display density. Each is then converted with its own quantity kind.
        Dim dVolumeDisplay As Double = LENGTH * dAreaDisplay
        Dim dVolume As Double = UnitConversion.ConvertToBase(dVolumeDisplay, ModelAndAnalysis.QuantityKind.Volume, ModelAndAnalysis.CurrentModel.Units)
        Dim dMass As Double = UnitConversion.ConvertToBase(dVolumeDisplay * dDensityDisplay, ModelAndAnalysis.QuantityKind.Mass, ModelAndAnalysis.CurrentModel.Units)
        Dim elementVector As New Geometry2.Vector2(RNODE_GEOMETRY.X - LNODE_GEOMETRY.X, RNODE_GEOMETRY.Y - LNODE_GEOMETRY.Y)
        Dim angle As Double = elementVector.Angle()
        angle = NumericMath.RadiansToDegrees(angle)
        Dim dAngle As Double = UnitConversion.ConvertToBase(angle, ModelAndAnalysis.QuantityKind.Angle, ModelAndAnalysis.CurrentModel.Units)

        LblInfoTitle.Text = ResourceStrings.Lookup(-418944879) & ModelAndAnalysis.FormatElementLabel(iElementNum)
        LblInfoCaptions.Text = ResourceStrings.Lookup(-418967198)

        'Density
        Dim strDensity As String
        Dim strMass As String
        ' Density and mass appear only for a non-zero display density; otherwise both slots are
        ' blank. The density string prints the given value, not the converted one.
        If dDensityDisplay <> 0 Then
            strDensity = NumericMath.FormatFixedDecimals(dDensity, ModelAndAnalysis.CurrentModel.Decimals.Density) & ResourceStrings.Lookup(-418953341) & ModelAndAnalysis.CurrentModel.Units.Density

            strMass = NumericMath.FormatFixedDecimals(dMass, ModelAndAnalysis.CurrentModel.Decimals.Mass) & ResourceStrings.Lookup(-418953341) & ModelAndAnalysis.CurrentModel.Units.Mass
        Else
            strDensity = String.Empty
            strMass = String.Empty
        End If
        Dim strMomentOFIntertia As String = NumericMath.FormatFixedDecimals(iSectionMomentOfInertia, ModelAndAnalysis.CurrentModel.Decimals.MomentOfInertia)
        LblInfoValues.Text = ModelAndAnalysis.FormatNodeLabel(iLNode) & ResourceStrings.Lookup(-418969474) & ModelAndAnalysis.FormatNodeLabel(iRNode) & ResourceStrings.Lookup(-418953302) &
                            iMaterialNum & ResourceStrings.Lookup(-418944950) & ModelAndAnalysis.CurrentModel.Material(iMaterialNum - 1).Name & ResourceStrings.Lookup(-418953302) & strDensity & ResourceStrings.Lookup(-418953302) & NumericMath.FormatFixedDecimals(iMaterialValue, ModelAndAnalysis.CurrentModel.Decimals.ElasticModulus) & ResourceStrings.Lookup(-418953341) & ModelAndAnalysis.CurrentModel.Units.ElasticModulus & ResourceStrings.Lookup(-418953302) &
                            iSectionNum & ResourceStrings.Lookup(-418944950) & ModelAndAnalysis.CurrentModel.Section(iSectionNum - 1).Name & ResourceStrings.Lookup(-418953302) & NumericMath.FormatFixedDecimals(iSectionValue, ModelAndAnalysis.CurrentModel.Decimals.Area) & ResourceStrings.Lookup(-418953341) & ModelAndAnalysis.CurrentModel.Units.Area & ResourceStrings.Lookup(-418953302) & strMomentOFIntertia & ResourceStrings.Lookup(-418953341) & ModelAndAnalysis.CurrentModel.Units.MomentOfInertia & ResourceStrings.Lookup(-418953302) &
                            NumericMath.FormatFixedDecimals(dLength, ModelAndAnalysis.CurrentModel.Decimals.Length1) & ResourceStrings.Lookup(-418953341) & ModelAndAnalysis.CurrentModel.Units.Length1 & ResourceStrings.Lookup(-418953302) & NumericMath.FormatFixedDecimals(dAngle, ModelAndAnalysis.CurrentModel.Decimals.Angle) & ResourceStrings.Lookup(-418953341) & ModelAndAnalysis.CurrentModel.Units.Angle & ResourceStrings.Lookup(-418953302) &
                            NumericMath.FormatFixedDecimals(dVolume, ModelAndAnalysis.CurrentModel.Decimals.Volume) & ResourceStrings.Lookup(-418953341) & ModelAndAnalysis.CurrentModel.Units.Volume & ResourceStrings.Lookup(-418953302) & strMass & ResourceStrings.Lookup(-418953302)


    End Sub

#End Region

#End Region

#Region "Picture Box Drawing"

    Private Sub InfoPanelPaint(sender As Object, e As PaintEventArgs)
        ' The light gray border is redrawn on every paint of the panel, so it survives resizing
        ' and dragging.
        ControlPaint.DrawBorder(e.Graphics, PnlInfo.ClientRectangle,
                                System.Drawing.Color.LightGray, ButtonBorderStyle.Solid)
    End Sub

    ''' <summary>
    ''' Each axis is clamped first to the lower bound and then to the upper one. With drawing Left
    ''' 10 and Width 600, a 200-wide panel can sit between Left 10 and 410, so Left 450 becomes 410.
    ''' If the panel is wider than the drawing, the upper bound is smaller than the lower one and
    ''' wins: a 150-wide drawing at Left 10 gives Left -40, with the right edges aligned and the
    ''' panel overhanging on the left. The vertical clamp behaves the same way, aligning the bottom
    ''' edges.
    ''' </summary>
    Public Sub MakeSureInfoPanelIsInDrawing()

        'Horizontally check if info panel exists inside drawing and does not go outside to the left or right
        Dim iDrawingLeft As Integer = PbxDrawing.Left
        Dim iDrawingWidth As Integer = PbxDrawing.Width
        Dim iDrawingRight As Integer = iDrawingWidth + PbxDrawing.Left
        Dim iInfoPanelWidth As Integer = PnlInfo.Width
        Dim iInfoPanelMinLeft As Integer = iDrawingLeft
        Dim iInfoPanelMaxLeft As Integer = iDrawingRight - iInfoPanelWidth
        If PnlInfo.Left < iInfoPanelMinLeft Then PnlInfo.Left = iInfoPanelMinLeft
        If PnlInfo.Left > iInfoPanelMaxLeft Then PnlInfo.Left = iInfoPanelMaxLeft

        'Vertically check if info panel exists inside drawing and does not go outside to up or down
        Dim iDrawingTop As Integer = PbxDrawing.Top
        Dim iDrawingHeight As Integer = PbxDrawing.Height
        Dim iDrawingBottom As Integer = iDrawingHeight + PbxDrawing.Top
        Dim iInfoPanelHeight As Integer = PnlInfo.Height
        Dim iInfoPanelMinTop As Integer = iDrawingTop
        Dim iInfoPanelMaxTop As Integer = iDrawingBottom - iInfoPanelHeight
        If PnlInfo.Top < iInfoPanelMinTop Then PnlInfo.Top = iInfoPanelMinTop
        If PnlInfo.Top > iInfoPanelMaxTop Then PnlInfo.Top = iInfoPanelMaxTop

    End Sub

    Private Sub RedrawDrawingArea(sender As Object, e As EventArgs)
        ' Invalidate only queues a repaint, so several calls before the next paint result in a
        ' single redraw.
        PbxDrawing.Invalidate()
    End Sub

#End Region


End Class
