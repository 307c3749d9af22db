Imports System.Net

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A web service on a free loopback port for the tests. General.tabsWebServer points at it, each
''' request's URL is kept, and Reply gives the whole body for a URL.
''' </summary>
Friend Class FakeService
    Implements IDisposable

    Private listener As New HttpListener
    Public ReadOnly Urls As New List(Of String)
    Public Reply As Func(Of String, String) = Function(url) "OK" & vbLf

    Public Sub New()
        ' Binding to port 0 makes the system pick a free port. The probe is stopped so
        ' HttpListener can take that port, and General.tabsWebServer then sends the code under
        ' test to it.
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        General.tabsWebServer = "http://127.0.0.1:" & port
        General.tabsTrainingDatabase = False
        Dim server As New Threading.Thread(AddressOf Serve)
        ' A background thread does not keep the test process alive.
        server.IsBackground = True
        server.Start()
    End Sub

    Private Sub Serve()
        Try
            Do
                Dim context As HttpListenerContext = listener.GetContext()
                Dim url As String = context.Request.Url.PathAndQuery
                ' Urls is locked because this thread adds to it while the test thread reads it
                ' through Requests.
                SyncLock Urls
                    Urls.Add(url)
                End SyncLock
                ' Reply is read on each request, so a test can change it between calls.
                Dim body() As Byte = Text.Encoding.ASCII.GetBytes(Reply(url))
                context.Response.OutputStream.Write(body, 0, body.Length)
                context.Response.Close()
            Loop
        Catch ex As Exception
        End Try
    End Sub

    Public Function Requests(ByVal part As String) As List(Of String)
        SyncLock Urls
            Return Urls.FindAll(Function(u) u.Contains(part))
        End SyncLock
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        listener.Close()
    End Sub
End Class
