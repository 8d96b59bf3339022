Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports WelbeRa
Imports WelbeRa.clsNDLicensing_Enums
Imports Xunit

Public Class NewsTests

    ''' <summary>
    ''' A plain file server on a free local port, reached as the proxy for the news host, so that
    ''' DEFAULT_ND_ONLINECONTENT_XMLFILE_URL is fetched from it. It serves the files of its folder
    ''' by name. The news state of the current user (dates, cached file) is cleared before and after,
    ''' and the browser stand-in's log is started.
    ''' </summary>
    Private Class NewsServer
        Implements IDisposable

        Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "welbera-news-" & Guid.NewGuid().ToString("N"))
        Private ReadOnly m_Listener As New TcpListener(IPAddress.Loopback, 0)
        Private ReadOnly m_Proxy As IWebProxy = WebRequest.DefaultWebProxy

        Public Sub New(xml As String)
            Directory.CreateDirectory(Folder)
            File.WriteAllText(Path.Combine(Folder, "OnlineContentInformation.xml"), xml)
            ClearNewsState()
            m_Listener.Start()
            Dim thread As New Thread(AddressOf Serve) With {.IsBackground = True}
            thread.Start()
            WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & CType(m_Listener.LocalEndpoint, IPEndPoint).Port)
            StartBrowserLog()
        End Sub

        Private Sub Serve()
            Try
                While True
                    Using client = m_Listener.AcceptTcpClient(), stream = client.GetStream(), reader As New StreamReader(stream)
                        Dim request = reader.ReadLine().Split(" "c)
                        While reader.ReadLine() <> ""
                        End While
                        Dim file = Path.Combine(Folder, request(1).Substring(request(1).LastIndexOf("/"c) + 1))
                        Dim body = If(IO.File.Exists(file), IO.File.ReadAllBytes(file), New Byte() {})
                        Dim head = Text.Encoding.ASCII.GetBytes(If(IO.File.Exists(file), "HTTP/1.0 200 OK", "HTTP/1.0 404 Not Found") & vbCrLf & "Content-Length: " & body.Length & vbCrLf & vbCrLf)
                        stream.Write(head, 0, head.Length)
                        stream.Write(body, 0, body.Length)
                    End Using
                End While
            Catch ex As SocketException
                ' Stopped.
            End Try
        End Sub

        Public Shared Sub ClearNewsState()
            Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\GallaVan, Inc.\OnlineContentLibrary", False)
            File.Delete(Path.Combine(FileSystem_GetUserAppDataPath("GallaVan", "OnlineContent"), "OnlineContentInformation.xml"))
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            m_Listener.Stop()
            WebRequest.DefaultWebProxy = m_Proxy
            ClearNewsState()
            Directory.Delete(Folder, True)
        End Sub
    End Class

    Private Const NewsFile As String =
        "<?xml version=""1.0""?><Products>" &
        "<Product ProductID=""12""><InternalVersions><Version VersionID=""1""><Build BuildID=""100"" /></Version></InternalVersions>" &
        "<OnlineContent><Content Date=""2026-12-05"" WebDescription=""Other product"" Link=""http://www.vendor.example/other"" /></OnlineContent></Product>" &
        "<Product ProductID=""11""><InternalVersions>" &
        "<Version VersionID=""7""><Build BuildID=""700"" /><Build BuildID=""710"" BetaVersion=""1"" /></Version>" &
        "<Version VersionID=""8""><Build BuildID=""800"" /></Version></InternalVersions><OnlineContent>" &
        "<Content><Date>2026-12-01</Date><WebDescription>Webinar</WebDescription><Link>http://www.vendor.example/webinar</Link></Content>" &
        "<Content><Date>2026-11-10</Date><WebDescription>Samples</WebDescription><Link>http://www.vendor.example/samples</Link></Content>" &
        "<Content><Date>2026-10-05</Date><WebDescription>Tips</WebDescription><Link>http://www.vendor.example/tips</Link></Content>" &
        "</OnlineContent></Product></Products>"

    ''' <summary>Asks for the list as the news box does, until the download has been handled.</summary>
    Private Shared Function Fetch(news As clsNDOnlineContent) As List(Of clsNDOnlineContent.OnlineContentElement)
        Dim list = news.GetOnlineContentList(False)
        Dim deadline = Now.AddSeconds(15)
        While news.GetOnlineContentStatus() = clsNDOnlineContent.OnlineContentStatusEnum.Processing_FileRequested AndAlso Now < deadline
            Application.DoEvents()
            Thread.Sleep(20)
            list = news.GetOnlineContentList(False)
        End While
        Return list
    End Function

    <Fact>
    Public Sub NewsListsTheProductsItemsAndAVisitedItemStaysViewed()
        Using New NewsServer(NewsFile)
            ' Installed: version 7, build 700, no beta, no end of maintenance.
            Dim news As New clsNDOnlineContent(RalmeLio.CaldeNex, 7, 700)
            Dim list = Fetch(news)

            Assert.Equal(clsNDOnlineContent.OnlineContentStatusEnum.ContentReady, news.GetOnlineContentStatus())
            ' The newer release comes first; the installed build and the beta are not offered.
            Assert.Equal({"New Version Available: Version 8.0.0", "Webinar", "Samples", "Tips"}, list.Select(Function(e) e.m_LongDescription))
            Assert.All(list, Sub(e) Assert.True(e.m_IsNewElement))

            ' Opening an item hands its link to the browser and records its date as seen.
            Assert.True(news.VisitOnlineContentElement(list(2)))
            Assert.Equal({"http://www.vendor.example/samples"}, OpenedAddresses())

            ' The next start within the hour reads the stored file at once, without a download.
            Dim again = New clsNDOnlineContent(RalmeLio.CaldeNex, 7, 700).GetOnlineContentList(False)
            Assert.Equal({True, True, False, False}, again.Select(Function(e) e.m_IsNewElement))
        End Using
    End Sub

    <Fact>
    Public Sub MalformedNewsFileLeavesTheListEmptyWithTheParseError()
        Using New NewsServer("<Products><Product ProductID=""11"">")
            Dim news As New clsNDOnlineContent(RalmeLio.CaldeNex, 7, 700)

            Assert.Empty(Fetch(news))
            Assert.Equal(clsNDOnlineContent.OnlineContentStatusEnum.Error_FileInvalid, news.GetOnlineContentStatus())
            Assert.StartsWith("Parse failed: Could not read online content file", news.LastErrorMessage())
        End Using
    End Sub

End Class
