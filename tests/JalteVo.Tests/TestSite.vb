Imports System.Net
Imports System.Text
Imports System.Threading

''' <summary>
''' A small web site on loopback: internal pages under http://localhost:port/, external ones under
''' http://127.0.0.1:port/, a missing page (404) and a redirect (302).
''' </summary>
Public Class TestSite
    Implements IDisposable

    Public ReadOnly Port As Integer
    ''' <summary>
    ''' Keys are absolute request paths with a leading slash; tests may add or replace pages, which
    ''' the serving thread reads per request.
    ''' </summary>
    Public ReadOnly Pages As New Dictionary(Of String, String)
    Private ReadOnly Listener As New HttpListener

    Public Sub New()
        ' Binding to port 0 lets the OS pick a free loopback port, which is released at once so
        ' HttpListener can claim it.
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Pages("/") = "<html><head><title>Home</title></head><body>" & vbLf &
            "<a href=""/shop.html"">Shop</a>" & vbLf &
            "<a href=""/missing.html"">Gone</a>" & vbLf &
            "<a href=""/old.html"">Old</a>" & vbLf &
            "<a href=""/about.html"">About</a>" & vbLf &
            "<a href=""" & External & "partner.html"">Partner</a>" & vbLf &
            "<a href=""" & External & "friend.html"">Friend</a>" & vbLf &
            "</body></html>"
        Pages("/shop.html") = "<html><body><p>Play casino games and poker.</p></body></html>"
        Pages("/about.html") = "<html><head><title>About</title></head><body>About us</body></html>"
        Pages("/partner.html") = "<html><head><title>Partner</title></head><body>xxx</body></html>"
        Pages("/friend.html") = "<html><head><title>Friend</title></head><body>Hello</body></html>"
        ' Both prefixes share one port, so the same server answers both host names and only the
        ' host tells internal from external.
        Listener.Prefixes.Add("http://localhost:" & Port & "/")
        Listener.Prefixes.Add("http://127.0.0.1:" & Port & "/")
        Listener.Start()
        ' A background thread cannot keep the test process alive after the tests end.
        Dim t As New Thread(AddressOf Serve)
        t.IsBackground = True
        t.Start()
    End Sub

    Public ReadOnly Property Url As String
        Get
            Return "http://localhost:" & Port & "/"
        End Get
    End Property

    Public ReadOnly Property External As String
        Get
            Return "http://127.0.0.1:" & Port & "/"
        End Get
    End Property

    Private Sub Serve()
        While Listener.IsListening
            Dim context As HttpListenerContext
            Try
                ' After Dispose closes the listener, the blocked GetContext throws, and returning
                ' ends the thread.
                context = Listener.GetContext()
            Catch
                Return
            End Try
            Dim path As String = context.Request.Url.AbsolutePath
            ' This path is checked before Pages, so it always redirects even if a test adds a page
            ' there.
            If path = "/old.html" Then
                context.Response.Redirect(Url & "about.html")
            ElseIf Pages.ContainsKey(path) Then
                Dim body As Byte() = Encoding.UTF8.GetBytes(Pages(path))
                context.Response.ContentType = "text/html"
                context.Response.ContentLength64 = body.Length
                context.Response.OutputStream.Write(body, 0, body.Length)
            Else
                ' Any unknown path gets a 404 with no body.
                context.Response.StatusCode = 404
                context.Response.StatusDescription = "Not Found"
            End If
            ' Requests are served one at a time, and each response is sent only when it is closed.
            context.Response.Close()
        End While
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Listener.Close()
    End Sub

End Class
