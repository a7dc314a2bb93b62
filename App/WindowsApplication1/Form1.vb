' Drives a zip code lookup window. On load it reads a comma-separated datafile into a DataTable
' bound to the grid, fills the state and GMT pickers with that table's distinct values, and shows
' the licence and subscription state. Every filter box reruns FilterRecords, which rewrites the
' table's DefaultView.RowFilter, while the distance and radius buttons look zip codes up in a
' separate view sorted by ZipCode. Export and datafile download go through the Export and
' FtpFileDownloader objects, whose events drive the shared progress bar and status label. The
' Registered flag, set when the form is built, caps the load at 21 rows and blocks export and
' download.
Option Explicit On

Imports System.IO
Imports FileExport
Namespace WindowsApplication1
Public Class Form1
    Dim ds As New DataSet
    Private WithEvents ftp As New register.FtpFileDownloader
    Private WithEvents myEx As New Export
    ''' <summary>
    ''' Field initializers run in declaration order, so ftp already exists when these two calls run.
    ''' Both flags keep these values unless code assigns them, as Form1_Load does for
    ''' ValidSubscription.
    ''' </summary>
    Public Registered As Boolean = ftp.ValidateActivation
    Public ValidSubscription As Boolean = ftp.CheckSubscription
    ''' <summary>
    ''' End stops the whole process at once rather than closing the form through the normal close
    ''' events.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        End
    End Sub
    ''' <summary>
    ''' Sets up the subscription message first, then the licence strip, then loads the datafile. The
    ''' nag dialog comes last so it opens modally over a form that is already visible.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iDaysLeft As Integer = ftp.SubDaysLeft
        ' An unregistered copy is treated as expired whatever the subscription check said. It
        ' therefore gets the red expired message, and DownloadDataFile later refuses it.
        If Registered = False And ValidSubscription = True Then
            ValidSubscription = False
            iDaysLeft = 0
        End If
        If ValidSubscription = False Then
            iDaysLeft = 0
        End If
        Dim toolSize As New Size
        Dim sLabel As String
        ' The plural is used only above one day. 5 days gives " days" in red (under 7), 30 gives "
        ' days" in green, and 1 gives " day" in red.
        If iDaysLeft > 1 Then
            sLabel = " days"
        Else
            sLabel = " day"
        End If

        If iDaysLeft < 7 Then
            txtMessage.ForeColor = Color.Red
        Else
            txtMessage.ForeColor = Color.Green
        End If
        If iDaysLeft = 0 Then
            txtMessage.Text = "Your data subscription has expired. Future searches using old data may be inaccurate"
        Else
            txtMessage.Text = "Data Subscription Expires in " & ftp.SubDaysLeft & sLabel
        End If

        If Registered = True Then
            Dim sRegistered As String = GetSetting("ZipCodeSearch", "Settings", "FirstName", "") & " " & GetSetting("ZipCodeSearch", "Settings", "LastName", "")
            tssLicense.Text = "Licensed and activated for " & sRegistered
            tssLicense.ForeColor = Color.Green
            ' The status label gets the form width left over after the licence label's width.
            toolSize.Width = Me.Width - tssLicense.Size.Width
            tssStatus.Size = toolSize
        Else
            tssLicense.Text = "Running in Demo Mode"
            toolSize.Width = Me.Width - tssLicense.Size.Width
            tssStatus.Size = toolSize
            tssLicense.ForeColor = Color.Red
        End If
        Me.Text = "Zip Code Tools V" & Application.ProductVersion & ", Copyright 2008-" & Year(DateTime.Now) & ", http://www.datavendor.example"

        ' The relative name resolves against the current directory, the same folder BuildDataTable
        ' builds its full path from.
        If File.Exists("ZIPGOLD.txt") Then
            Dim DT As DataTable = BuildDataTable("ZIPGOLD.txt", ",")
            ds = New DataSet
            ds.Tables.Add(DT)
            zipgrid.DataSource = DT

            Dim iCount As Integer = zipgrid.RowCount
            lblTotalRecords.Text = iCount
            Dim myView As New DataView(DT)
            myView.Sort = "StateCode"
            ' ToTable(True, ...) keeps one row per distinct StateCode, in the view's sort order,
            ' and that becomes the picker's list.
            Dim DTStateCode As DataTable = myView.ToTable(True, "StateCode")
            Dim dsStateCode As New DataSet
            dsStateCode.Tables.Add(DTStateCode)
            cmbStateCode.DataSource = dsStateCode.Tables(0)
            cmbStateCode.DisplayMember = "StateCode"
            ' Clearing the text after binding leaves no state chosen, so the grid starts
            ' unfiltered. The TextChanged handler reruns FilterRecords with the empty box.
            cmbStateCode.Text = ""

            myView.Sort = "GMT"
            Dim DTGMT As DataTable = myView.ToTable(True, "GMT")
            Dim dsGMT As New DataSet
            dsGMT.Tables.Add(DTGMT)
            cmbGMT.DataSource = dsGMT.Tables(0)
            cmbGMT.DisplayMember = "GMT"
            cmbGMT.Text = ""
        Else
            lblTotalRecords.Text = 0
            MessageBox.Show("Datafile not found.")
        End If

        Me.Show()
        If Registered = False Then
            frmNag.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Reads a separated text file from the current directory. The first line gives the column
    ''' names and every later line one row of strings. In demo mode the table stops after 21 rows.
    ''' </summary>
    Private Function BuildDataTable(ByVal fileFullPath As String, ByVal separator As Char) As DataTable
        Dim dt As New DataTable("MyTable")
        Dim sFields() As String
        Dim iRecords As Integer = 0
        Dim iMaxRecords As Integer = 20
        ' The reader is opened before the Try, so a missing or locked file throws to the caller
        ' instead of reaching the message box below.
        Dim sr As New StreamReader(Environment.CurrentDirectory & "\" & fileFullPath, System.Text.Encoding.UTF8)
        Try
            ' The first line becomes the column names. Columns are created without a type, so
            ' every cell is a string. A row with fewer fields leaves its trailing cells empty. A
            ' row with more fields than headers throws on dr(i), and the whole load then returns
            ' the "Empty" table.
            sFields = sr.ReadLine.Split(separator)
            For i As Integer = 0 To sFields.Length - 1
                dt.Columns.Add(New DataColumn(sFields(i)))
            Next
            ' Peek returns -1 once the stream is exhausted, which ends the row loop.
            While sr.Peek <> -1
                sFields = sr.ReadLine.Split(separator)
                Dim dr As DataRow = dt.NewRow()
                For i As Integer = 0 To sFields.Length - 1
                    dr(i) = sFields(i)
                Next
                dt.Rows.Add(dr)
                iRecords += 1
                If Registered = False And iRecords > iMaxRecords Then
                    ' A Return inside Try still runs Finally, so the reader is closed on this
                    ' early demo exit too.
                    Return dt
                End If
            End While
        Catch myErr As Exception
            MsgBox("Error building datatable: " & myErr.Message)
            Return New DataTable("Empty")
        Finally
            sr.Close()
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Each non-empty box adds a prefix match (Like 'text*'), and the terms are joined with And.
    ''' For example, ZipCode 90 and City San give "(ZipCode Like '90*') And (City Like 'San*')".
    ''' When every box is empty the filter is the empty string, which shows all rows.
    ''' </summary>
    Private Sub FilterRecords()
        Dim dt As DataTable
        ' The grid is bound directly to the table, so it displays the table's DefaultView, and the
        ' RowFilter set below is exactly what it shows.
        dt = zipgrid.DataSource
        ' Without a datafile the grid has no table to filter.
        If dt Is Nothing Then Exit Sub
        Dim strFilter As String = ""
        If txtZipCode.Text.Length > 0 Then
            If strFilter.Length = 0 Then
                strFilter &= "(ZipCode Like '" & FilterText(txtZipCode.Text) & "*')"
            End If
        End If
        If txtCity.Text.Length > 0 Then
            If strFilter.Length = 0 Then
                strFilter &= "City Like '" & FilterText(txtCity.Text) & "*'"
            Else
                strFilter &= " And (City Like '" & FilterText(txtCity.Text) & "*')"
            End If
        End If
        If txtCounty.Text.Length > 0 Then
            If strFilter.Length = 0 Then
                strFilter &= "county Like '" & FilterText(txtCounty.Text) & "*'"
            Else
                strFilter &= " And (county Like '" & FilterText(txtCounty.Text) & "*')"
            End If
        End If
        If txtCountyFIPS.Text.Length > 0 Then
            If strFilter.Length = 0 Then
                strFilter &= "countyfips Like '" & FilterText(txtCountyFIPS.Text) & "*'"
            Else
                strFilter &= " And (countyfips Like '" & FilterText(txtCountyFIPS.Text) & "*')"
            End If
        End If
        If cmbStateCode.Text.Length > 0 Then
            If strFilter.Length = 0 Then
                strFilter &= "stateCode Like '" & FilterText(cmbStateCode.Text) & "*'"
            Else
                strFilter &= " And (stateCode Like '" & FilterText(cmbStateCode.Text) & "*')"
            End If
        End If
        If txtStateFIPS.Text.Length > 0 Then
            If strFilter.Length = 0 Then
                strFilter &= "stateFIPS Like '" & FilterText(txtStateFIPS.Text) & "*'"
            Else
                strFilter &= " And (stateFIPS Like '" & FilterText(txtStateFIPS.Text) & "*')"
            End If
        End If
        If cmbGMT.Text.Length > 0 Then
            If strFilter.Length = 0 Then
                strFilter &= "GMT Like '" & FilterText(cmbGMT.Text) & "*'"
            Else
                strFilter &= " And (GMT Like '" & FilterText(cmbGMT.Text) & "*')"
            End If
        End If
        If cmbDaylightSavings.Text.Length > 0 Then
            If strFilter.Length = 0 Then
                strFilter &= "DST Like '" & FilterText(cmbDaylightSavings.Text) & "*'"
            Else
                strFilter &= " And (DST Like '" & FilterText(cmbDaylightSavings.Text) & "*')"
            End If
        End If
        dt.DefaultView.RowFilter = strFilter
        ' The count is read after the filter is applied, so the label tracks the rows that remain
        ' visible.
        lblTotalRecords.Text = dt.DefaultView.Count
    End Sub
#Region "Other Code"

    ''' <summary>
    ''' Setting Handled to True discards the keystroke, so a True from NumericOnly (or LettersOnly)
    ''' means the character is rejected.
    ''' </summary>
    Private Sub txtZipCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtZipCode.KeyPress
        e.Handled = NumericOnly(e.KeyChar)
    End Sub
    Private Sub txtZipCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZipCode.TextChanged
        FilterRecords()
    End Sub
    Private Sub txtCity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCity.KeyPress
        e.Handled = LettersOnly(e.KeyChar)
    End Sub
    Private Sub txtCity_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCity.TextChanged
        FilterRecords()
    End Sub
    Private Sub txtCounty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCounty.KeyPress
        e.Handled = LettersOnly(e.KeyChar)
    End Sub
    Private Sub txtCounty_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCounty.TextChanged
        FilterRecords()
    End Sub
    Private Sub txtCountyFIPS_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCountyFIPS.KeyPress
        e.Handled = NumericOnly(e.KeyChar)
    End Sub
    Private Sub txtCountyFIPS_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCountyFIPS.TextChanged
        FilterRecords()
    End Sub
    Private Sub cmbState_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FilterRecords()
    End Sub
    Private Sub cmbStateCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbStateCode.KeyPress
        e.Handled = LettersOnly(e.KeyChar)
    End Sub
    Private Sub cmbStateCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbStateCode.SelectedIndexChanged
        FilterRecords()
    End Sub
    Private Sub txtStateFIPS_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStateFIPS.KeyPress
        e.Handled = NumericOnly(e.KeyChar)
    End Sub
    Private Sub txtStateFIPS_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStateFIPS.TextChanged
        FilterRecords()
    End Sub
    Private Sub cmbGMT_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGMT.SelectedIndexChanged
        FilterRecords()
    End Sub
    Private Sub cmbDaylightSavings_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDaylightSavings.SelectedIndexChanged
        FilterRecords()
    End Sub

    Private Sub cmbStateCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbStateCode.TextChanged
        FilterRecords()
    End Sub
    Private Sub cmbState_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FilterRecords()
    End Sub
    Private Sub cmbGMT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGMT.TextChanged
        FilterRecords()
    End Sub
    Private Sub cmbDaylightSavings_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDaylightSavings.TextChanged
        FilterRecords()
    End Sub

    ''' <summary>
    ''' Looks both zip codes up by exact match in a view sorted on ZipCode. Find returns -1 when
    ''' there is no match; that marks the box yellow, clears the result and stops before any
    ''' distance is computed.
    ''' </summary>
    Private Sub btnCalculate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCalculate.Click
        Dim dt As DataTable
        dt = zipgrid.DataSource
        If dt Is Nothing Then Exit Sub
        Dim myView As New DataView(dt)
        myView.Sort = "ZipCode"
        Dim iStartIndex, iEndIndex As Integer
        Dim lat1 As Double = 0
        Dim lat2 As Double = 0
        Dim long1 As Double = 0
        Dim long2 As Double = 0
        iStartIndex = myView.Find(txtzipcodestart.Text)
        iEndIndex = myView.Find(txtZipcodeend.Text)
        ' The colours are reset first, so a box flagged yellow by an earlier click turns white
        ' again once the code is valid.
        txtzipcodestart.BackColor = Color.White
        txtZipcodeend.BackColor = Color.White
        If iStartIndex >= 0 Then

            ' The columns hold strings, so these assignments convert the text to Double
            ' implicitly, and a non-numeric cell throws here.
            lat1 = myView(iStartIndex).Row("latitude")
            long1 = myView(iStartIndex).Row("longitude")
            lblCity1.Text = myView(iStartIndex).Row("city") & ", " & myView(iStartIndex).Row("statecode")
        Else
            lblCity1.Text = "** INVALID ZIP CODE **"
            txtzipcodestart.BackColor = Color.Yellow
            txtResults.Text = ""
            Exit Sub
        End If
        iEndIndex = myView.Find(txtZipcodeend.Text)
        If iEndIndex >= 0 Then
            lat2 = myView(iEndIndex).Row("latitude")
            long2 = myView(iEndIndex).Row("longitude")
            lblCity2.Text = myView(iEndIndex).Row("city") & ", " & myView(iEndIndex).Row("statecode")
        Else
            lblCity2.Text = "** INVALID ZIP CODE **"
            txtZipcodeend.BackColor = Color.Yellow
            txtResults.Text = ""
            Exit Sub
        End If
        txtResults.Text = distance(lat1, long1, lat2, long2)
    End Sub
    ''' <summary>
    ''' Narrows the grid in two passes. The first is a latitude/longitude box set through RowFilter.
    ''' The second excludes, by zip code, every boxed row whose distance(...) result exceeds the
    ''' typed radius.
    ''' </summary>
    Private Sub btnRadiusSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRadiusSearch.Click
        Dim dDistance As Double
        Dim dLength As Double
        Dim dt As DataTable
        dt = zipgrid.DataSource
        If dt Is Nothing Then Exit Sub
        Dim strFilter As String = ""
        Dim myView As New DataView(dt)
        myView.Sort = "ZipCode"
        ' Empty inputs exit before the filter is touched, so the grid keeps whatever filter it
        ' already had.
        If txtDistance.Text = "" Or txtRadiusZIPCode.Text = "" Then
            Exit Sub
        End If
        ' Clears any earlier filter from the grid. myView is a separate view, so its Find is
        ' unaffected by DefaultView.
        dt.DefaultView.RowFilter = strFilter
        Dim myIndex As Integer = myView.Find(txtRadiusZIPCode.Text)
        If myIndex >= 0 Then
            txtRadiusZIPCode.BackColor = Color.White
        Else
            txtRadiusZIPCode.BackColor = Color.Yellow
            Exit Sub
        End If

        If Not Double.TryParse(txtDistance.Text, dDistance) Then
            txtDistance.BackColor = Color.Yellow
            Exit Sub
        End If
        txtDistance.BackColor = Color.White
        Dim x1 As Double = myView(myIndex).Row("latitude")
        Dim y1 As Double = myView(myIndex).Row("longitude")   'find long of starting point
        Dim xAlpha As Double = dDistance / 69.172             '1 degree of lat~=69.172 mi
        ' Longitude degrees shrink with the cosine of latitude, so the box is wider east to west.
        ' For a radius of 10 at latitude 60, xAlpha = 10/69.172 ≈ 0.145 and cos 60° = 0.5, which
        ' gives yAlpha ≈ 0.289 degrees.
        Dim yAlpha As Double = Math.Abs(dDistance / (Math.Cos(x1 * Math.PI / 180) * 69.172))
        'make search box around starting point
        Dim min1X As Double = (x1 - xAlpha)
        Dim max1X As Double = (x1 + xAlpha)
        Dim min1Y As Double = (y1 - yAlpha)
        Dim max1Y As Double = (y1 + yAlpha)
        strFilter &= "((latitude >= " & min1X & ") AND (latitude <= " & max1X & "))"
        strFilter &= " AND ((longitude >= " & min1Y & ") AND (longitude <= " & max1Y & "))"
        dt.DefaultView.RowFilter = strFilter
        ' The loop walks the box-filtered view but only extends the string. RowFilter is
        ' reassigned after the loop ends, so the enumeration is not disturbed.
        For Each r As DataRowView In dt.DefaultView
            dLength = distance(x1, y1, r.Row("latitude"), r.Row("longitude"))
            If dLength > dDistance Then  'get rid of data points slightly out of radius
                ' These are rows in the corners of the box that fall outside the circle. Each one
                ' appends its own clause, so a large radius builds a long filter expression.
                strFilter += " AND (zipcode <> '" & r.Row("zipcode") & "')"
            End If
        Next
        dt.DefaultView.RowFilter = strFilter
        lblTotalRecords.Text = dt.DefaultView.Count
    End Sub

#End Region

#Region "Exporting Records"
    Private Sub CommaSeperatedcsvToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CommaSeperatedcsvToolStripMenuItem.Click
        ExportFiles(Export.ExtType.Comma)
    End Sub
    Private Sub ExcelCompatiblexlsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExcelCompatiblexlsToolStripMenuItem.Click
        ExportFiles(Export.ExtType.Excel)
    End Sub
    Private Sub XMLxmlToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles XMLxmlToolStripMenuItem.Click
        ExportFiles(Export.ExtType.XML)
    End Sub
    ''' <summary>
    ''' Checks registration and a non-empty grid, then sets the extension and file filter on the
    ''' Export object before handing it the grid. Results come back through the myEx event handlers.
    ''' </summary>
    Private Sub ExportFiles(ByVal fileType As Export.ExtType)
        If Registered = False Then
            MessageBox.Show("Exporting records is not available in demo mode")
            Exit Sub
        End If
        If zipgrid.RowCount = 0 Then
            MessageBox.Show("No records to export!")
            Exit Sub
        End If
        myEx.DefaultExt = fileType
        Select Case fileType
            Case Export.ExtType.Comma
                myEx.Filter = "Comma Seperated (*.csv)|*.csv"
            Case Export.ExtType.Excel
                myEx.Filter = "Excel Compatible (*.xls)|*.xls"
            Case Export.ExtType.XML
                myEx.Filter = "XML (*.xml)|*.xml"
        End Select
        myEx.ExportFile(zipgrid)
    End Sub

#End Region

#Region "CheckForUpdates"
    ''' <summary>
    ''' DoEvents lets the bar and status text repaint before control returns to the downloader.
    ''' </summary>
    Private Sub ftp_AmountDownloadedChanged(ByVal iNewProgress As Long) Handles ftp.AmountDownloadedChanged
        ProgressBar1.Value = iNewProgress
        tssStatus.Text = "Downloading " & iNewProgress & " of " & ProgressBar1.Maximum & " bytes"
        Application.DoEvents()
    End Sub
    Private Sub ftp_FileDownloadComplete() Handles ftp.FileDownloadComplete
        ProgressBar1.Value = 0

        tssStatus.Text = "Ready"
        Application.DoEvents()
    End Sub
    Private Sub ftp_FileDownloadFailed(ByVal ex As System.Exception) Handles ftp.FileDownloadFailed
        MessageBox.Show(ex.Message, "Error downloading file")
        tssStatus.Text = "Download of datafile failed"
        Application.DoEvents()
    End Sub
    Private Sub RegisterProgramToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterProgramToolStripMenuItem.Click
        Activation.ShowDialog()
    End Sub
    ''' <summary>
    ''' Returns True whenever the subscription check passes, including when the user declines the
    ''' first question. The caller then rebuilds from whatever ZIPGOLD.txt is on disk.
    ''' </summary>
    Private Function DownloadDataFile() As Boolean
        Dim sSourceFile As String
        Dim sDestinationFile As String
        If Registered = False Then
            MessageBox.Show("Datafile downloads are not available in demo mode")
            Return False
        End If
        If ValidSubscription = False Then
            MessageBox.Show("Your data subscription has expired")
            Return False
        Else
            If MessageBox.Show("Do you wish to download the latest datafile?", "Download Datafile", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                If IO.File.Exists("ZIPGOLD.txt") Then
                    If MessageBox.Show("Do you want to overwrite the datafile currently on your computer?", "Overwrite Local Datafile", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
                        Return False
                    End If
                End If
                ftp.UserName = "downloads@datavendor.example"
                ftp.Password = "<FTP_PASSWORD>"

                ProgressBar1.Minimum = 0
                ProgressBar1.Value = 0
                ' An unreachable server or a refused login is reported as a failed download.
                Try
                    ftp.FileSize("ftp://ftp.datavendor.example/ZIPGOLD.zip")
                Catch ex As Exception
                    ftp_FileDownloadFailed(ex)
                    Return False
                End Try
                sSourceFile = "ftp://ftp.datavendor.example/ZIPGOLD.zip"
                sDestinationFile = "ZIPGOLD.zip"
                ' The archive is saved as ZIPGOLD.zip in the current directory.
                ftp.DownloadFile(sSourceFile, sDestinationFile)
            End If
            Return True
        End If
    End Function
    Private Sub ftp_FileDownloadSizeObtained(ByVal iFileSize As Long) Handles ftp.FileDownloadSizeObtained
        ' This must run before progress arrives, because setting a ProgressBar Value above its
        ' Maximum throws.
        ProgressBar1.Maximum = iFileSize
    End Sub

#End Region

#Region " exporting "
    Private Sub myEx_FileExportComplete() Handles myEx.FileExportComplete
        ProgressBar1.Value = ProgressBar1.Maximum
        tssStatus.Text = "Export of: " & myEx.Filename & " Successful!"
        MessageBox.Show("Export of: " & myEx.Filename & " Successful!")
        ' After showing the bar full, it drops back to 1, the Minimum that FileExportRecordCount
        ' set.
        ProgressBar1.Value = 1
    End Sub
    Private Sub myEx_FileExportFailed(ByVal ex As System.Exception) Handles myEx.FileExportFailed
        tssStatus.Text = "Export of: " & myEx.Filename & " Failed!"
        MessageBox.Show("Export of: " & myEx.Filename & " Failed with error: " & ex.Message)
        ProgressBar1.Value = 1
    End Sub
    Private Sub myEx_FileExportRecordCount(ByVal totalRecordsinGrid As Integer) Handles myEx.FileExportRecordCount
        ' Sets the range 1..total before FileRecordsWritten starts moving Value within it.
        ProgressBar1.Minimum = 1
        ProgressBar1.Maximum = totalRecordsinGrid
    End Sub
    Private Sub myEx_FileRecordsWritten(ByVal iRecordsRead As Integer) Handles myEx.FileRecordsWritten
        ProgressBar1.Value = iRecordsRead
        tssStatus.Text = iRecordsRead & " of " & ProgressBar1.Maximum & " records written"
        ' Pumping messages on every 100th record keeps the window responsive without repainting
        ' for each record.
        If iRecordsRead Mod 100 = 0 Then
            Application.DoEvents()
        End If
    End Sub


#End Region

    ''' <summary>
    ''' Repeats the load sequence from Form1_Load, so the grid, the record count and both pickers
    ''' are rebuilt from the file on disk.
    ''' </summary>
    Private Sub CheckForUpdatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click
        If ValidSubscription = True Then
            If DownloadDataFile() Then
                If File.Exists("ZIPGOLD.txt") Then
                    tssStatus.Text = "Building datatables..."
                    ' DoEvents paints the status text before the long table build blocks the UI
                    ' thread.
                    Application.DoEvents()
                    Dim DT As DataTable = BuildDataTable("ZIPGOLD.txt", ",")
                    ds = New DataSet
                    ds.Tables.Add(DT)
                    zipgrid.DataSource = DT
                    Dim iCount As Integer = zipgrid.RowCount
                    lblTotalRecords.Text = iCount
                    Dim myView As New DataView(DT)
                    myView.Sort = "StateCode"
                    Dim DTStateCode As DataTable = myView.ToTable(True, "StateCode")
                    Dim dsStateCode As New DataSet
                    dsStateCode.Tables.Add(DTStateCode)
                    cmbStateCode.DataSource = dsStateCode.Tables(0)
                    cmbStateCode.DisplayMember = "StateCode"
                    cmbStateCode.Text = ""

                    myView.Sort = "GMT"
                    Dim DTGMT As DataTable = myView.ToTable(True, "GMT")
                    Dim dsGMT As New DataSet
                    dsGMT.Tables.Add(DTGMT)
                    cmbGMT.DataSource = dsGMT.Tables(0)
                    cmbGMT.DisplayMember = "GMT"
                    cmbGMT.Text = ""
                    tssStatus.Text = "Ready"
                    Application.DoEvents()
                End If
            End If
        Else
            MessageBox.Show("Your data subscription has expired or your running in demo mode")
        End If
    End Sub

    Private Sub txtzipcodestart_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtzipcodestart.KeyPress
        e.Handled = NumericOnly(e.KeyChar)
    End Sub

    Private Sub txtZipcodeend_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtZipcodeend.KeyPress
        e.Handled = NumericOnly(e.KeyChar)
    End Sub

    Private Sub txtRadiusZIPCode_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRadiusZIPCode.KeyPress
        e.Handled = NumericOnly(e.KeyChar)
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Empties every field, then reruns FilterRecords once so the grid and the total follow them.
        txtZipCode.Text = ""
        txtCity.Text = ""
        txtCounty.Text = ""
        txtCountyFIPS.Text = ""
        txtDistance.Text = ""
        txtRadiusZIPCode.Text = ""
        txtResults.Text = ""
        txtStateFIPS.Text = ""
        txtZipcodeend.Text = ""
        txtzipcodestart.Text = ""
        cmbDaylightSavings.Text = ""
        cmbGMT.Text = ""
        cmbStateCode.Text = ""
        FilterRecords()
        txtZipCode.Focus()
    End Sub

    Private Sub AboutZipCodeSearchToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutZipCodeSearchToolStripMenuItem.Click
        about.ShowDialog()
    End Sub

    Private Sub ExtendSubscriptionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtendSubscriptionToolStripMenuItem.Click
        ExtendSub.ShowDialog()
        ftp.CheckSubscription()
    End Sub

End Class
End Namespace
