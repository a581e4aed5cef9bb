''' <summary>
''' Stand-in for the registration (licence) server that webnet.YourJQMInRemote asks for a machine
''' code's expiry date (.../REG/seek.asp?XLH=...&amp;rNum=...). Like every licence-server stand-in it
''' always refuses: each seek.asp page, GB2312-encoded, has on its ninth line an expiry date one day
''' before the request, so the caller answers "Err:已过期...".
''' It listens on 127.0.0.1 only; callers reach it as their HTTP proxy (http_proxy=http://127.0.0.1:PORT),
''' so the request line carries the server's own URL, which the code keeps unchanged.
''' Usage: mono RegServer.exe PORT
''' </summary>
Module Program

    Sub Main(ByVal args() As String)
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("RegServer stand-in listening on 127.0.0.1:" & args(0))
        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Try
                    Answer(client.GetStream())
                Catch ex As IO.IOException
                    ' The caller hung up before the page was sent.
                End Try
            End Using
        Loop
    End Sub

    Private Sub Answer(ByVal stream As NetworkStream)
        Dim reader As New IO.StreamReader(stream, Encoding.ASCII)
        Dim requestLine As String = reader.ReadLine()
        Do While Len(reader.ReadLine()) > 0
        Loop
        Dim status As String = "404 Not Found"
        Dim body As New StringBuilder()
        If requestLine IsNot Nothing AndAlso requestLine.Contains("/REG/seek.asp?") Then
            status = "200 OK"
            For line As Integer = 1 To 12
                If line = 9 Then
                    body.Append("过期时间:" & Now.AddDays(-1).ToString("yyyy-MM-dd HH:mm:ss") & "<BR/>")
                Else
                    body.Append("<!-- " & line & " -->")
                End If
                body.Append(vbLf)
            Next
        End If
        Dim content() As Byte = Encoding.GetEncoding("GB2312").GetBytes(body.ToString())
        Dim head() As Byte = Encoding.ASCII.GetBytes("HTTP/1.0 " & status & vbCrLf & _
            "Content-Type: text/html; charset=gb2312" & vbCrLf & _
            "Content-Length: " & content.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        stream.Write(head, 0, head.Length)
        stream.Write(content, 0, content.Length)
    End Sub

End Module
