Imports System.Net

''' <summary>
''' The web jobs against the stand-in server of stubs/WebServer, which the tests start once, with
''' http_proxy pointing the program at it as a run does.
''' </summary>
Public Class WebTests
    ''' <summary>
    ''' Folder served by the local web server. Once it is set, Server() returns it without starting
    ''' another server, so every test in the run shares one server.
    ''' </summary>
    Private Shared Site As String

    Private Shared Function Server() As String
        If Site IsNot Nothing Then Return Site
        ' Each file is a page the tests fetch. The shop page has two links. The release line holds
        ' name, version, notes and download address, separated by pipes. The last file is what
        ' that download returns.
        Site = TempFolder()
        IO.Directory.CreateDirectory(Site)
        IO.File.WriteAllText(IO.Path.Combine(Site, "shop.htm"), "<a href=""item.htm?id=10000000001"">belvivio pen</a> <a href=""item.htm?id=10000000002"">fendevex ink</a>")
        IO.File.WriteAllText(IO.Path.Combine(Site, "release.txt"), "MyNote|9.9.9.9|new things|http://downloads.notes.example/setup.txt")
        IO.File.WriteAllText(IO.Path.Combine(Site, "setup.txt"), "the update")
        ' Binding port 0 lets the system pick a free port; the listener is stopped straight away
        ' so the server process can take that port.
        Dim Free As New Sockets.TcpListener(IPAddress.Loopback, 0)
        Free.Start()
        Dim Port = CType(Free.LocalEndpoint, IPEndPoint).Port
        Free.Stop()
        Dim Stub = Process.Start(New ProcessStartInfo("mono", """" & IO.Path.Combine(Folder, "WebServer.exe") & """ """ & Site & """ " & Port) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Waits for the server's first line of output before any request is made.
        Stub.StandardOutput.ReadLine()
        ' The server process is killed when the test process exits.
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() Stub.Kill()
        ' What http_proxy does in a run, also when the proxy was looked up before.
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & Port)
        Return Site
    End Function

    ''' <summary>
    ''' Expected both as the current version in the update window and as the version posted with a
    ''' review.
    ''' </summary>
    Private Shared ReadOnly Version As String = GetType(绿色笔记.绿色笔记).Assembly.GetName().Version.ToString

    Private Shared Function Posts() As String
        ' Server() runs first so the folder exists; the assertions expect the bodies of posts to
        ' be found in posts.txt.
        Return IO.File.ReadAllText(IO.Path.Combine(Server(), "posts.txt"))
    End Function

    <Fact>
    Sub UpdateCheckShowsTheNewVersionAndDownloadsIt()
        Dim Main = Fresh()
        Server()
        ' The download goes to a fresh temporary folder, and ChooseFile hands this path to the
        ' save dialog that follows the update window.
        Dim Download = IO.Path.Combine(TempFolder(), "setup.txt")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Download))
        Dim Seen = Dialogs(Sub()
                               ' Any host works here, because every request goes through the proxy
                               ' to the local server.
                               Main.NewVerUrl = "http://updates.notes.example/"
                               Main.检查更新NToolStripMenuItem.PerformClick()
                           End Sub,
                           Sub(Window)
                               Dim Update = CType(Window, 绿色笔记.检查更新)
                               Assert.Equal(Version, Update.TextBox_Cur.Text)
                               ' Version and notes come from the second and third pipe fields of
                               ' release.txt.
                               Assert.Equal("9.9.9.9", Update.TextBox_New.Text)
                               Assert.Equal("new things", Update.TextBox_Up.Text)
                               Update.Button_Up.PerformClick()
                               Update.Button_Exit.PerformClick()
                           End Sub,
                           ChooseFile(Download))
        ' Two windows in order: the update window, then the save dialog opened by the download.
        Assert.Equal({"检查更新", "保存"}, Seen)
        Assert.Equal("the update", IO.File.ReadAllText(Download))
    End Sub

    <Fact>
    Sub UpdateCheckWithNoAddressShowsTheError()
        Dim Main = Fresh()
        Server()
        Dim Seen = Dialogs(Sub()
                               ' With no address the check shows one message box that is not the
                               ' update window, and the main form keeps running.
                               Main.NewVerUrl = ""
                               Main.检查更新NToolStripMenuItem.PerformClick()
                           End Sub)
        Assert.Single(Seen)
        Assert.NotEqual("检查更新", Seen(0))
        UI(Sub() Assert.True(Main.Visible))
    End Sub

    <Fact>
    Sub AdvertsAreReadFromTheShopPageAndRotate()
        Dim Main = Fresh()
        Server()
        UI(Sub()
               ' The shop page's two link texts become the adverts, and loading them starts the
               ' rotation timer.
               Main.GetUrl("http://shop.notes.example/shop.htm")
               Assert.True(Main.Timer_Author.Enabled)
               ' With two adverts, the first tick moves to the second one and the next tick wraps
               ' back to the first.
               Raise(Main.Timer_Author, "OnTick", EventArgs.Empty)
               Assert.Equal("fendevex ink", Main.总字数ToolStripStatusLabel.Text)
               Raise(Main.Timer_Author, "OnTick", EventArgs.Empty)
               Assert.Equal("belvivio pen", Main.总字数ToolStripStatusLabel.Text)
           End Sub)
    End Sub

    <Fact>
    Sub ANoteIsSharedAndAReviewSent()
        Dim Main = Fresh()
        Server()
        Note(Main, Main.TreeView_Cata.Nodes(0), "shared", "it's good")
        Assert.Equal({"分享让世界更美好！"}, Dialogs(Sub() Main.分享笔记ToolStripButton.PerformClick()))
        ' The share posts the note title as lastver and its text as appnews on the next line, with
        ' the straight apostrophe sent as a typographic one.
        Assert.Contains("lastver=shared" & vbLf & "appnews=it‘s good", Posts())
        ' An empty review is refused before anything is sent.
        Dim Seen = Dialogs(Sub()
                               Main.使用评价PToolStripMenuItem.PerformClick()
                               Dim Review = Main.OwnedForms.OfType(Of 绿色笔记.提交评论).Single()
                               Review.Button_OK.PerformClick()
                               Review.TextBox_Comment.Text = "nice & green"
                               Review.Button_OK.PerformClick()
                               Assert.False(Review.Visible)
                           End Sub)
        Assert.Equal({"请输入评论内容！", "感谢您的评价！"}, Seen)
        ' The review is posted with the program version as lastver and its text unchanged,
        ' ampersand included.
        Assert.Contains("lastver=" & Version & vbLf & "appnews=nice & green", Posts())
    End Sub
End Class
