' Stand-in: starts the stand-ins for the vendor's licence server and FTP server on 127.0.0.1.
' Usage: Stubs.exe LICENCE_PORT [FTP_PORT FOLDER]
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program
    Sub Main(ByVal args() As String)
        LicenceServer.Start(CInt(args(0)))
        If args.Length >= 3 Then
            FtpServer.Start(CInt(args(1)), args(2))
        End If
        Console.WriteLine("stand-ins listening on 127.0.0.1")
        Thread.Sleep(Timeout.Infinite)
    End Sub

    ''' <summary>
    ''' Accepts connections on 127.0.0.1 and serves each on a thread of its own.
    ''' </summary>
    Sub Listen(ByVal port As Integer, ByVal serve As Action(Of TcpClient))
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Dim t As New Thread(Sub()
                                Do
                                    Dim client As TcpClient = listener.AcceptTcpClient()
                                    Call New Thread(Sub() serve(client)).Start()
                                Loop
                            End Sub)
        t.IsBackground = True
        t.Start()
    End Sub
End Module
