' Stand-in for http://checkip.dyndns.org/, which this machine cannot reach. A small HTTP server on
' 127.0.0.1 that answers every GET, the proxy form "GET http://checkip.dyndns.org/ HTTP/1.1"
' included, with a page whose body reads "Current IP Address: " and the caller's address as the
' connection shows it. The program reaches it through http_proxy=http://127.0.0.1:<port>.
' Run: mono CheckIp.exe [port]   (8245 when no port is given)
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module CheckIp

    Sub Main(ByVal args As String())
        Dim port As Integer = If(args.Length > 0, Integer.Parse(args(0)), 8245)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("checkip stand-in listening on 127.0.0.1:" & port)
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            ThreadPool.QueueUserWorkItem(Sub() Answer(client))
        Loop
    End Sub

    Private Sub Answer(ByVal client As TcpClient)
        Using client
            Try
                Dim stream As NetworkStream = client.GetStream()
                Dim reader As New StreamReader(stream, Encoding.ASCII)
                Dim requestLine As String = reader.ReadLine()
                Dim header As String = reader.ReadLine()
                While Not String.IsNullOrEmpty(header)
                    header = reader.ReadLine()
                End While

                Dim status As String = "405 Method Not Allowed"
                Dim body As String = ""
                If requestLine IsNot Nothing AndAlso requestLine.StartsWith("GET ") Then
                    Dim caller As IPAddress = CType(client.Client.RemoteEndPoint, IPEndPoint).Address
                    status = "200 OK"
                    body = "<html><head><title>Current IP Check</title></head><body>Current IP Address: " & caller.ToString() & "</body></html>"
                End If
                Dim content As Byte() = Encoding.ASCII.GetBytes(body)
                Dim head As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf &
                    "Content-Type: text/html" & vbCrLf &
                    "Content-Length: " & content.Length & vbCrLf &
                    "Connection: close" & vbCrLf & vbCrLf)
                stream.Write(head, 0, head.Length)
                stream.Write(content, 0, content.Length)
            Catch ex As IOException
                ' The caller went away; nothing is left to answer.
            End Try
        End Using
    End Sub

End Module
