' Stand-in for the maker's update site (not available here). It listens on 127.0.0.1 only and
' answers plain or proxy-form GET requests, whatever the host: /smg/update/check.txt with the
' bytes of FOLDER/check.txt and /counter/click.php with the bytes of FOLDER/setup.exe, both read
' at each request; anything else gets 404.
' Usage: UpdateSite.exe PORT FOLDER, then point http_proxy at http://127.0.0.1:PORT.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Public Class Site
    Private ReadOnly listener As TcpListener
    Private ReadOnly folder As String

    Public Sub New(ByVal port As Integer, ByVal folder As String)
        listener = New TcpListener(IPAddress.Loopback, port)
        Me.folder = folder
    End Sub

    Public Shared Sub Main(ByVal args As String())
        Dim site As New Site(CInt(args(0)), args(1))
        site.listener.Start()
        site.Serve()
    End Sub

    ' Serves on a background thread until StopServing.
    Public Sub Start()
        listener.Start()
        Dim worker As New Threading.Thread(AddressOf Serve)
        worker.IsBackground = True
        worker.Start()
    End Sub

    Public Sub StopServing()
        listener.Stop()
    End Sub

    Private Sub Serve()
        Try
            While True
                Using client As TcpClient = listener.AcceptTcpClient()
                    Answer(client.GetStream())
                End Using
            End While
        Catch ex As SocketException
        Catch ex As ObjectDisposedException
        End Try
    End Sub

    Private Sub Answer(ByVal stream As NetworkStream)
        Dim reader As New StreamReader(stream, Encoding.ASCII)
        Dim target As String = reader.ReadLine().Split(" "c)(1)
        While reader.ReadLine() <> ""
        End While
        If target.StartsWith("http://") Then target = New Uri(target).AbsolutePath
        target = target.Split("?"c)(0)
        Dim file As String = Nothing
        If target = "/smg/update/check.txt" Then file = Path.Combine(folder, "check.txt")
        If target = "/counter/click.php" Then file = Path.Combine(folder, "setup.exe")
        Dim body As Byte() = New Byte() {}
        Dim status As String = "404 Not Found"
        If file IsNot Nothing AndAlso IO.File.Exists(file) Then
            body = IO.File.ReadAllBytes(file)
            status = "200 OK"
        End If
        Dim head As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        stream.Write(head, 0, head.Length)
        stream.Write(body, 0, body.Length)
    End Sub
End Class
