' Stand-in: starts the stand-ins for the vendor's licence server and FTP server on 127.0.0.1.
' Usage: Stubs.exe LICENCE_PORT [FTP_PORT FOLDER]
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
End Module
