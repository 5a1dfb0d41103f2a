''' <summary>
''' Class for showing the dialog that provides the place to see the information about the program, version, description and more.
''' </summary>
Public NotInheritable Class frmAbout
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by a mouse press on the form or any listed child control and cleared on release; while
    ''' it is set, mouse moves reposition the form.
    ''' </summary>
    Private _dragging As Boolean
    ''' <summary>
    ''' Cursor offset from the form's top-left corner, taken at mouse press so the form keeps the
    ''' same grip point while dragged.
    ''' </summary>
    Private _startX As Integer
    Private _startY As Integer
    Private _dict_LicenseText As New Dictionary(Of Integer, String)
    Private curlicenseindex As Integer
    ''' <summary>The addresses the links open: the root address until the product information names the pages.</summary>
    Private g_WebInfo As String = AppSettings.Current2.App_CompanyRootURL
    Private g_WebLastVersion As String = AppSettings.Current2.App_CompanyRootURL

    ''' <summary>
    ''' Class constructor.
    ''' </summary>
    Public Sub New()
        ' Required for Windows Form Designer support
        InitializeComponent()
    End Sub

    Private Sub frmAbout_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
    End Sub

    ''' <summary>
    ''' All three drag handlers are wired to the form and the same set of child controls, so a press
    ''' on a label or icon still starts a drag. The buttons and links are not in the list, so they
    ''' keep their clicks.
    ''' </summary>
    Private Sub frmAbout_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, VersionLabel.MouseDown, CopyrightLabel.MouseDown, DescriptionLabel.MouseDown, BuildDateLabel.MouseDown, ProductLabel.MouseDown, AppIcon.MouseDown, InfoTextBox.MouseDown, StatusIcon.MouseDown, UpdateNote.MouseDown, UpdateStatusLabel.MouseDown, NewVersionLabel.MouseDown, UpdatesHeading.MouseDown, HeaderLogo.MouseDown
        _dragging = True
        ' Worked example: cursor at screen X 500 with the form's Left at 400 stores 100.
        _startX = MousePosition.X - Me.Left
        _startY = MousePosition.Y - Me.Top
    End Sub

    ''' <summary>
    ''' Works in screen coordinates through MousePosition rather than e.Location, because e is
    ''' relative to whichever control raised the event.
    ''' </summary>
    Private Sub frmAbout_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, VersionLabel.MouseMove, CopyrightLabel.MouseMove, DescriptionLabel.MouseMove, BuildDateLabel.MouseMove, ProductLabel.MouseMove, AppIcon.MouseMove, InfoTextBox.MouseMove, StatusIcon.MouseMove, UpdateNote.MouseMove, UpdateStatusLabel.MouseMove, NewVersionLabel.MouseMove, UpdatesHeading.MouseMove, HeaderLogo.MouseMove
        If _dragging Then
            Dim p As New System.Drawing.Point
            p = MousePosition
            ' Continuing the example: when the cursor reaches X 650, Left becomes 650 − 100 = 550,
            ' so the form moves by the same 150 pixels as the cursor.
            Me.Top = p.Y - _startY
            Me.Left = p.X - _startX
        End If
    End Sub

    Private Sub frmAbout_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp, VersionLabel.MouseUp, CopyrightLabel.MouseUp, DescriptionLabel.MouseUp, BuildDateLabel.MouseUp, ProductLabel.MouseUp, AppIcon.MouseUp, InfoTextBox.MouseUp, StatusIcon.MouseUp, UpdateNote.MouseUp, UpdateStatusLabel.MouseUp, NewVersionLabel.MouseUp, UpdatesHeading.MouseUp, HeaderLogo.MouseUp
        _dragging = False
    End Sub

    ''' <summary>
    ''' Runs on Load. It fills the static labels first, then, only when update checks are allowed,
    ''' fetches the product information and sets the status label, the icon and the link targets.
    ''' </summary>
    Private Sub Display(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = String.Format(Global.PelsaNex.My.Resources.Resources.AboutResString0, AppState.ProgramTitle)

        ' Builds the text from resource fragments around the major number, the minor number and
        ' the full four-part version.
        VersionLabel.Text = Global.PelsaNex.My.Resources.Resources.AboutResString7 & My.Application.Info.Version.Major & Global.PelsaNex.My.Resources.Resources.AboutResString1 & My.Application.Info.Version.Minor & Global.PelsaNex.My.Resources.Resources.AboutResString2 & My.Application.Info.Version.ToString & Global.PelsaNex.My.Resources.Resources.AboutResString3

        CopyrightLabel.Text = My.Application.Info.Copyright
        DescriptionLabel.Text = My.Application.Info.Description

        Dim tXM As Version = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version
        Dim A As New DateTime(2000, 1, 1, 0, 0, 0)
        A = A.AddDays(tXM.Build)
        Dim B As DateTime = A.AddSeconds(tXM.Revision * 2)
        BuildDateLabel.Text = Global.PelsaNex.My.Resources.Resources.AboutResString6 & B.ToString("MMMM dd, yyyy")
        ProductLabel.Text = "Title"
        ' These update controls start hidden, and no path below makes them visible again.
        UpdatesHeading.Visible = False
        NewVersionLabel.Visible = False
        UpdateButton.Visible = False

        If AppSettings.Current2.Program_AllowToCheckForUpdates Then

            UpdateStatusLabel.Text = Global.PelsaNex.My.Resources.Resources.AboutResString_LoadingInfo
            UpdateStatusLabel.ForeColor = System.Drawing.Color.Blue

            ' Image index 0 marks loading. Elsewhere, 1 marks a newer version, 2 no newer version,
            ' and 3 a failure or a disabled check.
            StatusIcon.Image = StatusImages.Images(0)
            ' Shows and repaints the form inside Load so the loading status is drawn before the
            ' fetch blocks the UI thread.
            Me.Show()
            Me.Refresh()
            Dim VersionData() As String
            VersionData = ModelFileIO.FetchProductInfoLines()
            ' A Nothing result stops here. The link fields keep the root URL, and the rest of the
            ' status setup is skipped.
            If VersionData Is Nothing Then
                UpdateStatusLabel.Text = Global.PelsaNex.My.Resources.Resources.AboutResString_ProblemLoading
                UpdateStatusLabel.ForeColor = System.Drawing.Color.Red
                UpdateStatusLabel.Font = New System.Drawing.Font(UpdateStatusLabel.Font, FontStyle.Bold)
                StatusIcon.Image = StatusImages.Images(3)
                Exit Sub
            End If


            Dim t1 As String = AppUtilities.URL_Combine(AppSettings.Current2.App_CompanyRootURL, ".WebSite")
            ' The expected line layout is: 0 the site page, 1 a special version, 2 the page for
            ' the last version, and 3 onward the version strings.
            Dim aWebSite As String = VersionData(0).Trim

            Dim t2 As String = AppUtilities.URL_Combine(AppSettings.Current2.App_CompanyRootURL, ".WebSite")
            Dim aSpecialVersion As String = VersionData(1).Trim

            Dim t3 As String = AppUtilities.URL_Combine(AppSettings.Current2.App_CompanyRootURL, ".WebSite")
            Dim aLastVersion As String = VersionData(2).Trim
            ' After this point, the three link handlers open these combined addresses instead of
            ' the bare root.
            g_WebInfo = AppUtilities.URL_Combine(AppSettings.Current2.App_CompanyRootURL, aWebSite)
            g_WebLastVersion = AppUtilities.URL_Combine(AppSettings.Current2.App_CompanyRootURL, aLastVersion)


            ' Example: 6 lines leave 3 version strings, copied from indices 3..5 into slots 0..2.
            Dim TotalVersionInFile As Integer = VersionData.Length - 3
            Dim AllVersionString(TotalVersionInFile - 1) As String
            For i As Integer = 1 To TotalVersionInFile
                ' Start from position 4, since first 3 are web, SpecialVersion and LastVersion
                AllVersionString(i - 1) = VersionData(i + 2).Trim
            Next

            Dim AllVersionValue(TotalVersionInFile - 1) As Version
            For i As Integer = 1 To TotalVersionInFile
                AllVersionValue(i - 1) = ModelFileIO.ParseVersion(AllVersionString(i - 1))
            Next

            ' Only the first listed version is compared with the running one; the other parsed
            ' versions are not used further.
            Dim LastVersionValue As Version = AllVersionValue(0)
            Dim CurrentVersionValue As New Version
            Dim IsNewLastVersion As Boolean = ModelFileIO.IsNewerVersion(LastVersionValue, My.Application.Info.Version)

            Dim LastVersionString As String = LastVersionValue.ToString

            'Check if Updates are Available
            If IsNewLastVersion Then
                'Yes There is an Update
                LastVersionString = LastVersionValue.ToString

                UpdateStatusLabel.Text = Global.PelsaNex.My.Resources.Resources.AboutResString8 & LastVersionString & Global.PelsaNex.My.Resources.Resources.AboutResString3
                UpdateStatusLabel.ForeColor = System.Drawing.Color.Green
                UpdateStatusLabel.Font = New System.Drawing.Font(UpdateStatusLabel.Font, FontStyle.Bold)
                StatusIcon.Image = StatusImages.Images(1)

            Else
                'No Updates Available
                UpdateStatusLabel.Text = "Current Version: Checking"
                ' No bold font is set on this branch, so the label keeps its designer font.
                UpdateStatusLabel.ForeColor = System.Drawing.SystemColors.ControlText
                StatusIcon.Image = StatusImages.Images(2)

            End If

        Else
            UpdateStatusLabel.Text = Global.PelsaNex.My.Resources.Resources.AboutResString_SoftwareWithOutVersionControl
            UpdateStatusLabel.ForeColor = Color.Red
            UpdateStatusLabel.Font = New System.Drawing.Font(UpdateStatusLabel.Font, FontStyle.Bold)
            StatusIcon.Image = StatusImages.Images(3)
        End If
    End Sub

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseButton.Click
        ' Disposing closes the dialog and frees its resources, so the same instance cannot be
        ' shown again.
        Me.Dispose()
    End Sub

    Private Sub CompanyLink_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles CompanyLink.LinkClicked
        Diagnostics.Process.Start(g_WebInfo)
    End Sub

    Private Sub WebsiteLogo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles WebsiteLogo.Click
        Diagnostics.Process.Start(g_WebInfo)
    End Sub

    Private Sub SupportLink_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles SupportLink.LinkClicked
        ' Opens the last-version page, or the root address if the fetch failed or never ran.
        Diagnostics.Process.Start(g_WebLastVersion)
    End Sub
End Class
