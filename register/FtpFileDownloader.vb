#Region " Option Statements "

Option Explicit On

#End Region

#Region " Imports Statements "

Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Security.Cryptography
Imports System.Management
Imports Ionic.Zip

#End Region

Public Class FtpFileDownloader

#Region " Property Storage Variables "

    ''' <summary>
    ''' Gets the value for the <see cref="CurrentFile">CurrentFile</see> property.
    ''' </summary>
    Private mCurrentFile As String = String.Empty

    ''' <summary>
    ''' Gets or sets the value for the <see cref="UserName">UserName</see> property.
    ''' </summary>
    Private mUserName As String = String.Empty

    ''' <summary>
    ''' Gets or sets the value for the <see cref="Password">Password</see> property.
    ''' </summary>
    Private mPassword As String = String.Empty

    ''' <summary>
    ''' Gets the value for the <see cref="SubDaysLeft">SubDaysLeft</see> property.
    ''' </summary>
    Private mSubDaysLeft As Integer

#End Region

#Region " Event Declarations "

    Public Event AmountDownloadedChanged(ByVal iNewProgress As Long)

    Public Event FileDownloadSizeObtained(ByVal iFileSize As Long)

    Public Event FileDownloadComplete()

    Public Event FileDownloadFailed(ByVal ex As Exception)

    Public Event FileDecompressionFailed()

#End Region

#Region " Property Procedure - Get/Set "

    ''' <summary>
    ''' Gets filename of the most recent file downloaded.
    ''' </summary>
    Public ReadOnly Property CurrentFile() As String
        Get
            Return mCurrentFile
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the username used to login into the FTP server.
    ''' </summary>
    Public Property UserName() As String
        Get
            Return mUserName
        End Get
        Set(ByVal Value As String)
            mUserName = Value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return mPassword
        End Get

        Set(ByVal Value As String)
            mPassword = Value
        End Set
    End Property

    Public ReadOnly Property SubDaysLeft() As Integer
        Get
            Return mSubDaysLeft
        End Get
    End Property

#End Region

#Region " Member Procedures and Functions "

    ''' <summary>
    ''' Downloads a file from the URL passed to the procedure.
    ''' </summary>
    ''' <param name="URL"></param>
    ''' <param name="localFileName"></param>
    Public Function DownloadFile(ByVal URL As String, ByVal localFileName As String) As Boolean

        Dim fileName As String = System.AppDomain.CurrentDomain.BaseDirectory & localFileName
        Dim buffer(2047) As Byte
        Dim read As Integer
        Dim copied As Integer
        Dim request As FtpWebRequest

        Try
            FileSize(URL)

            request = DirectCast(System.Net.WebRequest.Create(URL), FtpWebRequest)
            request.Credentials = New NetworkCredential(UserName, Password)
            request.Method = WebRequestMethods.Ftp.DownloadFile

            Using response = DirectCast(request.GetResponse, FtpWebResponse)

                Using responseStream = response.GetResponseStream

                    Using localFileStream = New FileStream(fileName, FileMode.Create)
                        Do
                            read = responseStream.Read(buffer, 0, buffer.Length)
                            localFileStream.Write(buffer, 0, read)
                            copied += read
                            RaiseEvent AmountDownloadedChanged(copied)
                        Loop While read <> 0
                        responseStream.Close()
                        localFileStream.Flush()
                        localFileStream.Close()
                    End Using

                    responseStream.Close()

                End Using

                response.Close()
            End Using

            ' copy over the old ZIPGOLD.txt file as a ZIPGOLD.bak; only a backup made here is restored

            Dim backedUp As Boolean = System.IO.File.Exists("ZIPGOLD.txt")
            If backedUp Then

                System.IO.File.Copy("ZIPGOLD.txt", "ZIPGOLD.bak", True)

                System.IO.File.Delete("ZIPGOLD.txt")

            End If

            If UnzipDataFile(fileName) Then
                System.IO.File.Delete(fileName)
                RaiseEvent FileDownloadComplete()
                Return True
            Else
                If backedUp Then System.IO.File.Copy("ZIPGOLD.bak", "ZIPGOLD.txt", True)
                RaiseEvent FileDecompressionFailed()
                Return False
            End If

        Catch ex As Exception
            RaiseEvent FileDownloadFailed(ex)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Determines the size of a file on the FTP server.
    ''' </summary>
    ''' <param name="RFN"></param>
    Public Function FileSize(ByVal RFN As Object) As Long

        Dim Result As Long
        Dim request As FtpWebRequest = CType(WebRequest.Create(RFN), FtpWebRequest)

        request.Credentials = New NetworkCredential(mUserName, mPassword)
        request.Method = WebRequestMethods.Ftp.GetFileSize

        Dim response As FtpWebResponse = CType(request.GetResponse(), FtpWebResponse)

        Result = response.ContentLength
        response.Close()

        RaiseEvent FileDownloadSizeObtained(Result)

        Return Result

    End Function

    Public Function GetMACAddress() As String

        Try
            Dim sMAC As String = ""


            ' WMI is Windows Management Instrumentation
            ' Win32_NetworkAdapterConfiguration is a class 
            ' that contains properties and methods 
            ' that examine an adapter's configuration

            Dim wmiQuery As String = "SELECT * FROM Win32_NetworkAdapterConfiguration " & _
                                    "WHERE IPEnabled = True"
            Dim wmiSearch As New ManagementObjectSearcher(wmiQuery)
            Dim wmiResults As ManagementObjectCollection = wmiSearch.Get()

            For Each wmiResult As ManagementObject In wmiResults

                ' get the MAC address, strip out 
                ' the colons
                sMAC = wmiResult("MacAddress").ToString().Replace(":", "")
                Exit For
            Next

            Return sMAC
        Catch ex As Exception
            ' default to empty string
            Return ""
        End Try

    End Function

    Public Function GetHardwareID() As String
        Try
            Dim id As String = String.Empty
            Dim mc As New ManagementClass("win32_processor")
            Dim MOC As ManagementObjectCollection = mc.GetInstances()
            For Each MO As ManagementObject In MOC
                If id = "" Then
                    id = MO.Properties("processorID").Value.ToString()
                    Exit For
                End If
            Next
            GetHardwareID = id
        Catch ex As Exception
            GetHardwareID = ""
        End Try
    End Function

    Private Function UnzipDataFile(ByVal fileName) As Boolean
        Try

            ' extract the entire archive
            Dim baseDir As String = Path.GetFullPath(Directory.GetCurrentDirectory())
            If Not baseDir.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
                baseDir &= Path.DirectorySeparatorChar
            End If
            Using zip1 As ZipFile = ZipFile.Read(fileName)
                Dim e As ZipEntry
                For Each e In zip1
                    Dim targetPath As String = Path.GetFullPath(Path.Combine(baseDir, e.FileName))
                    If Not targetPath.StartsWith(baseDir, StringComparison.OrdinalIgnoreCase) Then
                        Return False
                    End If
                Next
                For Each e In zip1
                    e.ExtractExistingFile = ExtractExistingFileAction.OverwriteSilently
                    e.Extract()
                Next
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function GenerateHash(ByVal sSourceData As String) As String
        Dim md5 As New MD5CryptoServiceProvider()
        Dim data As Byte() = md5.ComputeHash(Encoding.UTF8.GetBytes(sSourceData))
        Dim sb As StringBuilder = New StringBuilder()
        Dim i As Integer
        For i = 0 To data.Length - 1
            sb.AppendFormat("{0:x2}", data(i))
        Next i
        Return sb.ToString()
    End Function

    Private Function ByteArrayToString(ByVal arrInput() As Byte) As String
        Dim sb As New System.Text.StringBuilder(arrInput.Length)
        For i As Integer = 0 To arrInput.Length - 1
            sb.Append(arrInput(i).ToString("X2"))
        Next
        Return sb.ToString()
    End Function

    Public Function RunRemoteScript(ByVal url) As String
        Dim Request As HttpWebRequest = WebRequest.Create(url)
        ' Closing the reader frees the connection; only two stay open to one server at a time.
        Using sr As New StreamReader(Request.GetResponse.GetResponseStream)
            Return sr.ReadToEnd
        End Using
    End Function

    Public Function CheckSubscription() As Boolean
        Dim sPayerEmail As String = GetSetting("ZipCodeSearch", "Settings", "LastPaypalEmail", "")
        Dim sTxnID As String = GetSetting("ZipCodeSearch", "Settings", "LastTransactionID", "")

        ' attempt to run an HTTP check script to make sure the subscription is still valid
        Try
            Dim strServerUrl As String = "http://www.licensing.example/checksub.php"
            Dim sHandshake As String = GenerateHash("owner@licensing.example" & GenerateHash("YOUR_SHARED_SECRET"))
            Dim strUrlVariables As String = String.Empty
            UserName = sPayerEmail
            Password = sTxnID

            ' get the payer email
            strUrlVariables = "?payer_email=" & sPayerEmail

            ' get the txn_id for reference
            strUrlVariables = strUrlVariables & "&txn_id=" & sTxnID

            ' get the machine ID number
            strUrlVariables = strUrlVariables & "&mach_id=" & GetHardwareID()

            ' Get the string version of the mac address
            strUrlVariables = strUrlVariables & "&mac=" & GetMACAddress()

            ' pass handshake
            strUrlVariables = strUrlVariables & "&handshake=" & sHandshake

            Dim resp As String = RunRemoteScript(strServerUrl & strUrlVariables)
            If resp.Substring(10, 1) = "1" Then
                ' The subscription is valid (1), get the number of days left
                mSubDaysLeft = Convert.ToInt32(resp.Substring(21, 3), 16)
                Return True
            Else
                ' the user does not have a valid subscription
                mSubDaysLeft = 0
                Return False
            End If
        Catch
            Return False
        End Try
    End Function

    Public Function ValidateActivation() As Boolean
        Dim sPayerEmail As String = GetSetting("ZipCodeSearch", "Settings", "LastPaypalEmail", "")
        Dim sTxnID As String = GetSetting("ZipCodeSearch", "Settings", "LastTransactionID", "")
        Try
            Dim SourceString As String = GenerateHash(GetHardwareID() & GetMACAddress() & "YOUR_SHARED_SECRET")
            Dim strServerUrl As String = "http://www.licensing.example/validate.php"
            Dim sHandshake As String = GenerateHash("owner@licensing.example" & GenerateHash("YOUR_SHARED_SECRET"))
            Dim strUrlVariables As String = String.Empty
            UserName = sPayerEmail
            Password = sTxnID
            ' get the payer email
            strUrlVariables = "?payer_email=" & sPayerEmail
            ' get the txn_id for reference
            strUrlVariables = strUrlVariables & "&txn_id=" & sTxnID
            ' pass handshake
            strUrlVariables = strUrlVariables & "&handshake=" & sHandshake
            Dim sResp As String = RunRemoteScript(strServerUrl & strUrlVariables)
            If sResp.IndexOf(SourceString) > 0 Then
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function

#End Region

End Class
