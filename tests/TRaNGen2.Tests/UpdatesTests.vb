Imports System.IO
Imports System.Net
Imports System.Net.Sockets

''' <summary>Help > Check for Updates, answered by the vendor-site stand-in as the proxy.</summary>
Public Class UpdatesTests
    Inherits MainWindowTest

    Private Shared ReadOnly site As String = Path.Combine(RunFolder, "site")
    ''' <summary>
    ''' Field initializers run before the body of Shared Sub New, so the port is already known when
    ''' http_proxy is set.
    ''' </summary>
    Private Shared ReadOnly port As Integer = FreePort()

    Shared Sub New()
        Directory.CreateDirectory(site)
        ' The setting that points the program at the stand-in, read at the first download.
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & port)
    End Sub

    Private Shared Function FreePort() As Integer
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        FreePort = DirectCast(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
    End Function

    ''' <summary>Gives what check answers while the stand-in serves latest as the newest version.</summary>
    Private Shared Function WhileServing(ByVal latest As String, ByVal check As Func(Of String)) As String
        ' The version file holds only the latest version and a line feed.
        File.WriteAllText(Path.Combine(site, "trangen2versioninfo.txt"), latest & vbLf)
        ' serve.py sits five folders above the test's output folder.
        Dim serve As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/vendor-site/serve.py"))
        ' Quotes the script path and the site folder so paths with spaces stay single arguments.
        Using server As Process = Process.Start("python3", String.Format("""{0}"" {1} ""{2}""", serve, port, site))
            Try
                Dim listening As Boolean = False
                For attempt As Integer = 1 To 100
                    Try
                        Using client As New TcpClient("127.0.0.1", port)
                            listening = True
                        End Using
                        Exit For
                    Catch ex As SocketException
                        Threading.Thread.Sleep(50)
                    End Try
                Next
                Assert.True(listening, "The vendor-site stand-in did not start.")
                Return check()
            Finally
                ' Runs even when check fails. It frees the port for the next test and leaves no
                ' server behind.
                server.Kill()
                server.WaitForExit()
            End Try
        End Using
    End Function

    ''' <summary>
    ''' The answer closes the message box. Passing No declines a question box.
    ''' </summary>
    Private Function CheckForUpdates(Optional ByVal answer As DialogResult = DialogResult.OK) As String
        Return MessageOf(Sub() form.UpdatesMenuItem.PerformClick(), answer)
    End Function

    <Fact>
    Public Sub TheSameVersionIsTheLatest()
        Dim version As String = Global.TRaNGen2.My.MyProject.Application.Info.Version.ToString()
        Assert.Equal("You are using the latest version.", WhileServing(version, Function() CheckForUpdates()))
    End Sub

    <Fact>
    Public Sub AnotherVersionIsOffered()
        ' Answered No, so the test reads the offer without accepting it.
        Dim question As String = WhileServing("9.9.9.9", Function() CheckForUpdates(DialogResult.No))
        Assert.StartsWith("New version available.", question)
        Assert.Contains("The latest available version is:  9.9.9.9", question)
    End Sub

    <Fact>
    Public Sub WithoutTheSiteAskForInternetAccess()
        Assert.StartsWith("Make sure that you have internet access.", CheckForUpdates())
    End Sub

End Class
