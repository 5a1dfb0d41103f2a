' Stand-in for the maker's product-information server, which can't be had here. The program's
' update check (ModelFileIO.FetchProductInfoLines, called by frmAbout and at FrmMain's start when
' the setting Program_AllowToCheckForUpdates is on) fetches App_CompanyRootURL &
' App_ProductInformationURL, by default http://127.0.0.1:8642/productinfo.txt. This server answers
' that address on 127.0.0.1 with one product-information text file, and answers the release-notes
' path named in that file's line 1 with a plain text file (ReportViewer fetches it). Anything
' else gets 404.
'
'   mono ProductInfoServer.exe [port] [product-information file] [release-notes file]
'
' Defaults: port 8642, the productinfo.txt beside the program, and the file the product
' information's line 1 names, taken in the product information's folder. Port 0 picks a free
' port. It serves until the process is ended (Ctrl+C). The files are read on each request.
'
' Layout of the product information (what frmAbout and FrmMain.FormEvents read): line 0 the web site /
' download path, line 1 the special version / release-notes path, line 2 the last-version path
' (paths are appended to App_CompanyRootURL), then one version a.b.c.d per line from line 3,
' the newest first. The program splits the text with ResourceStrings.Lookup(-418954735), which the
' program's ResourceStrings stand-in gives as the token "[-418954735]": so that token, not a line
' break, separates the lines of the file (a line break after it is trimmed away by the callers).
' No separator may follow the last version, or the program reads an empty version.
Namespace ProductInfoServer

    Public Class Server

        Public Const DefaultPort As Integer = 8642
        ' App_ProductInformationURL's default: the path the program asks for.
        Public Const ProductInfoPath As String = "productinfo.txt"
        ' The program's line separator as the ResourceStrings stand-in gives it.
        Public Const LineSeparator As String = "[-418954735]"

        Public ReadOnly Property Port As Integer
        Public ReadOnly Property ProductInfoFile As String
        Public ReadOnly Property ReleaseNotesFile As String

        Private ReadOnly _listener As New HttpListener
        Private _thread As Threading.Thread

        ''' <summary>port 0 picks a free port; releaseNotesFile Nothing: the file line 1 names,
        ''' beside the product information.</summary>
        Public Sub New(ByVal port As Integer, ByVal productInfoFile As String, Optional ByVal releaseNotesFile As String = Nothing)
            If port = 0 Then
                Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
                probe.Start()
                port = CType(probe.LocalEndpoint, IPEndPoint).Port
                probe.Stop()
            End If
            Me.Port = port
            Me.ProductInfoFile = Path.GetFullPath(productInfoFile)
            If releaseNotesFile IsNot Nothing Then Me.ReleaseNotesFile = Path.GetFullPath(releaseNotesFile)
            _listener.Prefixes.Add(RootUrl)
        End Sub

        ''' <summary>The address to put in App_CompanyRootURL.</summary>
        Public ReadOnly Property RootUrl As String
            Get
                Return "http://127.0.0.1:" & Port & "/"
            End Get
        End Property

        ''' <summary>The productinfo.txt shipped beside this program (CodeBase: not a shadow copy).</summary>
        Public Shared Function DefaultProductInfoFile() As String
            Dim folder As String = Path.GetDirectoryName(New Uri(GetType(Server).Assembly.CodeBase).LocalPath)
            Return Path.Combine(folder, ProductInfoPath)
        End Function

        ''' <summary>The release-notes path: line 1 of the product information.</summary>
        Public Function ReleaseNotesPath() As String
            Dim lines() As String = Split(File.ReadAllText(ProductInfoFile), LineSeparator)
            If lines.Length < 2 Then Return Nothing
            Return lines(1).Trim.TrimStart("/"c)
        End Function

        Public Sub Start()
            _listener.Start()
            _thread = New Threading.Thread(AddressOf Serve) With {.IsBackground = True, .Name = "ProductInfoServer"}
            _thread.Start()
        End Sub

        Public Sub [Stop]()
            _listener.Close()
            If _thread IsNot Nothing Then _thread.Join(5000)
        End Sub

        Private Sub Serve()
            Do While _listener.IsListening
                Dim context As HttpListenerContext
                Try
                    context = _listener.GetContext()
                Catch
                    Exit Do ' closed by Stop
                End Try
                Try
                    Answer(context)
                Catch ex As Exception
                    Console.Error.WriteLine("ProductInfoServer: " & ex.Message)
                    Try
                        context.Response.Abort()
                    Catch
                    End Try
                End Try
            Loop
        End Sub

        Private Sub Answer(ByVal context As HttpListenerContext)
            Dim requested As String = Uri.UnescapeDataString(context.Request.Url.AbsolutePath).TrimStart("/"c)
            Dim served As String = Nothing
            If String.Equals(requested, ProductInfoPath, StringComparison.OrdinalIgnoreCase) Then
                served = ProductInfoFile
            Else
                Dim notes As String = ReleaseNotesPath()
                If Not String.IsNullOrEmpty(notes) AndAlso String.Equals(requested, notes, StringComparison.OrdinalIgnoreCase) Then
                    served = If(ReleaseNotesFile, Path.Combine(Path.GetDirectoryName(ProductInfoFile), notes))
                End If
            End If

            Dim response As HttpListenerResponse = context.Response
            Dim body() As Byte
            If served IsNot Nothing AndAlso File.Exists(served) Then
                body = File.ReadAllBytes(served)
                response.StatusCode = 200
            Else
                body = Text.Encoding.UTF8.GetBytes("not found: /" & requested & vbLf)
                response.StatusCode = 404
            End If
            response.ContentType = "text/plain; charset=utf-8"
            response.ContentLength64 = body.Length
            response.OutputStream.Write(body, 0, body.Length)
            response.OutputStream.Close()
            Console.WriteLine(context.Request.HttpMethod & " /" & requested & " " & response.StatusCode)
        End Sub

    End Class

    Public Module Program

        Public Function Main(ByVal args() As String) As Integer
            Dim port As Integer = DefaultPortOrArg(args)
            Dim infoFile As String = If(args.Length > 1, args(1), Server.DefaultProductInfoFile())
            Dim notesFile As String = If(args.Length > 2, args(2), Nothing)
            If Not File.Exists(infoFile) Then
                Console.Error.WriteLine("ProductInfoServer: no such file: " & infoFile)
                Return 1
            End If
            Dim host As New Server(port, infoFile, notesFile)
            host.Start()
            Console.WriteLine("Serving " & host.ProductInfoFile & " at " & host.RootUrl & Server.ProductInfoPath &
                              " and its release notes at " & host.RootUrl & host.ReleaseNotesPath() & " (Ctrl+C ends)")
            Threading.Thread.Sleep(Threading.Timeout.Infinite)
            Return 0
        End Function

        Private Function DefaultPortOrArg(ByVal args() As String) As Integer
            If args.Length > 0 Then Return Integer.Parse(args(0))
            Return Server.DefaultPort
        End Function

    End Module

End Namespace
