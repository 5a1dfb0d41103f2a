Imports ProductInfoServer

''' <summary>
''' The update check (ModelFileIO.FetchProductInfoLines, ParseVersion, IsNewerVersion) against the
''' product-information stand-in in stubs/ProductInfoServer, run in-process on a free port that
''' App_CompanyRootURL points at for the test. The lines are read as frmAbout and FrmMain.FormEvents read
''' them: 0 web site / download path, 1 release-notes path, 2 last-version path, versions from 3.
''' </summary>
Public Class UpdateCheckTests

    ''' <summary>
    ''' The separator that ends product-info lines; WriteProductInfo puts it before each line feed,
    ''' and VersionsComparePartByPart splits the sample file on it.
    ''' </summary>
    Private Shared ReadOnly Separator As String = ResourceStrings.Lookup(-418954735)
    ''' <summary>
    ''' The running program's version, read from the assembly that holds AppSettings; the update
    ''' assertions compare against it.
    ''' </summary>
    Private Shared ReadOnly ProgramVersion As Version = GetType(AppSettings).Assembly.GetName().Version

    ' Starts the server, points the settings at it, runs the check and restores the settings.
    Private Shared Sub WithServer(ByVal host As Server, ByVal check As Action)
        Dim savedRoot As String = AppSettings.Current2.App_CompanyRootURL
        Dim savedPath As String = AppSettings.Current2.App_ProductInformationURL
        host.Start()
        Try
            ' FetchProductInfoLines takes its address from these two settings, so they are set
            ' only after the server has started and before the check runs.
            AppSettings.Current2.App_CompanyRootURL = host.RootUrl
            AppSettings.Current2.App_ProductInformationURL = Server.ProductInfoPath
            check()
        Finally
            ' The Finally block runs even when an assertion inside check throws, so the later
            ' tests, which share AppSettings.Current2, see the original URLs again.
            host.Stop()
            AppSettings.Current2.App_CompanyRootURL = savedRoot
            AppSettings.Current2.App_ProductInformationURL = savedPath
        End Try
    End Sub

    ' The fetch, bounded in time.
    Private Shared Function Fetch() As String()
        ' The fetch runs on a pool thread, so a fetch that hangs fails this test after 30 s
        ' instead of blocking the whole run; Result then gives the lines, or rethrows the fetch's
        ' exception wrapped in an AggregateException.
        Dim task = Threading.Tasks.Task.Run(Function() ModelFileIO.FetchProductInfoLines())
        Assert.True(task.Wait(TimeSpan.FromSeconds(30)), "the fetch did not end within 30 s")
        Return task.Result
    End Function

    ' Versions from line 3 on, as the callers parse them; the first is the latest.
    Private Shared Function VersionsOf(ByVal lines() As String) As Version()
        ' Skip(3) drops the three path lines, so five lines give two versions. Trim strips the
        ' line feed that stays in each piece after splitting on Separator.
        Return lines.Skip(3).Select(Function(l) ModelFileIO.ParseVersion(l.Trim)).ToArray
    End Function

    Private Shared Function WriteProductInfo(ByVal ParamArray lines() As String) As String
        ' A fresh GUID in the name keeps the temporary files of the loop in
        ' OlderOrEqualProductInfoOffersNoUpdate apart.
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath, "productinfo-" & Guid.NewGuid.ToString("N") & ".txt")
        ' Join puts Separator and a line feed between the lines and one more line feed after the
        ' last, so ("a", "b") is written as "a", Separator, line feed, "b", line feed.
        IO.File.WriteAllText(file, String.Join(Separator & vbLf, lines) & vbLf)
        Return file
    End Function

    <Fact>
    Public Sub VersionsComparePartByPart()
        Dim sample() As String = Split(IO.File.ReadAllText(Server.DefaultProductInfoFile()), Separator)
        Dim versions() As Version = VersionsOf(sample)
        Assert.Equal(New Version(1, 1, 0, 0), versions(0))
        Assert.True(ModelFileIO.IsNewerVersion(versions(0), ProgramVersion))
        Assert.False(ModelFileIO.IsNewerVersion(versions(1), ProgramVersion))
        Assert.Equal(New Version(2, 0, 0, 0), ModelFileIO.ParseVersion("2.0.0.0"))
        Assert.True(ModelFileIO.IsNewerVersion(New Version(2, 0, 0, 0), New Version(1, 9, 9, 9)))
        Assert.True(ModelFileIO.IsNewerVersion(New Version(1, 0, 0, 1), New Version(1, 0, 0, 0)))
        ' The parts are compared as numbers, not as text: 10 beats 9 in the third part.
        Assert.True(ModelFileIO.IsNewerVersion(New Version(1, 0, 10, 0), New Version(1, 0, 9, 0)))
        Assert.False(ModelFileIO.IsNewerVersion(New Version(1, 0, 0, 0), New Version(1, 0, 0, 0)))
        Assert.False(ModelFileIO.IsNewerVersion(New Version(0, 9, 9, 9), New Version(1, 0, 0, 0)))
        ' An earlier part decides first: minor 0 against 1 settles it, whatever the revision is.
        Assert.False(ModelFileIO.IsNewerVersion(New Version(1, 0, 0, 9), New Version(1, 1, 0, 0)))
    End Sub

    <Fact>
    Public Sub SampleProductInfoOffersANewerVersionAndItsNotes()
        Dim host As New Server(0, Server.DefaultProductInfoFile())
        WithServer(host,
            Sub()
                Dim lines() As String = Fetch()
                Assert.NotNull(lines)
                Assert.True(lines.Length >= 4)
                ' The first three lines hold the site, notes and version paths, so none of them
                ' may be blank.
                For i = 0 To 2
                    Assert.NotEqual("", lines(i).Trim)
                Next
                Dim versions() As Version = VersionsOf(lines)
                Assert.Equal(New Version(1, 1, 0, 0), versions(0))
                Assert.True(ModelFileIO.IsNewerVersion(versions(0), ProgramVersion))

                ' FrmMain.FormEvents appends line 1 to the root and ReportViewer fetches it.
                Using viewer As New ReportViewer(host.RootUrl & lines(1).Trim, "notes")
                    viewer.Show()
                    Assert.Contains("1.1.0.0", viewer.TxtReport.Text)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub OlderOrEqualProductInfoOffersNoUpdate()
        ' Both a lower version and exactly the program's own version must count as no update,
        ' since an equal version is not newer.
        For Each latest In {"0.9.5.0", ProgramVersion.ToString}
            Dim file As String = WriteProductInfo("download.html", "releasenotes.txt", "download.html", latest, "0.9.0.0")
            Try
                WithServer(New Server(0, file),
                    Sub()
                        Dim lines() As String = Fetch()
                        Assert.NotNull(lines)
                        Assert.Equal(5, lines.Length)
                        Dim versions() As Version = VersionsOf(lines)
                        Assert.Equal(New Version(latest), versions(0))
                        Assert.False(ModelFileIO.IsNewerVersion(versions(0), ProgramVersion))
                    End Sub)
            Finally
                ' The temporary file is deleted even when an assertion inside WithServer fails.
                IO.File.Delete(file)
            End Try
        Next
    End Sub

    <Fact>
    Public Sub NoServerGivesNothing()
        ' A free port with nothing listening: the fetch fails and returns Nothing.
        Dim host As New Server(0, Server.DefaultProductInfoFile())
        ' The server is never started, so its address has nothing listening; only the root is
        ' swapped and restored.
        Dim savedRoot As String = AppSettings.Current2.App_CompanyRootURL
        Try
            AppSettings.Current2.App_CompanyRootURL = host.RootUrl
            Assert.Null(Fetch())
        Finally
            AppSettings.Current2.App_CompanyRootURL = savedRoot
        End Try
    End Sub

End Class
