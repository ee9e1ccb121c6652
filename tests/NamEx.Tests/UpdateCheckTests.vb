Imports System.Net

''' <summary>
''' The weekly update check, run against the stand-in update server, which the proxy setting puts
''' in the place of the update site, as http_proxy does for the program.
''' </summary>
Public Class UpdateCheckTests
    Private Shared ReadOnly Site As String = NewFolder()
    Private Shared ReadOnly SitePort As Integer = Serve(Site)
    Private Shared ReadOnly OwnVersion As Version = GetType(MainForm).Assembly.GetName().Version

    ''' <summary>
    ''' The dialogs answered during the last check.
    ''' </summary>
    Private Asked As New List(Of String)

    Private Shared Function FreePort() As Integer
        Dim Probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        Probe.Start()
        FreePort = CType(Probe.LocalEndpoint, IPEndPoint).Port
        Probe.Stop()
    End Function

    Private Shared Function Serve(ByVal Folder As String) As Integer
        Dim Port = FreePort()
        Dim Server As New Threading.Thread(Sub() UpdateServer.UpdateServer.Main({Port.ToString(), Folder})) With {.IsBackground = True}
        Server.Start()
        Threading.Thread.Sleep(200)
        Return Port
    End Function

    ''' <summary>
    ''' Opens MainForm with AssemblyInfo.vb on the site holding Content, answers a question with
    ''' Reply, and returns the status text once the check has ended.
    ''' </summary>
    Private Function Check(ByVal Content As String, Optional ByVal Port As Integer = 0, Optional ByVal Reply As String = "OK") As String
        IO.File.WriteAllText(IO.Path.Combine(Site, "AssemblyInfo.vb"), Content)
        WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", If(Port = 0, SitePort, Port))
        Using Main = OpenMainForm(DaysSinceUpdate:=8)
            Asked = Answer(Reply)
            Dim Status = Main.StatusMessage
            Dim Deadline = Date.Now.AddSeconds(30)
            Do While (Status.Text = "Idle" OrElse Status.Text.StartsWith("Checking") OrElse (Status.Text.StartsWith("New") AndAlso Asked.Count = 0)) AndAlso Date.Now < Deadline
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop
            Return Status.Text
        End Using
    End Function

    <Theory>
    <InlineData("<Assembly: AssemblyVersion(""{0}"")>", "Your NamEx is up-to-date.")>
    <InlineData("<Assembly: AssemblyTitle(""NamEx"")>", "Could not find new version info.")>
    <InlineData("<Assembly: AssemblyVersion(""1"")>", "Error parsing new version info.")>
    Sub CheckReadsTheVersionFromTheSite(ByVal Content As String, ByVal Status As String)
        Assert.Equal(Status, Check(String.Format(Content, OwnVersion)))
    End Sub

    <Fact>
    Sub NewerVersionIsOfferedAndNoClosesTheQuestion()
        Dim Newer = New Version(OwnVersion.Major + 1, 0, 0, 0)
        Assert.Equal("New version available!", Check("<Assembly: AssemblyVersion(""" & Newer.ToString() & """)>", Reply:="No"))
        Assert.StartsWith("Update Available", Asked.Single())
    End Sub

    <Fact>
    Sub NoServerIsReported()
        Assert.Equal("Error fetching version from Google.", Check("", Port:=FreePort()))
    End Sub

    <Fact>
    Sub NoCheckWithinSevenDays()
        Using Main = OpenMainForm(DaysSinceUpdate:=6)
            Dim LastUpdate = NamEx.My.MySettings.Default.LastUpdate
            For Wait = 1 To 50
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Next
            Assert.Equal("Idle", Main.StatusMessage.Text)
            Assert.Equal(LastUpdate, NamEx.My.MySettings.Default.LastUpdate)
        End Using
    End Sub
End Class
