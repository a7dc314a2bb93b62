Imports System.IO
Imports System.Net
Imports Ionic.Zip

''' <summary>
''' register.FtpFileDownloader against the stand-ins that tests/run starts: the FTP stand-in serves
''' STUB_FTP_FOLDER at STUB_FTP_URL, and the licence stand-in logs its requests to STUB_LOG.
''' </summary>
Public Class RegisterTests

    ''' <summary>
    ''' Both values are read from the environment whenever a test instance is built, and xUnit
    ''' builds one for each test.
    ''' </summary>
    Private ReadOnly served As String = Environment.GetEnvironmentVariable("STUB_FTP_FOLDER")
    Private ReadOnly url As String = Environment.GetEnvironmentVariable("STUB_FTP_URL") & "/ZIPGOLD.zip"

    ''' <summary>
    ''' Serves a zip holding one entry, then downloads it as Form1 does, in a folder of the test's
    ''' own that holds an old ZIPGOLD.txt.
    ''' </summary>
    Private Function Download(ByVal entryName As String, ByVal events As List(Of String), ByRef result As Boolean) As String
        ' Each call overwrites ZIPGOLD.zip in the served folder with one entry, named by the
        ' caller, that holds the text "new data".
        Using zip As New ZipFile()
            zip.AddEntry(entryName, "new data")
            zip.Save(Path.Combine(served, "ZIPGOLD.zip"))
        End Using
        Dim work As String = Path.Combine(Path.GetTempPath(), "download-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(work)
        ' The old text lets the tests tell a replaced datafile from a kept one.
        File.WriteAllText(Path.Combine(work, "ZIPGOLD.txt"), "old data")
        Dim ftp As New register.FtpFileDownloader()
        ftp.UserName = "downloads@datavendor.example"
        ftp.Password = "secret"
        ' Each handler appends a tagged string to events, so the tests can check the order and the
        ' payloads afterwards.
        AddHandler ftp.FileDownloadSizeObtained, Sub(size) events.Add("size " & size)
        AddHandler ftp.AmountDownloadedChanged, Sub(amount) events.Add("amount " & amount)
        AddHandler ftp.FileDownloadComplete, Sub() events.Add("complete")
        AddHandler ftp.FileDecompressionFailed, Sub() events.Add("decompression failed")
        AddHandler ftp.FileDownloadFailed, Sub(ex) events.Add("failed " & ex.Message)
        Dim before As String = Environment.CurrentDirectory
        Try
            ' DownloadFile gets only a bare file name, so it runs with work current, and the
            ' previous directory is restored in Finally.
            Environment.CurrentDirectory = work
            ftp.FileSize(url)
            ' The outcome goes back through the ByRef result, and the work folder is returned for
            ' inspection.
            result = ftp.DownloadFile(url, "ZIPGOLD.zip")
        Finally
            Environment.CurrentDirectory = before
        End Try
        Return work
    End Function

    <Fact>
    Public Sub Download_ReplacesTheDatafileAndKeepsTheOldOne()
        Dim events As New List(Of String)
        Dim result As Boolean
        Dim work As String = Download("ZIPGOLD.txt", events, result)
        ' The served zip's byte length is what the size and amount events must report.
        Dim size As Long = New FileInfo(Path.Combine(served, "ZIPGOLD.zip")).Length
        Assert.True(result)
        Assert.Equal("new data", File.ReadAllText(Path.Combine(work, "ZIPGOLD.txt")))
        Assert.Equal("old data", File.ReadAllText(Path.Combine(work, "ZIPGOLD.bak")))
        Assert.False(File.Exists(AppDomain.CurrentDomain.BaseDirectory & "ZIPGOLD.zip"))
        ' Exactly two size events are expected, matching the FileSize and DownloadFile calls; the
        ' last amount must equal the full length, and "complete" must come last of all.
        Assert.Equal({"size " & size, "size " & size}, events.Where(Function(e) e.StartsWith("size")))
        Assert.Equal("amount " & size, events.Last(Function(e) e.StartsWith("amount")))
        Assert.Equal("complete", events.Last())
    End Sub

    <Fact>
    Public Sub Download_RefusesAnEntryOutsideTheFolder()
        Dim events As New List(Of String)
        ' Starting at True shows that DownloadFile set the result to False rather than leaving a
        ' default.
        Dim result As Boolean = True
        ' If extracted as named, this entry would land in work's parent; the download must fail,
        ' end with "decompression failed", keep the old datafile and write nothing outside.
        Dim work As String = Download("../outside.txt", events, result)
        Assert.False(result)
        Assert.Equal("decompression failed", events.Last())
        Assert.Equal("old data", File.ReadAllText(Path.Combine(work, "ZIPGOLD.txt")))
        Assert.False(File.Exists(Path.Combine(work, "..", "outside.txt")))
    End Sub

    <Fact>
    Public Sub MissingFile_FileSizeLetsTheRefusalOutAndDownloadFileReportsIt()
        Dim ftp As New register.FtpFileDownloader()
        Dim missing As String = url.Replace("ZIPGOLD.zip", "MISSING.zip")
        ' FileSize lets the WebException for a missing file propagate, while DownloadFile catches
        ' it, returns False and passes it to FileDownloadFailed.
        Assert.Throws(Of WebException)(Function() ftp.FileSize(missing))
        Dim failed As Exception = Nothing
        AddHandler ftp.FileDownloadFailed, Sub(ex) failed = ex
        Assert.False(ftp.DownloadFile(missing, "MISSING.zip"))
        Assert.IsType(Of WebException)(failed)
    End Sub

    <Fact>
    Public Sub LicenceChecks_AreRefusedByTheLicenceServer()
        ' SaveSetting stores these under "ZipCodeSearch"/"Settings", and both licence requests
        ' must send them as payer_email and txn_id.
        SaveSetting("ZipCodeSearch", "Settings", "LastPaypalEmail", "buyer@example.com")
        SaveSetting("ZipCodeSearch", "Settings", "LastTransactionID", "TXN42")
        Dim ftp As New register.FtpFileDownloader()
        ' The licence server refuses, so both checks return False and SubDaysLeft ends at 0.
        Assert.False(ftp.CheckSubscription())
        Assert.Equal(0, ftp.SubDaysLeft)
        Assert.False(ftp.ValidateActivation())
        ' The expected handshake hashes twice: the inner hash is appended to the owner string, and
        ' that whole string is hashed again. The checksub line only has to contain it, but the
        ' validate line must have it straight after txn_id, followed by a space.
        Dim handshake As String = "&handshake=" & ftp.GenerateHash("owner@licensing.example" & ftp.GenerateHash("YOUR_SHARED_SECRET"))
        Dim log As String() = File.ReadAllLines(Environment.GetEnvironmentVariable("STUB_LOG"))
        Assert.Contains(log, Function(l) l.StartsWith("licence: GET http://www.licensing.example/checksub.php?payer_email=buyer@example.com&txn_id=TXN42&") AndAlso l.Contains(handshake))
        Assert.Contains(log, Function(l) l.StartsWith("licence: GET http://www.licensing.example/validate.php?payer_email=buyer@example.com&txn_id=TXN42" & handshake & " "))
    End Sub

    <Fact>
    Public Sub GenerateHash_IsTheMd5HexDigest()
        ' The expected value is the MD5 digest of "abc" written as 32 lowercase hex digits.
        Assert.Equal("900150983cd24fb0d6963f7d28e17f72", New register.FtpFileDownloader().GenerateHash("abc"))
    End Sub
End Class
