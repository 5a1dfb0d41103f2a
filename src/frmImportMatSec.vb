' Imports materials and sections from another model file into the current model when OK is
' pressed. The OK handler loads the chosen file into a separate ModelStructure. For each checked
' box, it then appends either every entry from that file or only the entries with no exact match
' in the current model, growing the shared CurrentModel arrays and their counts together.
' Afterwards it refreshes the main window, reports the counts in a message box and closes, and
' closing disposes the form through the FormClosing handler.
Imports PelsaNex.ModelAndAnalysis
Public Class frmImportMatSec

    ''' <summary>
    ''' Cancel and OK both end in Close, so this handler is where the form gets disposed in either
    ''' case.
    ''' </summary>
    Private Sub frmImportMatSec_Closing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' This button opens the application help file at the topic keyword set on this form, with the
    ''' parent form as the help owner.
    ''' </summary>
    Private Sub BrowseFileBtn_Click(sender As Object, e As EventArgs) Handles BrowseFileBtn.Click
        Help.ShowHelp(Me.ParentForm, My.Settings.App_HelpFile, HelpNavigator.Topic, HelpProvider1.GetHelpKeyword(Me))

    End Sub

    ''' <summary>
    ''' The file is read into its own structure, so the current model changes only when entries are
    ''' copied across below.
    ''' </summary>
    Private Sub OkButton_Click(sender As Object, e As EventArgs) Handles OkButton.Click
        Dim bRETURN As Boolean
        Dim sRETURN As String = String.Empty
        ' Empty, so LoadModel asks for the file to import; it hands back the name of the file read.
        Dim btFILE As String = String.Empty
        Dim stFILE As New ModelStructure
        Dim iTMP As Integer
        Dim xTemp As Integer
        ' Assigning Nothing to an Integer gives zero, so both counts start at zero until they are
        ' set from the loaded file.
        Dim nMAT As Integer = Nothing
        ' The dup counters count only what was actually added, and the summary message reports
        ' them beside the file's counts.
        Dim nMATdup As Integer = 0
        Dim nSEC As Integer = Nothing
        Dim nSECdup As Integer = 0
        Dim iMAT As Long
        Dim iSEC As Long
        Dim sName As String
        Dim dRho As Double
        Dim dEm As Double
        Dim bFOUND As Boolean
        Dim dAREA As Double
        Dim dMOI As Double
        Dim iSECCOUNT As Integer

        bRETURN = ModelFileIO.LoadModel(stFILE, Nothing, False, btFILE, True, String.Empty)
        If bRETURN Then
            AppState.SelectionMode = AppState.DrawMode.None
            'newly set mouse cursor for input
            My.Forms.FrmMain.PbxDrawing.Cursor = Cursors.Cross

            nMAT = stFILE.NumMATERIALS
            nSEC = stFILE.NumSECTIONS

            If chkMaterials.Checked Then
                If Not chkMaterialOverwrite.Checked Then

                    ' The count is raised first because both the ReDim and the target index below
                    ' are derived from it. For example, 3 existing plus 2 imported gives 5 slots
                    ' with indices 0 to 4, and file entries 1 and 2 land at 5-2+1-1 = 3 and 4.
                    CurrentModel.NumMATERIALS += nMAT
                    nMATdup += nMAT
                    ReDim Preserve CurrentModel.Material(CurrentModel.NumMATERIALS - 1)

                    For iTMP = 1 To nMAT

                        ' Only Name, d and E are assigned for each entry; other fields of the new
                        ' slots keep whatever ReDim Preserve gives them.
                        CurrentModel.Material(CurrentModel.NumMATERIALS - nMAT + iTMP - 1).Name = stFILE.Material(iTMP - 1).Name
                        CurrentModel.Material(CurrentModel.NumMATERIALS - nMAT + iTMP - 1).d = stFILE.Material(iTMP - 1).d
                        CurrentModel.Material(CurrentModel.NumMATERIALS - nMAT + iTMP - 1).E = stFILE.Material(iTMP - 1).E

                    Next
                Else
                    If chkMaterialOverwrite.Checked Then
                        For xTemp = 1 To nMAT
                            sName = stFILE.Material(xTemp - 1).Name
                            dRho = stFILE.Material(xTemp - 1).d.GivenValue
                            dEm = stFILE.Material(xTemp - 1).E.GivenValue
                            bFOUND = False

                            ' An existing material is a match only if the name and both given
                            ' values are exactly equal, and any single difference appends the
                            ' imported one as a new entry.
                            For iMAT = 1 To CurrentModel.NumMATERIALS
                                If CurrentModel.Material(iMAT - 1).Name = sName AndAlso
                                        CurrentModel.Material(iMAT - 1).d.GivenValue = dRho AndAlso
                                        CurrentModel.Material(iMAT - 1).E.GivenValue = dEm Then
                                    bFOUND = True
                                    Exit For
                                End If
                            Next
                            If bFOUND = False Then
                                ' Each unmatched material grows the array by one, so later file
                                ' entries are also compared against materials added earlier in
                                ' this same loop.
                                CurrentModel.NumMATERIALS += 1
                                nMATdup += 1
                                ReDim Preserve CurrentModel.Material(CurrentModel.NumMATERIALS - 1)
                                CurrentModel.Material(CurrentModel.NumMATERIALS - 1).Name = sName
                                CurrentModel.Material(CurrentModel.NumMATERIALS - 1).d.GivenValue = dRho
                                CurrentModel.Material(CurrentModel.NumMATERIALS - 1).E.GivenValue = dEm
                            End If
                        Next

                    End If


                End If
            End If

            'Sections
            If chkSections.Checked Then
                If Not chkSectionsOverwrite.Checked Then

                    ' Sections use the same append scheme as materials: raise the count, resize,
                    ' then fill the last nSEC slots in file order.
                    CurrentModel.NumSECTIONS += nSEC
                    nSECdup += nSEC
                    ReDim Preserve CurrentModel.Section(CurrentModel.NumSECTIONS - 1)

                    For iSECCOUNT = 1 To nSEC

                        CurrentModel.Section(CurrentModel.NumSECTIONS - nSEC + iSECCOUNT - 1).Name = stFILE.Section(iSECCOUNT - 1).Name
                        CurrentModel.Section(CurrentModel.NumSECTIONS - nSEC + iSECCOUNT - 1).Area = stFILE.Section(iSECCOUNT - 1).Area
                        CurrentModel.Section(CurrentModel.NumSECTIONS - nSEC + iSECCOUNT - 1).I = stFILE.Section(iSECCOUNT - 1).I
                    Next
                Else
                    If chkSectionsOverwrite.Checked Then
                        For xTemp = 1 To nSEC
                            sName = stFILE.Section(xTemp - 1).Name
                            dAREA = stFILE.Section(xTemp - 1).Area.GivenValue
                            dMOI = stFILE.Section(xTemp - 1).I.GivenValue
                            bFOUND = False

                            For iSEC = 1 To CurrentModel.NumSECTIONS
                                If CurrentModel.Section(iSEC - 1).Name = sName AndAlso
                                        CurrentModel.Section(iSEC - 1).Area.GivenValue = dAREA AndAlso
                                        CurrentModel.Section(iSEC - 1).I.GivenValue = dMOI Then
                                    bFOUND = True
                                    Exit For
                                End If
                            Next
                            If bFOUND = False Then
                                CurrentModel.NumSECTIONS += 1
                                nSECdup += 1
                                ReDim Preserve CurrentModel.Section(CurrentModel.NumSECTIONS - 1)
                                CurrentModel.Section(CurrentModel.NumSECTIONS - 1).Name = sName
                                CurrentModel.Section(CurrentModel.NumSECTIONS - 1).Area.GivenValue = dAREA
                                CurrentModel.Section(CurrentModel.NumSECTIONS - 1).I.GivenValue = dMOI
                            End If
                        Next

                    End If

                End If
            End If

            ' The message text depends on which boxes are checked; with neither checked it stays
            ' empty, while the main window is still refreshed below.
            If chkMaterials.Checked = True AndAlso chkSections.Checked = True Then
                sRETURN += "Frame Data imported successfully!" & vbCrLf & "from file named " & (System.IO.Path.GetFileName(btFILE)) & vbCrLf
                sRETURN += "Material count found in file = " & CStr(nMAT) & vbCrLf
                sRETURN += "Total material Data imported into current model = " & CStr(nMATdup) & vbCrLf & vbCrLf
                sRETURN += "Section count found in file = " & CStr(nSEC) & vbCrLf
                sRETURN += "Total section Data imported into current model = " & CStr(nSECdup) & vbCrLf
            ElseIf chkMaterials.Checked = True AndAlso chkSections.Checked = False Then
                sRETURN += "Material Data imported successfully!" & vbCrLf & "from file named " & (System.IO.Path.GetFileName(btFILE)) & vbCrLf
                sRETURN += "Material count found in file = " & CStr(nMAT) & vbCrLf
                sRETURN += "Total material Data imported into current model = " & CStr(nMATdup) & vbCrLf
            ElseIf chkMaterials.Checked = False AndAlso chkSections.Checked = True Then
                sRETURN += "Section Data imported successfully!" & vbCrLf & "from file named " & (System.IO.Path.GetFileName(btFILE)) & vbCrLf
                sRETURN += "Section count found in file = " & CStr(nSEC) & vbCrLf
                sRETURN += "Total section Data imported into current model = " & CStr(nSECdup) & vbCrLf
            End If

            ' The main window shows the new materials and sections: its status bar (which also gives
            ' the model its default material and section) and the tools that need them.
            My.Forms.FrmMain.SetStatusBarItems()
            My.Forms.FrmMain.SetToolStripItems()

            ' MsgBox is modal, so the form stays open until the summary is dismissed.
            MsgBox(sRETURN, MsgBoxStyle.Information, AppState.ProgramTitle)

            ' Close (FormClosing disposes the form): a modal form disposed from its own handler
            ' without closing leaves its owner window disabled under Mono.
            Close()

        Else
            ' When LoadModel returns False, the form closes and the current model, cursor and
            ' selection mode are left as they were.
            Close()
        End If
    End Sub

End Class
