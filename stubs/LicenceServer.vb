' Stand-in for the vendor's licence server (checksub.php and validate.php). It answers every HTTP
' request, also the proxy form whose request line holds the whole URL, with a refusal: it never
' confirms a subscription or an activation. It prints each request line it gets.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module LicenceServer
    ' The 11th character is not "1" and the text holds no activation hash.
    Const Refusal As String = "REFUSED: no valid licence or subscription"

    Sub Start(ByVal port As Integer)
        Listen(port, AddressOf Answer)
    End Sub

    Private Sub Answer(ByVal client As TcpClient)
        Using client
            Dim stream As NetworkStream = client.GetStream()
            Dim reader As New StreamReader(stream, Encoding.ASCII)
            Console.WriteLine("licence: " & reader.ReadLine())
            Console.Out.Flush()
            Do
                Dim header As String = reader.ReadLine()
                If String.IsNullOrEmpty(header) Then Exit Do
            Loop
            Dim body As Byte() = Encoding.ASCII.GetBytes(Refusal)
            Dim head As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Type: text/plain" & vbCrLf & _
                "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
            stream.Write(head, 0, head.Length)
            stream.Write(body, 0, body.Length)
        End Using
    End Sub
End Module
