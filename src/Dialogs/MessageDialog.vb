''' <summary>
''' A message with three buttons (FrmMain's update check: release notes, download, cancel).
''' ShowDialog returns Yes for the first button, OK for the second and Cancel for the third.
''' </summary>
Public Class MessageDialog
    Inherits Form

    Friend TxtMessage As TextBox
    Friend BtnYes, BtnOk, BtnCancel As Button

    ''' <param name="topMost">Keeps the dialog above other windows (the update check runs while the program starts).</param>
    Public Sub New(ByVal title As String, ByVal text As String, ByVal yesText As String, ByVal okText As String, ByVal cancelText As String, ByVal topMost As Boolean)
        DialogLayout.SetupDialog(Me, title, 8, 2)
        Me.TopMost = topMost
        TxtMessage = New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, .Text = text,
            .Left = 12, .Top = 12, .Width = ClientSize.Width - 24, .Height = 7 * DialogLayout.RowHeight - 8}
        Controls.Add(TxtMessage)
        BtnCancel = DialogLayout.AddButton(Me, cancelText, 7, 0)
        BtnOk = DialogLayout.AddButton(Me, okText, 7, 1)
        BtnYes = DialogLayout.AddButton(Me, yesText, 7, 2)
        BtnYes.DialogResult = DialogResult.Yes
        BtnOk.DialogResult = DialogResult.OK
        BtnCancel.DialogResult = DialogResult.Cancel
        CancelButton = BtnCancel
    End Sub

End Class
