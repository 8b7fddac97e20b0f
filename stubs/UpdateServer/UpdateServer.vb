' Stand-in for the update server (http://canalyze-updates.example/RO/canalyze/...) that Form1's
' バージョン確認 asks, and for the item pages that ItemMan fetches. Neither can be had here.
' An HTTP server on 127.0.0.1:port that answers GET with the file of the same path under a folder,
' and 404 for a missing one. The program reaches it unchanged through the proxy setting
' (http_proxy=http://127.0.0.1:port), which sends the whole URL on the request line.
'
'     mono UpdateServer.exe PORT FOLDER
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Public Module UpdateServer

    Sub Main(args() As String)
        Start(Integer.Parse(args(0)), args(1))
        Console.WriteLine("Serving " & Path.GetFullPath(args(1)) & " on 127.0.0.1:" & args(0))
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    ''' <summary>
    ''' Listens on 127.0.0.1:port and answers on a background thread until the listener is stopped.
    ''' </summary>
    Public Function Start(port As Integer, folder As String) As TcpListener
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Dim t As New Threading.Thread(Sub() Serve(listener, folder)) With {.IsBackground = True}
        t.Start()
        Return listener
    End Function

    Private Sub Serve(listener As TcpListener, folder As String)
        Do
            Dim client As TcpClient
            Try
                client = listener.AcceptTcpClient()
            Catch ex As Exception
                Exit Do
            End Try
            Using client
                Answer(client.GetStream(), folder)
            End Using
        Loop
    End Sub

    Private Sub Answer(stream As NetworkStream, folder As String)
        Dim reader As New StreamReader(stream, Encoding.ASCII)
        ' "GET http://host/path HTTP/1.1" through a proxy, "GET /path HTTP/1.1" directly.
        Dim request() As String = reader.ReadLine().Split(" "c)
        Dim header As String = reader.ReadLine()
        Do While header <> ""
            header = reader.ReadLine()
        Loop

        Dim target As String = request(1)
        If target.StartsWith("/") Then target = "http://localhost" & target
        Dim file As String = Path.Combine(folder, Uri.UnescapeDataString(New Uri(target).AbsolutePath).TrimStart("/"c))

        Dim status As String = "404 Not Found"
        Dim body() As Byte = Encoding.ASCII.GetBytes("Not Found")
        If request(0) = "GET" AndAlso IO.File.Exists(file) Then
            status = "200 OK"
            body = IO.File.ReadAllBytes(file)
        End If
        Dim head() As Byte = Encoding.ASCII.GetBytes(
            "HTTP/1.1 " & status & vbCrLf &
            "Content-Type: text/plain" & vbCrLf &
            "Content-Length: " & body.Length & vbCrLf &
            "Connection: close" & vbCrLf & vbCrLf)
        stream.Write(head, 0, head.Length)
        stream.Write(body, 0, body.Length)
    End Sub
End Module
