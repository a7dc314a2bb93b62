' Stand-in for the vendor's FTP server: serves the files of one folder with the part of FTP that
' FtpWebRequest uses under Mono (USER, PASS, PWD, CWD, TYPE, PASV, EPSV, SIZE, RETR, QUIT).
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module FtpServer
    Private folder As String

    Sub Start(ByVal port As Integer, ByVal servedFolder As String)
        folder = Path.GetFullPath(servedFolder)
        Listen(port, AddressOf Serve)
    End Sub

    Private Sub Serve(ByVal client As TcpClient)
        Using client
            Dim reader As New StreamReader(client.GetStream(), Encoding.ASCII)
            Dim writer As New StreamWriter(client.GetStream(), Encoding.ASCII) With {.AutoFlush = True, .NewLine = vbCrLf}
            Dim passive As TcpListener = Nothing
            writer.WriteLine("220 stand-in FTP server ready")
            Do
                Dim line As String = reader.ReadLine()
                If line Is Nothing Then Exit Do
                Console.WriteLine("ftp: " & line)
                Dim verb As String = line.Split(" "c)(0).ToUpperInvariant()
                Dim arg As String = If(line.Length > verb.Length, line.Substring(verb.Length + 1), "")
                ' Only the name is kept, so no request reaches outside the folder.
                Dim file As String = Path.Combine(folder, Path.GetFileName(arg))
                Select Case verb
                    ' Any user name and password are accepted, and CWD changes nothing: PWD always
                    ' answers the root, and files are always looked up by name in the one folder,
                    ' whereas a server that follows the FTP standard keeps a working directory
                    ' that CWD changes.
                    Case "USER" : writer.WriteLine("331 password please")
                    Case "PASS" : writer.WriteLine("230 logged in")
                    Case "PWD" : writer.WriteLine("257 ""/""")
                    Case "CWD" : writer.WriteLine("250 ok")
                    Case "TYPE" : writer.WriteLine("200 ok")
                    Case "PASV", "EPSV"
                        passive = New TcpListener(IPAddress.Loopback, 0)
                        passive.Start()
                        Dim dataPort As Integer = CType(passive.LocalEndpoint, IPEndPoint).Port
                        If verb = "PASV" Then
                            writer.WriteLine("227 Entering Passive Mode (127,0,0,1," & (dataPort \ 256) & "," & (dataPort Mod 256) & ")")
                        Else
                            writer.WriteLine("229 Entering Extended Passive Mode (|||" & dataPort & "|)")
                        End If
                    Case "SIZE"
                        If IO.File.Exists(file) Then
                            writer.WriteLine("213 " & New FileInfo(file).Length)
                        Else
                            writer.WriteLine("550 file not found")
                        End If
                    Case "RETR"
                        If Not IO.File.Exists(file) OrElse passive Is Nothing Then
                            writer.WriteLine("550 file not found")
                        Else
                            writer.WriteLine("150 opening data connection")
                            Using data As TcpClient = passive.AcceptTcpClient()
                                Dim bytes As Byte() = IO.File.ReadAllBytes(file)
                                data.GetStream().Write(bytes, 0, bytes.Length)
                            End Using
                            passive.Stop()
                            passive = Nothing
                            writer.WriteLine("226 transfer complete")
                        End If
                    Case "QUIT"
                        writer.WriteLine("221 bye")
                        Exit Do
                    Case Else : writer.WriteLine("502 not implemented")
                End Select
            Loop
            If passive IsNot Nothing Then passive.Stop()
        End Using
    End Sub
End Module
