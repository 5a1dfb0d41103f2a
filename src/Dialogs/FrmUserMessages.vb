''' <summary>
''' The message log: the text of the main window's MessageLog, read only, taken again each time the
''' form is shown.
''' </summary>
Public Class FrmUserMessages
    Inherits Form

    Friend TxtMessages As TextBox
    Friend WithEvents BtnClose As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        DialogLayout.SetupDialog(Me, "Messages", 14, 2)
        TxtMessages = New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False,
            .Left = 12, .Top = 12, .Width = ClientSize.Width - 24, .Height = 13 * DialogLayout.RowHeight - 8}
        Controls.Add(TxtMessages)
        BtnClose = DialogLayout.AddButton(Me, "Close", 13, 0)
        CancelButton = BtnClose
    End Sub

    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Not Visible Then Exit Sub
        ' The log is copied once on each showing, so messages added while the form is open appear
        ' only after it is shown again.
        TxtMessages.Text = My.Forms.FrmMain.MessageLog.Text
        ' Putting the caret at the end and scrolling to it shows the newest messages.
        TxtMessages.SelectionStart = TxtMessages.TextLength
        TxtMessages.ScrollToCaret()
    End Sub

    Private Sub OnCloseClick(ByVal sender As Object, ByVal e As EventArgs) Handles BtnClose.Click
        Close()
    End Sub

End Class
