''' <summary>
''' The registration: the user's name, kept in the Registration_RegistrationName setting (saved with
''' the other settings when the program ends). No key is asked for or made. OK stores the name and
''' shows the welcome with it in the main window.
''' </summary>
Public Class UserRegistration
    Inherits Form

    Friend TxtName As TextBox
    Friend WithEvents BtnOk, BtnCancel As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        DialogLayout.SetupDialog(Me, "Registration", 2, 1)
        TxtName = DialogLayout.AddField(Me, 0, 0, "Name")
        BtnCancel = DialogLayout.AddButton(Me, "Cancel", 1, 0)
        BtnOk = DialogLayout.AddButton(Me, "OK", 1, 1)
        AcceptButton = BtnOk
        CancelButton = BtnCancel
    End Sub

    ''' <summary>Stores the name in the settings.</summary>
    Public Sub ApplyChanges()
        My.Settings.Registration_RegistrationName = TxtName.Text.Trim
    End Sub

    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Visible Then TxtName.Text = My.Settings.Registration_RegistrationName
    End Sub

    Private Sub OnOkClick(ByVal sender As Object, ByVal e As EventArgs) Handles BtnOk.Click
        ApplyChanges()
        My.Forms.FrmMain.ShowRegistrationWelcome()
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub OnCancelClick(ByVal sender As Object, ByVal e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

End Class
