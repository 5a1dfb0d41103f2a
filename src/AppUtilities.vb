''' <summary>
''' Helpers of the main window and the model files: splitting file lines, version texts and
''' addresses, file names for titles and dialogs, the model undo history and the view zoom.
''' </summary>
Module AppUtilities

    Public ClockTimer As New Timer With {.Interval = 1000}

    Public Sub OnClockTick(ByVal sender As Object, ByVal e As EventArgs)
        My.Forms.FrmMain.SetStatusBarItems()
    End Sub

    ''' <summary>
    ''' The fields of a model-file line: the text between the field separators and the unit
    ''' separators that the model's ToString methods and SaveModel write. Empty fields are dropped.
    ''' </summary>
    Public Function SplitLine(ByVal line As String) As String()
        Return line.Split(New String() {ResourceStrings.Lookup(-418954756), ResourceStrings.Lookup(-418953341)}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>The parts of a version text such as 1.2.3.4; '$' separates lines as well.</summary>
    Public Function SplitVersion(ByVal text As String) As String()
        Return text.Split(New Char() {"."c, "$"c})
    End Function

    Public Function NormalizeUnitName(ByVal name As String) As String
        Return Trim(name)
    End Function

    ''' <summary>
    ''' The address a setting holds. The settings of this machine hold plain addresses, so there is
    ''' nothing to decode and the key is not used.
    ''' </summary>
    Public Function DecodeSetting(ByVal setting As String, ByVal key As String) As String
        Return setting
    End Function

    Public Function URL_Combine(ByVal root As String, ByVal path As String) As String
        Return root.TrimEnd("/"c) & "/" & path.TrimStart("/"c)
    End Function

    Public Sub WriteLog(ByVal text As String)
        AnalysisController.LogMessage(My.Forms.FrmMain.MessageLog, text, AnalysisController.MessageKind.Information, 4)
    End Sub

    Public Function VersionDescription(ByVal v As Version) As String
        Return v.Major & "." & v.Minor & " (build " & v.Build & ", revision " & v.Revision & ")"
    End Function

    Public Function GetProductNameAndVersion() As String
        Return My.Application.Info.ProductName & " " & My.Application.Info.Version.ToString()
    End Function

    ''' <summary>The model file's name for the window title; "Model" before the first save.</summary>
    Public Function GetFileTitle() As String
        Return IO.Path.GetFileName(DefaultFileName())
    End Function

    Public Function GetModelFileTitle() As String
        Return IO.Path.GetFileNameWithoutExtension(DefaultFileName())
    End Function

    ''' <summary>The name the save dialog offers: the model's file, or "Model" for a new one.</summary>
    Public Function DefaultFileName() As String
        If String.IsNullOrEmpty(AppState.CurrentFilePath) Then Return "Model"
        Return AppState.CurrentFilePath
    End Function

    ''' <summary>Steps back to the previous model of the undo history.</summary>
    Public Sub Undo()
        If AppState.HistoryIndex < 1 Then Return
        AppState.HistoryIndex -= 1
        CurrentModel = DeepCopy(AppState.History(AppState.HistoryIndex))
        AnalysisController.RefreshResults()
    End Sub

    Public Sub Redo()
        If AppState.HistoryIndex >= AppState.History.Length - 1 Then Return
        AppState.HistoryIndex += 1
        CurrentModel = DeepCopy(AppState.History(AppState.HistoryIndex))
        AnalysisController.RefreshResults()
    End Sub

    Public Sub ZoomIn()
        ZoomAboutCentre(1.25)
    End Sub

    Public Sub ZoomOut()
        ZoomAboutCentre(0.8)
    End Sub

    ''' <summary>Scales the main view by factor, keeping the model point at the picture's centre in place.</summary>
    Private Sub ZoomAboutCentre(ByVal factor As Double)
        Dim picture As PictureBox = My.Forms.FrmMain.PbxDrawing
        Dim centreX As Integer = picture.Width \ 2
        Dim centreY As Integer = picture.Height \ 2
        Dim x As Double = GraphDrawing.ToAxisValue(centreX, AppState.Scale.View)
        Dim y As Double = GraphDrawing.ToAxisValueWithOffset(centreY, AppState.Scale.View, picture.Height)
        AppState.Scale.View.Scale *= factor
        ViewRenderer.ClampViewScale(AppState.Scale)
        AppState.Scale.View.OffsetX = CInt(x * AppState.Scale.View.Scale - centreX)
        AppState.Scale.View.OffsetY = CInt(picture.Height - y * AppState.Scale.View.Scale - centreY)
        ViewRenderer.RenderToPictureBox(picture, AppState.Scale, AppState.ResultKind)
    End Sub

    Public Sub ShowSectionsEditor()
        My.Forms.FrmSectionsEditor.ShowDialog()
    End Sub

    Public Sub ShowMaterialsEditor()
        My.Forms.FrmAddMaterialProperty.ShowDialog()
    End Sub

End Module
