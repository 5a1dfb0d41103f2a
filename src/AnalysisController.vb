''' <summary>
''' Messages to the user (timed labels and the message log), the model's undo history, and the
''' requests that follow a model edit: clearing the results and redrawing.
''' </summary>
Module AnalysisController

    Public Enum MessageKind
        [Error]
        Information
        Warning
        Welcome
        Info = Information
    End Enum

    ''' <summary>The timers that clear each message target, so a new message restarts its clock.</summary>
    Private ReadOnly _clearTimers As New Dictionary(Of Object, Timer)

    ''' <summary>
    ''' Shows text on a label, panel or status-strip item in the colour of its kind, and clears it
    ''' after the given seconds.
    ''' </summary>
    Public Sub ShowMessage(ByVal target As Object, ByVal text As String, ByVal kind As MessageKind, ByVal seconds As Single)
        If target Is Nothing Then Return
        target.Text = text
        target.ForeColor = KindColor(kind)
        target.Visible = True
        Dim clock As Timer = Nothing
        If Not _clearTimers.TryGetValue(target, clock) Then
            clock = New Timer
            AddHandler clock.Tick, Sub(s, e)
                                       clock.Stop()
                                       target.Text = String.Empty
                                   End Sub
            _clearTimers(target) = clock
        End If
        clock.Stop()
        clock.Interval = Math.Max(1, CInt(seconds * 1000))
        clock.Start()
    End Sub

    ''' <summary>Appends a line with the time and the text to a log control.</summary>
    Public Sub LogMessage(ByVal target As Control, ByVal text As String, ByVal kind As MessageKind, ByVal seconds As Single)
        If target Is Nothing Then Return
        If target.Text.Length > 0 Then target.Text &= Environment.NewLine
        target.Text &= DateTime.Now.ToString("T") & " " & kind.ToString() & ": " & text
    End Sub

    Private Function KindColor(ByVal kind As MessageKind) As Color
        Select Case kind
            Case MessageKind.Error : Return Color.Red
            Case MessageKind.Warning : Return Color.DarkOrange
            Case MessageKind.Welcome : Return Color.DarkBlue
            Case Else : Return Color.DarkGreen
        End Select
    End Function

    ''' <summary>Clears every message shown by ShowMessage.</summary>
    Public Sub ClearMessages()
        For Each pair In _clearTimers
            pair.Value.Stop()
            pair.Key.Text = String.Empty
        Next
    End Sub

    ''' <summary>Records the current model as the newest step of the undo history, dropping the steps after the current one.</summary>
    Public Sub CaptureModelAction()
        ReDim Preserve AppState.History(AppState.HistoryIndex + 1)
        AppState.HistoryIndex += 1
        AppState.History(AppState.HistoryIndex) = DeepCopy(CurrentModel)
    End Sub

    ''' <summary>Starts the undo history afresh at the current model (a new or opened model).</summary>
    Public Sub ResetHistory()
        AppState.History = {}
        AppState.HistoryIndex = -1
        CaptureModelAction()
    End Sub

    ''' <summary>After a model edit: the results no longer hold, the edit becomes a step of the undo history, the drawing shows the model.</summary>
    Public Sub ClearResults()
        CurrentModel.ClearResults()
        CaptureModelAction()
        AppState.ResultKind = AppState.ResultKind2.Model
        My.Forms.FrmMain.SetToolStripItems()
    End Sub

    Public Sub ResetAnalysis()
        ClearResults()
    End Sub

    ''' <summary>Redraws the main view and updates the commands after the model changed (by an undo or redo too), dropping a move or copy still waiting for its press.</summary>
    Public Sub RefreshResults()
        My.Forms.FrmMain.CancelPendingMoveCopy()
        If Not CurrentModel.Analyzed Then AppState.ResultKind = AppState.ResultKind2.Model
        ViewRenderer.RenderToPictureBox(My.Forms.FrmMain.PbxDrawing, AppState.Scale, AppState.ResultKind)
        My.Forms.FrmMain.SetToolStripItems()
    End Sub

    ''' <summary>Closes the modeless windows that show model data, such as the results.</summary>
    Public Sub CloseOpenDialogs()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f IsNot My.Forms.FrmMain AndAlso Not f.Modal Then f.Close()
        Next
    End Sub

End Module
