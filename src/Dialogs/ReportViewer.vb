''' <summary>
''' Shows a text fetched from a URL (FrmMain's update check: the release notes), read only. The text
''' is fetched when the viewer is shown, so a failed fetch throws from Show.
''' </summary>
Public Class ReportViewer
    Inherits Form

    Public ReadOnly Url As String
    Friend TxtReport As TextBox

    Public Sub New(ByVal url As String, ByVal caption As String)
        Me.Url = url
        Text = caption
        ClientSize = New Size(640, 480)
        StartPosition = FormStartPosition.CenterParent
        TxtReport = New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill}
        Controls.Add(TxtReport)
    End Sub

    Public Shadows Sub Show()
        Using client As New System.Net.WebClient
            TxtReport.Text = client.DownloadString(Url).Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
        End Using
        MyBase.Show()
    End Sub

End Class
