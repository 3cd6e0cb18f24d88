Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Public Class UpdateTests
    ''' <summary>An HTTP server on 127.0.0.1, set as the proxy through http_proxy; serves the version text and records the request lines.</summary>
    Private Function ServeVersion(version As String) As List(Of String)
        Dim requests As New List(Of String)
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & CType(listener.LocalEndpoint, IPEndPoint).Port)
        ' Re-reading the system proxy applies the new http_proxy value, so the request goes to the
        ' local listener and its first line carries the full target URL.
        WebRequest.DefaultWebProxy = WebRequest.GetSystemWebProxy()
        Dim server As New Thread(Sub()
                                     ' Serves exactly one connection: it records the request line,
                                     ' skips the headers up to the blank line, replies with a
                                     ' fixed-length body and then stops listening.
                                     Using client = listener.AcceptTcpClient(), reader As New StreamReader(client.GetStream())
                                         SyncLock requests
                                             requests.Add(reader.ReadLine())
                                         End SyncLock
                                         ' At end of stream ReadLine returns Nothing, which VB
                                         ' compares as equal to "", so the loop also ends there.
                                         Do While reader.ReadLine() <> ""
                                         Loop
                                         Dim answer = Text.Encoding.ASCII.GetBytes("HTTP/1.0 200 OK" & vbCrLf & "Content-Length: " & version.Length & vbCrLf & vbCrLf & version)
                                         client.GetStream().Write(answer, 0, answer.Length)
                                     End Using
                                     listener.Stop()
                                 End Sub) With {.IsBackground = True}
        server.Start()
        Return requests
    End Function

    <Fact>
    Public Sub OlderVersionServedIsFetchedSilently()
        Dim requests = ServeVersion("0.9.0.0")
        Dim dialogs = CloseDialogs()
        Call New cls_Check4Update().Check4Update(False)
        Assert.Equal({"GET http://updates.example/data/btExOLDataFiles/version.html HTTP/1.1"}, requests)
        Assert.Equal("0.9.0.0", File.ReadAllText(Path.Combine(Path.GetTempPath(), "version.txt")))
        ' DoEvents lets the watcher timer tick, so a dialog would be caught before the assertion
        ' that there is none.
        Application.DoEvents()
        Assert.Empty(dialogs)
    End Sub

    <Fact>
    Public Sub NewerVersionIsFoundPartByPart()
        ServeVersion("1.10")
        ' Application.ProductVersion is the runner's here; in a domain with no entry program it is
        ' the program's own, as when the program runs
        Dim domain = AppDomain.CreateDomain("check", Nothing, AppDomain.CurrentDomain.SetupInformation)
        domain.DoCallBack(AddressOf CheckInOwnDomain)
        ' The callback runs in the other domain, so its result comes back through SetData and
        ' GetData.
        Assert.Equal("Download update", domain.GetData("dialog"))
        AppDomain.Unload(domain)
    End Sub

    ''' <summary>
    ''' Shared and free of captured state, as DoCallBack needs for a call into another domain.
    ''' </summary>
    Private Shared Sub CheckInOwnDomain()
        ' the offer, then the folder dialog for the download, which is cancelled
        Dim dialogs = CloseDialogs(Sub(dlg) CloseDialogs())
        Call New cls_Check4Update().Check4Update(False)
        AppDomain.CurrentDomain.SetData("dialog", dialogs.FirstOrDefault()?.Text)
    End Sub

    <Fact>
    Public Sub AutomaticCheckIsReadBackAtStart()
        Dim frm = StartForm()
        ' Turning the automatic check on and closing the form saves it, so the next start reads it
        ' back and sends one request.
        frm.mnuSetAutoUpdateCheck.PerformClick()
        frm.Close()
        Dim requests = ServeVersion("0.9.0.0")
        frm = StartForm(keepSettings:=True)
        Assert.True(frm.mnuSetAutoUpdateCheck.Checked)
        Assert.Single(requests)

        ' Turning it off again means the next start must not contact the server, so the request
        ' list stays empty.
        frm.mnuSetAutoUpdateCheck.PerformClick()
        frm.Close()
        requests = ServeVersion("0.9.0.0")
        frm = StartForm(keepSettings:=True)
        Assert.False(frm.mnuSetAutoUpdateCheck.Checked)
        Assert.Empty(requests)
        frm.Close()
    End Sub
End Class
