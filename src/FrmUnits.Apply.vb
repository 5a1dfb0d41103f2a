' Applies the unit choices made on this form to the current model and then closes the form. The
' Apply click handler checks the combo boxes and then takes one of three paths. If nothing was
' read as changed, it closes. If the units match the model, it copies seven quantities straight
' into the model. Otherwise it lists the differing units and asks whether to convert the model.
' Each path that closes clears _initializing first, because the Closing handler clicks Apply
' itself while that flag is set. The other handlers clear JustLoadedForm once the form is shown
' and open a help topic.
Option Explicit On

Imports System.Math
Imports System.Runtime.InteropServices

Partial Public Class FrmUnits
    Inherits Form



    Private Sub ApplyAndClose(ByVal sender As Object, ByVal e As EventArgs) Handles btn_UnitApply.Click

        Dim isComboChanged As Boolean = True


        ' Invalid selections stop here with a warning, so the form stays open and nothing in the
        ' model or settings is touched.
        If Not AreComboBoxesAcceptable() Then
            MsgBox(ResourceStrings.Lookup(-418924371), MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, AppState.ProgramTitle)
            Exit Sub
        End If

        ' A False result ends the apply without any comparison against the model, though decimal
        ' settings and status bar labels are still refreshed.
        If Not ReadUnitsIfChanged() Then
            SaveDecimalSettings()
            My.Forms.FrmMain.SetStatusBarItems()        ' Put units labels on status bar
            ' Cleared before Close so that the Closing handler does not click OK a second time.
            ' Close, not Dispose (FormClosed disposes the form): under Mono a modal form disposed
            ' without closing leaves its owner disabled.
            _initializing = False
            Me.Close()
            AppState.UnitsConfirmed = True
            Exit Sub
        End If

        If Not UnitsDifferFromModel() Then ' True means no changes were made in settings. So accept original file data.


            ' These seven quantities are never part of the change list built below, so they are
            ' written directly from the text boxes without a conversion prompt.
            With ModelAndAnalysis.CurrentModel.Units

                .SectionDims = Me.TxT_lbw.Text
                .Angle = Me.TxT_t.Text
                .Length1 = Me.Txt_Dir_y.Text
                .Volume = Me.TxT_dposy_a1.Text
                .Mass = Me.TxT_dposy_a2.Text
                .Displacement = Me.TxT_tw.Text
                .Rotation = Me.Txt_Dir_y_stiff.Text

            End With

            SaveDecimalSettings()
            My.Forms.FrmMain.SetStatusBarItems()
            AppState.UnitsConfirmed = True
            ' Cleared before Close for the same reason as the early exit above.
            _initializing = False
            Me.Close()              ' Quits the current version of units page
            Exit Sub

        End If


        ' Snapshot of every selection on the form, compared field by field with the model's units
        ' and passed to ConvertModelUnits if the user accepts.
        Dim UnitsCurrent As ModelAndAnalysis.UnitsStructure

        With UnitsCurrent
            ' Load current combo box settings into display structure

            .Coordinates = Me.TxT_gdl.Text
            .Acceleration = Me.TxT_dposx.Text
            .ElasticModulus = Me.TxT_osp.Text
            .Density = Me.TxT_ninch.Text
            .Area = Me.TxT_disp.Text
            .MomentOfInertia = Me.TxT_ccls.Text
            .SectionDims = Me.TxT_lbw.Text
            .Stiffness = Me.TxT_h.Text
            .RotationalStiffness = Me.Txt_Dir_z.Text
            .Force = Me.Txt_Dir_x.Text
            .Moment = Me.TxT_b.Text
            .DistributedLoad = Me.TxT_l.Text
            .Angle = Me.TxT_t.Text
            .Length1 = Me.Txt_Dir_y.Text
            .Volume = Me.TxT_dposy_a1.Text
            .Mass = Me.TxT_dposy_a2.Text
            .Displacement = Me.TxT_tw.Text
            .Rotation = Me.Txt_Dir_y_stiff.Text

        End With

        Dim Output As String = String.Empty
        ' Set only by a coordinates change; after the dialog it triggers a model redraw on the
        ' main form's picture box.
        Dim doChangeCoords As Boolean = False

        ' Only eleven quantities are compared here, and each one that differs adds its name
        ' followed by ", ".
        With ModelAndAnalysis.CurrentModel.Units
            ' Build text message of changes

            If .Coordinates <> UnitsCurrent.Coordinates Then
                Output = Output & ".coordinates" & ", "
                doChangeCoords = True
            End If
            If .Acceleration <> UnitsCurrent.Acceleration Then
                Output = Output & ".acceleration" & ", "
            End If
            If .ElasticModulus <> UnitsCurrent.ElasticModulus Then
                Output = Output & ".elastic modulus" & ", "
            End If
            If .Density <> UnitsCurrent.Density Then
                Output = Output & ".density" & ", "
            End If
            If .Area <> UnitsCurrent.Area Then
                Output = Output & ".area" & ", "
            End If
            If .MomentOfInertia <> UnitsCurrent.MomentOfInertia Then
                Output = Output & ".moment of inertia" & ", "
            End If

            If .Stiffness <> UnitsCurrent.Stiffness Then
                Output = Output & ".translational spring stiffness" & ", "
            End If
            If .RotationalStiffness <> UnitsCurrent.RotationalStiffness Then
                Output = Output & ".rotational spring stiffness" & ", "
            End If

            If .Force <> UnitsCurrent.Force Then
                Output = Output & ".force" & ", "
            End If
            If .Moment <> UnitsCurrent.Moment Then
                Output = Output & ".moment" & ", "
            End If
            If .DistributedLoad <> UnitsCurrent.DistributedLoad Then
                Output = Output & ".distributed load" & ", "
            End If


            ' Example: if coordinates and force differ, Output is ".coordinates, .force, ", and
            ' removing the last two characters leaves ".coordinates, .force".
            Output = Output.Substring(0, Output.Length - 2) ' Takes out last comma
            Output = Output & " can be changed. " & vbCr _
                & "Do you wish to make the changes?"

            ' Select Case on a Boolean: False means the model has content that might be converted.
            ' The isComboChanged case below catches True.
            Select Case ModelAndAnalysis.CurrentModel.IsEmpty()          ' Determines whether there is anything to change

                Case False

                    ' With a model unit-system index of 0, no conversion is offered; only decimal
                    ' settings, the units display and the confirmed flag are updated.
                    If .UnitSystemIndex() = 0 Then
                        MessageBox.Show("No settings changes were made. Original file data are retained", AppState.ProgramTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        SaveDecimalSettings()
                        UpdateUnitsDisplay()
                        AppState.UnitsConfirmed = True
                    Else

                        ' The same applies when the form's own selections give index 0.
                        If UnitsCurrent.UnitSystemIndex() = 0 Then

                            MessageBox.Show("Settings are identical to original data. Original file data are retained", _
                                            AppState.ProgramTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            SaveDecimalSettings()
                            UpdateUnitsDisplay()
                            AppState.UnitsConfirmed = True

                        Else

                            ProgressLogger.WriteHeader(New String() {ResourceStrings.Lookup(-418970085), ResourceStrings.Lookup(-419019762), ResourceStrings.Lookup(-418952385)})

                            ' Yes converts the model to UnitsCurrent after saving decimal
                            ' settings. No keeps the model values but still refreshes the display.
                            ' Cancel returns without closing, leaving UnitsConfirmed False and
                            ' _initializing unchanged.
                            Select Case MessageBox.Show("A current units setting is" & vbCr & Output & ResourceStrings.Lookup(-419019476), AppState.ProgramTitle, MessageBoxButtons.YesNoCancel, _
                                                               MessageBoxIcon.Question)
                                Case DialogResult.Yes
                                    SaveDecimalSettings()
                                    ConvertModelUnits(UnitsCurrent)
                                    UpdateUnitsDisplay()
                                    AppState.UnitsConfirmed = True
                                Case DialogResult.No
                                    SaveDecimalSettings()
                                    UpdateUnitsDisplay()
                                    AppState.UnitsConfirmed = True
                                Case DialogResult.Cancel
                                    AppState.UnitsConfirmed = False
                                    Exit Sub
                            End Select
                        End If
                    End If

                ' isComboChanged is always True, so this case runs when IsEmpty
                ' returns True; no conversion is offered then.
                Case isComboChanged
                    SaveDecimalSettings()
                    UpdateUnitsDisplay()
                    AppState.UnitsConfirmed = True

            End Select

        End With


        ' Reached by every outcome except Cancel, so the status bar labels always reflect the
        ' final choice.
        My.Forms.FrmMain.SetStatusBarItems()
        ' Cleared before Close so that Closing does not trigger OK again.
        _initializing = False
        ' This runs whenever the coordinates unit differed, including when the user answered No,
        ' and redraws the model view before the form closes.
        If doChangeCoords Then
            AppState.ResultKind = AppState.ResultKind2.Model
            ViewRenderer.AnimateView(My.Forms.FrmMain.PbxDrawing, AppState.Scale, False, True, AppState.ResultKind)
            ViewRenderer.RenderToPictureBox(My.Forms.FrmMain.PbxDrawing, AppState.Scale, AppState.ResultKind)
        End If
        Me.Close()

    End Sub

    ''' <summary>
    ''' Runs on every close attempt. Open dialogs are closed first.
    ''' </summary>
    Private Sub ApplyUnitChanges(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        AnalysisController.CloseOpenDialogs()

        ' The flag is still set only when the close did not come through a path in ApplyAndClose
        ' that clears it. In that case the same apply logic is run through the button.
        If _initializing Then
            btn_UnitApply.PerformClick()     ' This is for reopening the form if changes are not accepted.
        End If

    End Sub

    Private Sub HandleShown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown

        ' Cleared once the form is first displayed, so later code can tell the initial load apart
        ' from user interaction.
        JustLoadedForm = False
    End Sub

    Private Sub HandleHelpRequested(sender As System.Object, e As System.EventArgs) Handles btn_UnitAdd.Click
        ' Opens the application help file at the topic keyword registered with HelpProvider1 for
        ' this form, with the parent form as owner.
        System.Windows.Forms.Help.ShowHelp(Me.ParentForm, AppSettings.Current2().App_HelpFile, HelpNavigator.Topic, HelpProvider1.GetHelpKeyword(Me))
    End Sub

End Class
