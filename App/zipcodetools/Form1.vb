' Drives a Windows Forms window for browsing a comma-separated table of ZIP code records. It loads
' the file into a DataTable, binds it to a grid, and narrows the grid through DataView row filters
' built from text boxes and combo boxes. Two exact lookups give a distance between two codes. A
' radius search filters to a latitude/longitude box and then drops rows that distance() puts too
' far away. Registration and subscription flags are read when the form is constructed and gate the
' demo row limit, export and datafile download, while the export and download objects report
' progress through events that drive the progress bar and status label.
Imports System.IO

Namespace zipcodetools
Public Class Form1

    ''' <summary>
    ''' Replaced, not cleared, each time the datafile is loaded, so it holds only the table
    ''' currently bound to the grid.
    ''' </summary>
    Private ds As New DataSet
    ''' <summary>
    ''' WithEvents lets the ftp_* handlers below receive its progress, size, completion and failure
    ''' events.
    ''' </summary>
    Private WithEvents ftp As New register.FtpFileDownloader
    ''' <summary>
    ''' WithEvents wires the myEx_* handlers, which turn export progress into progress bar and
    ''' status label updates.
    ''' </summary>
    Private WithEvents myEx As New FileExport.Export
    ''' <summary>
    ''' Evaluated while the form is constructed, before Load runs; BuildDataTable's row limit and
    ''' every demo-mode gate in the form read this flag.
    ''' </summary>
    Public Registered As Boolean = ftp.ValidateActivation()
    Public ValidSubscription As Boolean = ftp.CheckSubscription()
    ''' <summary>
    ''' Field initializers run in declaration order, so Registered is already set when this call
    ''' decides whether to cap the rows; it always reads the demo file, whatever the registration
    ''' state.
    ''' </summary>
    Public RadiusDB As DataTable = BuildDataTable("ZIPGOLD_DEMO.txt", ",")

    ''' <summary>
    ''' End stops the process at once, without raising the form's Closing events.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        End
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Starts from the remaining subscription days, then is forced to 0 whenever the
        ' subscription is not honored, so the expiry text turns red.
        Dim DaysLeft As Integer = ftp.SubDaysLeft
        ' An unregistered copy never counts as subscribed, even if the subscription check passed;
        ' because the field itself is changed, CheckForUpdates also refuses later.
        If Registered = False And ValidSubscription Then
            ValidSubscription = False
            DaysLeft = 0
        End If

        If ValidSubscription = False Then
            DaysLeft = 0
        End If

        'Set color of expiration text
        If DaysLeft < 7 Then
            ' Reached when fewer than seven days remain, which includes the forced 0 cases above;
            ' seven or more shows green.
            txtMessage.ForeColor = Color.Red
        Else
            txtMessage.ForeColor = Color.Green
        End If

        With txtMessage
            .Text = ""
        End With

        ' Get Registration info...
        Dim recName As String
        Dim mySize As Size

        If Registered = True Then
            ' GetSetting reads the stored names from the per-user application settings and falls
            ' back to empty strings, so an unset name leaves only the separating space.
            recName = GetSetting("ZipCodeSearch", "Settings", "FirstName", "") & " " & _
          GetSetting("ZipCodeSearch", "Settings", "LastName", "")
            tssLicense.Text = "Licensed and activated for " & recName
            tssLicense.ForeColor = Color.Green
            ' Gives the status label the window width left over after the license label; mySize
            ' was never initialized, so its Height stays 0.
            mySize.Width = Me.Width - tssLicense.Size.Width
            tssStatus.Size = mySize
        Else
            tssLicense.Text = "Running in Demo Mode"
            mySize.Width = Me.Width - tssLicense.Size.Width
            tssStatus.Size = mySize
            tssLicense.ForeColor = Color.Red
        End If

        ' ** Get the Registration info...

        ' Set program title:
        Me.Text = "Zip Code Tools V" & Application.ProductVersion & ", Copyright 2008-" & Year(Date.Now) & ", http://www.zipdata.example"
        ' ** Set program title

        'Check for datafile...
        If File.Exists(If(Registered, "ZIPGOLD.txt", "ZIPGOLD_DEMO.txt")) Then
            ' The file tested and the file loaded follow the same Registered choice, so a
            ' registered copy never falls back to the demo file.
            Dim recTable As DataTable

            If Registered = True Then
                recTable = BuildDataTable("ZIPGOLD.txt", ",")
            Else
                recTable = BuildDataTable("ZIPGOLD_DEMO.txt", ",")
            End If

            ds = New DataSet
            ds.Tables.Add(recTable)
            ' Show full list...
            zipgrid.DataSource = recTable

            ' Counts grid rows after binding, so the label reflects what the grid displays.
            Dim iTotalRecords As Integer = zipgrid.RowCount
            lblTotalRecords.Text = iTotalRecords

            ' A separate DataView builds the combo lists, so the grid's DefaultView sort and
            ' filter stay untouched.
            Dim dv As DataView = New DataView(recTable)

            dv.Sort = "StateCode"

            ' ToTable with distinct set to True gives one row per state code, in the view's sort
            ' order; for example, rows NY, CA, NY become CA, NY.
            Dim dtStateCode As DataTable = dv.ToTable(True, "StateCode")

            Dim dsStateCode As DataSet = New DataSet
            dsStateCode.Tables.Add(dtStateCode)


            cmbStateCode.DataSource = dsStateCode.Tables(0)
            cmbStateCode.DisplayMember = "StateCode"
            ' Binding can select the first item and raise the change events that run
            ' FilterRecords. Clearing Text afterwards leaves no state chosen, so no state clause
            ' stays in the filter.
            cmbStateCode.Text = ""


            ' Re-sorting the same view lets it produce the distinct GMT list in order as well.
            dv.Sort = "GMT"


            Dim dtGMT As DataTable = dv.ToTable(True, "GMT")


            Dim dsGMT As DataSet = New DataSet
            dsGMT.Tables.Add(dtGMT)

            cmbGMT.DataSource = dsGMT.Tables(0)
            cmbGMT.DisplayMember = "GMT"
            cmbGMT.Text = ""

        Else
            'No datafile found, do not show data, only way to get it is through the ftp function...
            lblTotalRecords.Text = 0
            ' Without a file the grid gets no DataSource, which FilterRecords, btnCalculate and
            ' btnRadiusSearch test before doing any work.
            MessageBox.Show("Datafile not found.")
        End If
        ' Show makes the main window visible before the modal nag dialog opens over it.
        Show()

        '** Check for datafile

        If Registered = False Then
            ' ShowDialog blocks the rest of Load until the nag window closes.
            frmNag.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Reads a separated text file whose first line holds the column names, and turns each later
    ''' line into one row, matched to the columns by position. Columns are created without a type,
    ''' so every value is a string. In demo mode reading stops early. Any exception shows a message
    ''' and returns an empty table named Empty instead of the partial one.
    ''' </summary>
    Private Function BuildDataTable(ByVal fileFullPath As String, ByVal separator As Char) As DataTable
        Dim dbTable As New DataTable("MyTable")


        ' First we will get the column name from the file. 
        Dim tableRow As DataRow
        Dim columnNames() As String
        Dim i As Integer
        Dim Records As Integer = 0
        Dim iMaxRecords As Integer = 20
        ' The path is relative to the current directory, not the program folder. The reader opens
        ' inside the Try, so a missing file is shown and yields an empty table.
        Dim sr As StreamReader = Nothing


        Try
            sr = New StreamReader(Environment.CurrentDirectory & "\" & fileFullPath, System.Text.Encoding.UTF8)
            ' A zero-length file makes ReadLine return Nothing, so Split throws and the Catch
            ' returns the empty table.
            columnNames = sr.ReadLine.Split(separator)

            For i = 0 To columnNames.Length - 1
                dbTable.Columns.Add(New DataColumn(columnNames(i)))
            Next

            ' Add records to the table.
            While sr.Peek <> -1

                ' A line with more fields than the header makes tableRow(i) throw, which ends the
                ' load through the Catch. Fewer fields leave the remaining columns DBNull. A blank
                ' line yields a row whose first column is an empty string.
                columnNames = sr.ReadLine.Split(separator)
                tableRow = dbTable.NewRow()

                For i = 0 To columnNames.Length - 1
                    tableRow(i) = columnNames(i)
                Next i

                dbTable.Rows.Add(tableRow)
                Records += 1

                ' Records is counted after the Add, so with iMaxRecords at 20 the check first
                ' passes on the 21st row and that row is kept: demo tables hold 21 rows. The early
                ' Return still runs Finally, which closes the reader.
                If Registered = False Then
                    If Records > iMaxRecords Then
                        Return dbTable
                    End If
                End If


            End While
        Catch myErr As Exception
            MsgBox("Error building datatable: " & myErr.Message)
            Return New DataTable("Empty")
        Finally
            If sr IsNot Nothing Then sr.Close()
        End Try

        Return dbTable
    End Function

    ''' <summary>
    ''' Rebuilds DefaultView.RowFilter from scratch on every call as an AND of prefix matches, one
    ''' for each non-empty field, so the grid shows rows that match all fields, and all rows when
    ''' every field is empty. For example, ZIP 100 and city New give (ZipCode Like '100*') And (City
    ''' Like 'New*'). Each typed value passes through FilterText before it is quoted.
    ''' </summary>
    Private Sub FilterRecords()

        ' Filter and sort the recordset

        Dim dt As DataTable = zipgrid.DataSource
        ' Without a datafile the grid has no table to filter.
        If dt Is Nothing Then Exit Sub

        Dim filterstring As String = ""


        If txtZipCode.Text.Length > 0 Then
            ' Always true here, since ZipCode is the first field tested.
            If filterstring.Length = 0 Then
                filterstring &= "(" & "ZipCode Like '" & FilterText(txtZipCode.Text) & "*'" & ")"
            End If
        End If

        If txtCity.Text.Length > 0 Then
            If filterstring.Length = 0 Then
                filterstring &= "City" & " Like " & "'" & FilterText(txtCity.Text) & "*'"
            Else
                filterstring &= " And " & "(City Like " & "'" & FilterText(txtCity.Text) & "*'" & ")"
            End If
        End If

        If txtCounty.Text.Length > 0 Then
            If filterstring.Length = 0 Then
                filterstring &= "county" & " Like " & "'" & FilterText(txtCounty.Text) & "*'"
            Else
                filterstring &= " And " & "(county Like " & "'" & FilterText(txtCounty.Text) & "*'" & ")"
            End If
        End If

        If txtCountyFIPS.Text.Length > 0 Then
            If filterstring.Length = 0 Then
                filterstring &= "countyfips" & " Like " & "'" & FilterText(txtCountyFIPS.Text) & "*'"
            Else
                filterstring &= " And " & "(countyfips Like " & "'" & FilterText(txtCountyFIPS.Text) & "*'" & ")"
            End If
        End If


        If cmbStateCode.Text.Length > 0 Then
            If filterstring.Length = 0 Then
                filterstring &= "stateCode" & " Like " & "'" & FilterText(cmbStateCode.Text) & "*'"
            Else
                filterstring &= " And " & "(stateCode Like " & "'" & FilterText(cmbStateCode.Text) & "*'" & ")"
            End If
        End If

        If txtStateFIPS.Text.Length > 0 Then
            If filterstring.Length = 0 Then
                filterstring &= "stateFIPS" & " Like " & "'" & FilterText(txtStateFIPS.Text) & "*'"
            Else
                filterstring &= " And " & "(stateFIPS Like " & "'" & FilterText(txtStateFIPS.Text) & "*'" & ")"
            End If
        End If

        If cmbGMT.Text.Length > 0 Then
            If filterstring.Length = 0 Then
                filterstring &= "GMT" & " Like " & "'" & FilterText(cmbGMT.Text) & "*'"
            Else
                filterstring &= " And " & "(GMT Like " & "'" & FilterText(cmbGMT.Text) & "*'" & ")"
            End If
        End If

        If cmbDaylightSavings.Text.Length > 0 Then
            If filterstring.Length = 0 Then
                filterstring &= "DST" & " Like " & "'" & FilterText(cmbDaylightSavings.Text) & "*'"
            Else
                filterstring &= " And " & "(DST Like " & "'" & FilterText(cmbDaylightSavings.Text) & "*'" & ")"
            End If
        End If

        ' The grid is bound to the table, which it displays through DefaultView, so this takes
        ' effect at once; it also replaces any filter left by the radius search.
        dt.DefaultView.RowFilter = filterstring


        ' Shows the filtered count, not the table total.
        lblTotalRecords.Text = dt.DefaultView.Count
    End Sub


    Private Sub txtZipCode_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtZipCode.KeyPress
        ' Setting Handled to True drops the key, so only characters for which NumericOnly returns
        ' False reach the box.
        e.Handled = NumericOnly(e.KeyChar)
    End Sub


    ''' <summary>
    ''' Runs on every change, including each clear done by btnClear.
    ''' </summary>
    Private Sub txtZipCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZipCode.TextChanged
        'Do a filter search after the text is modified...
        FilterRecords()
    End Sub

    Private Sub txtCity_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCity.KeyPress
        ' Same pattern as the numeric boxes, with LettersOnly as the gate.
        e.Handled = LettersOnly(e.KeyChar)
    End Sub


    Private Sub txtCity_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCity.TextChanged
        'Do a filter search after the text is modified...
        FilterRecords()
    End Sub

    Private Sub txtCounty_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCounty.KeyPress
        e.Handled = LettersOnly(e.KeyChar)
    End Sub

    Private Sub txtCounty_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCounty.TextChanged
        'Do a filter search after the text is modified...
        FilterRecords()
    End Sub


    Private Sub txtCountyFIPS_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCountyFIPS.KeyPress
        e.Handled = NumericOnly(e.KeyChar)
    End Sub

    Private Sub txtCountyFIPS_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCountyFIPS.TextChanged
        'Do a filter search after the text is modified...
        FilterRecords()
    End Sub

    Private Sub cmbState_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Do a filter search after the text is modified...
        FilterRecords()
    End Sub

    Private Sub cmbStateCode_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbStateCode.KeyPress
        e.Handled = LettersOnly(e.KeyChar)
    End Sub


    ''' <summary>
    ''' Both choosing from the list and typing start a filter pass, so one choice can run the filter
    ''' twice.
    ''' </summary>
    Private Sub cmbStateCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbStateCode.SelectedIndexChanged
        'Do a filter search after the text is modified...
        FilterRecords()
    End Sub

    Private Sub txtStateFIPS_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStateFIPS.KeyPress
        e.Handled = NumericOnly(e.KeyChar)
    End Sub


    Private Sub txtStateFIPS_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStateFIPS.TextChanged
        'Do a filter search after the text is modified...
        FilterRecords()
    End Sub

    Private Sub cmbGMT_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGMT.SelectedIndexChanged
        FilterRecords()
    End Sub

    Private Sub cmbDaylightSavings_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDaylightSavings.SelectedIndexChanged
        FilterRecords()
    End Sub


    Private Sub cmbStateCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbStateCode.TextChanged
        'Do a filter search after the text is modified...
        FilterRecords()
    End Sub

    Private Sub cmbState_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Do a filter search after the text is modified...
        FilterRecords()
    End Sub


    Private Sub cmbGMT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGMT.TextChanged
        FilterRecords()
    End Sub

    Private Sub cmbDaylightSavings_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDaylightSavings.TextChanged
        FilterRecords()
    End Sub


    ''' <summary>
    ''' Looks up both ZIP codes by exact match, shows each code's city and state, and writes
    ''' distance() of the two coordinate pairs. An unknown code is highlighted yellow, clears the
    ''' result and stops the method. Both boxes are reset to white first, so an earlier highlight
    ''' disappears.
    ''' </summary>
    Private Sub btnCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalculate.Click

        Dim dLat1 As Double = 0.0
        Dim dLon1 As Double = 0.0
        Dim dLat2 As Double = 0.0
        Dim dLon2 As Double = 0.0
        Dim iIndex As Integer

        Dim dt As DataTable = zipgrid.DataSource
        If dt Is Nothing Then Exit Sub

        'Get index for zipcode using the dataview table find function. 
        'See that each column you use to search against is using an appropriate sort memebr like "ZIPCODE STRING" to handle your finds.

        Dim dv As DataView = New DataView(dt)
        ' A new DataView over the table ignores the grid's current RowFilter, so codes hidden in
        ' the grid are still found. Find needs this Sort column, matches the whole key rather than
        ' a prefix, and returns -1 when nothing matches.
        dv.Sort = "ZipCode"


        ' Get the first point's coords
        iIndex = dv.Find(txtzipcodestart.Text)
        Dim iIndex2 As Integer = dv.Find(txtZipcodeend.Text)
        txtzipcodestart.BackColor = Color.White
        txtZipcodeend.BackColor = Color.White

        If iIndex >= 0 Then
            ' The columns hold strings, so these assignments rely on implicit String to Double
            ' conversion.
            dLat1 = dv.Item(iIndex).Row("latitude")
            dLon1 = dv.Item(iIndex).Row("longitude")
            lblCity1.Text = dv.Item(iIndex).Row("city") & ", " & dv.Item(iIndex).Row("statecode")
        Else
            lblCity1.Text = "** INVALID ZIP CODE **"
            txtzipcodestart.BackColor = Color.Yellow
            txtResults.Text = ""
            Exit Sub
        End If

        ' Repeats the lookup made above with the same text, so the index is unchanged.
        iIndex2 = dv.Find(txtZipcodeend.Text)

        'Get the second point's coords
        If iIndex2 >= 0 Then
            dLat2 = dv.Item(iIndex2).Row("latitude")
            dLon2 = dv.Item(iIndex2).Row("longitude")
            lblCity2.Text = dv.Item(iIndex2).Row("city") & ", " & dv.Item(iIndex2).Row("statecode")
        Else
            lblCity2.Text = "** INVALID ZIP CODE **"
            txtZipcodeend.BackColor = Color.Yellow
            txtResults.Text = ""
            Exit Sub
        End If


        txtResults.Text = distance(dLat1, dLon1, dLat2, dLon2)

    End Sub

    ''' <summary>
    ''' Shows the rows within txtDistance of the center ZIP code. A coarse latitude/longitude box
    ''' filter cuts down the candidates, then each remaining row is checked with distance(), and
    ''' rows beyond the limit are excluded by appended zipcode &lt;&gt; clauses. The result replaces
    ''' any field filter from FilterRecords rather than adding to it.
    ''' </summary>
    Private Sub btnRadiusSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRadiusSearch.Click

        'This method should be highly optimized and more accurate then my past radius searching technique (full scan through recordset using the haverstine formula in VB coming directly from data list and not the sql table)

        Dim dt As DataTable = zipgrid.DataSource
        If dt Is Nothing Then Exit Sub

        Dim filterstring As String = ""

        Dim dvwork As DataView = New DataView(dt)
        dvwork.Sort = "ZipCode"

        ' Returns before the conversion, so an empty distance or code never reaches it.
        If txtDistance.Text = "" Or txtRadiusZIPCode.Text = "" Then
            Exit Sub
        End If

        ' Clearing the filter first keeps an earlier filter from hiding rows during the box stage;
        ' this happens before the code is validated, so an unknown code also leaves the full list
        ' shown.
        dt.DefaultView.RowFilter = filterstring

        Dim iIndex As Integer = dvwork.Find(txtRadiusZIPCode.Text)

        If iIndex < 0 Then
            txtRadiusZIPCode.BackColor = Color.Yellow
            Exit Sub
        End If

        txtRadiusZIPCode.BackColor = Color.White
        Dim dDistance As Double
        If Not Double.TryParse(txtDistance.Text, dDistance) Then
            txtDistance.BackColor = Color.Yellow
            Exit Sub
        End If
        txtDistance.BackColor = Color.White
        Dim dLatitude As Double = CDbl(dvwork.Item(iIndex).Row("latitude"))
        Dim dLongitude As Double = CDbl(dvwork.Item(iIndex).Row("longitude"))

        ' One degree of latitude is taken as 69.172 miles, so the box's half-height in degrees is
        ' distance / 69.172; for example, 10 miles gives about 0.1446 degrees.
        Dim zc_Miles As Double = dDistance / 69.172
        ' A degree of longitude shrinks by cos(latitude). At latitude 40, cos is about 0.766, so
        ' 10 miles is about 10 / (0.766 * 69.172), roughly 0.1887 degrees.
        Dim zc_MilesLong As Double = Math.Abs(dDistance / (Math.Cos(dLatitude * Math.PI / 180) * 69.172))
        Dim zc_LatitudeMinimum As Double = dLatitude - zc_Miles
        Dim zc_LatitudeMaximum As Double = dLatitude + zc_Miles
        Dim zc_LongitudeMinimum As Double = dLongitude - zc_MilesLong
        Dim zc_LongitudeMaximum As Double = dLongitude + zc_MilesLong

        filterstring &= "((latitude >= " & zc_LatitudeMinimum & ") AND (latitude <= " & zc_LatitudeMaximum & "))"
        filterstring &= " AND ((longitude >= " & zc_LongitudeMinimum & ") AND (longitude <= " & zc_LongitudeMaximum & "))"

        dt.DefaultView.RowFilter = filterstring

        ' Walks the box result. filterstring grows, but the view is not filtered again until after
        ' the loop, so the loop is not disturbed. Exclusion is by ZIP code, so rows sharing a far
        ' row's code are dropped with it.
        For Each drv As DataRowView In dt.DefaultView
            If distance(dLatitude, dLongitude, drv.Row("latitude"), drv.Row("longitude")) > dDistance Then
                filterstring += (" AND (zipcode <> '" & drv.Row("zipcode") & "')")
            End If
        Next

        ' The final filter is the box clause followed by one zipcode <> clause for each row
        ' outside the circle.
        dt.DefaultView.RowFilter = filterstring
        lblTotalRecords.Text = dt.DefaultView.Count

    End Sub

    Private Sub CommaSeperatedcsvToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommaSeperatedcsvToolStripMenuItem.Click
        ExportFiles(FileExport.Export.ExtType.CSV)
    End Sub

    Private Sub ExcelCompatiblexlsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExcelCompatiblexlsToolStripMenuItem.Click
        ExportFiles(FileExport.Export.ExtType.XLS)
    End Sub

    Private Sub XMLxmlToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XMLxmlToolStripMenuItem.Click
        ExportFiles(FileExport.Export.ExtType.XML)
    End Sub

    ''' <summary>
    ''' Demo mode never exports. Otherwise the Export object gets the extension and a matching
    ''' dialog filter, then exports the grid, and its events are handled by the myEx_* methods
    ''' below.
    ''' </summary>
    Private Sub ExportFiles(ByVal fileType As FileExport.Export.ExtType)
        If Registered = False Then
            MessageBox.Show("Exporting records is not available in demo mode")
            Exit Sub
        End If
        ' Uses the grid's row count, so a filter that hides every row also blocks the export.
        If zipgrid.RowCount = 0 Then
            MessageBox.Show("No records to export!")
        Else
            ' Change default filters and extension types depending on option chosen...
            myEx.DefaultExt = fileType
            Select Case fileType
                Case FileExport.Export.ExtType.CSV
                    myEx.Filter = "Comma Seperated (*.csv)|*.csv"
                Case FileExport.Export.ExtType.XLS
                    myEx.Filter = "Excel Compatible (*.xls)|*.xls"
                Case FileExport.Export.ExtType.XML
                    myEx.Filter = "XML (*.xml)|*.xml"
            End Select
            ' Export file
            myEx.ExportFile(zipgrid)
        End If
    End Sub


    Private Sub ftp_AmountDownloadedChanged(ByVal iNewProgress As Long) Handles ftp.AmountDownloadedChanged
        ' Maximum comes from FileDownloadSizeObtained, and ProgressBar throws
        ' ArgumentOutOfRangeException for a value outside Minimum to Maximum, so that event must
        ' come before the first progress report. DoEvents repaints during the transfer.
        ProgressBar1.Value = iNewProgress
        tssStatus.Text = "Downloading " & iNewProgress & " of " & ProgressBar1.Maximum & " bytes"
        Application.DoEvents()
    End Sub

    Private Sub ftp_FileDownloadComplete() Handles ftp.FileDownloadComplete
        ' Returns the bar to 0, the Minimum that DownloadDataFile set.
        ProgressBar1.Value = 0
        tssStatus.Text = "Ready"
        Application.DoEvents()
    End Sub

    Private Sub ftp_FileDownloadFailed(ByVal ex As System.Exception) Handles ftp.FileDownloadFailed
        ' Also called directly by DownloadDataFile when the size request throws, so both kinds of
        ' failure are reported the same way.
        MessageBox.Show(ex.Message, "Error downloading file")
        tssStatus.Text = "Download of datafile failed"
        Application.DoEvents()
    End Sub


    Private Sub RegisterProgramToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterProgramToolStripMenuItem.Click
        Activation.ShowDialog()
    End Sub

    ''' <summary>
    ''' Returns True whenever the copy is registered and subscribed, unless the user refuses to
    ''' overwrite an existing ZIPGOLD.txt or the size request fails. This includes the case where
    ''' the user declines the download, and the caller then reloads ZIPGOLD.txt if it exists.
    ''' Unregistered or expired copies get a message and False.
    ''' </summary>
    Private Function DownloadDataFile() As Boolean
        If Registered = True Then
            If ValidSubscription = True Then
                If MessageBox.Show("Do you wish to download the latest datafile?", "Download Datafile", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    ' AndAlso asks about overwriting only when the file exists; answering No
                    ' cancels before any network call.
                    If File.Exists("ZIPGOLD.txt") AndAlso MessageBox.Show("Do you want to overwrite the datafile currently on your computer?", "Overwrite Local Datafile", MessageBoxButtons.YesNo) = DialogResult.No Then
                        Return False
                    End If
                    ' Download new datafiles
                    ftp.UserName = "downloads@zipdata.example"
                    ftp.Password = "YOUR_FTP_PASSWORD"

                    ' The export handlers set Minimum to 1, so it is reset to 0 before each
                    ' download.
                    ProgressBar1.Minimum = 0
                    ProgressBar1.Value = 0
                    ' An unreachable server or a refused login is reported as a failed download.
                    Try
                        ' The return value is not used; the call sits in its own Try so that a
                        ' failure is reported before DownloadFile starts.
                        ftp.FileSize("ftp://ftp.zipdata.example/ZIPGOLD.zip")
                    Catch ex As Exception
                        ftp_FileDownloadFailed(ex)
                        Return False
                    End Try
                    ftp.DownloadFile("ftp://ftp.zipdata.example/ZIPGOLD.zip", "ZIPGOLD.zip")
                End If
                Return True
            Else
                MessageBox.Show("Your data subscription has expired")
            End If
        Else
            MessageBox.Show("Datafile downloads are not available in demo mode")
        End If
        Return False
    End Function


    Private Sub ftp_FileDownloadSizeObtained(ByVal iFileSize As Long) Handles ftp.FileDownloadSizeObtained
        ' The Long size is narrowed implicitly to the Integer Maximum; a size above
        ' Integer.MaxValue throws OverflowException.
        ProgressBar1.Maximum = iFileSize
    End Sub

    Private Sub myEx_FileExportComplete() Handles myEx.FileExportComplete
        ' Fills the bar and reports the file name, then sets Value to 1, the Minimum from
        ' FileExportRecordCount, which leaves the bar empty.
        ProgressBar1.Value = ProgressBar1.Maximum
        tssStatus.Text = "Export of: " & myEx.Filename & " Successful!"
        MessageBox.Show("Export of: " & myEx.Filename & " Successful!")
        ProgressBar1.Value = 1
    End Sub

    Private Sub myEx_FileExportFailed(ByVal ex As System.Exception) Handles myEx.FileExportFailed
        tssStatus.Text = "Export of: " & myEx.Filename & " Failed!"
        MessageBox.Show("Export of: " & myEx.Filename & " Failed with error: " & ex.Message)
        ProgressBar1.Value = 1
    End Sub

    Private Sub myEx_FileExportRecordCount(ByVal totalRecordsinGrid As Integer) Handles myEx.FileExportRecordCount
        ' Sets the range 1 to count before records are written, so the values from
        ' FileRecordsWritten map straight onto the bar.
        ProgressBar1.Minimum = 1
        ProgressBar1.Maximum = totalRecordsinGrid
    End Sub

    Private Sub myEx_FileRecordsWritten(ByVal iRecordsRead As Integer) Handles myEx.FileRecordsWritten
        ProgressBar1.Value = iRecordsRead
        tssStatus.Text = iRecordsRead & " of " & ProgressBar1.Maximum & " records written"
        ' Yields only at multiples of 100, such as 100, 200 and 300, to repaint without paying for
        ' DoEvents on every record.
        If iRecordsRead Mod 100 = 0 Then
            Application.DoEvents()
        End If

    End Sub

    Private Sub CheckForUpdatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click
        ' After Load, ValidSubscription is already False for unregistered copies, so only
        ' registered, subscribed copies reach the rebuild. The rebuild repeats Load's binding
        ' steps, always from ZIPGOLD.txt.
        If ValidSubscription = True Then
            If DownloadDataFile() = True Then
                If File.Exists("ZIPGOLD.txt") Then

                    tssStatus.Text = "Building datatables..."
                    Application.DoEvents()


                    Dim recTable As DataTable

                    recTable = BuildDataTable("ZIPGOLD.txt", ",")

                    ' Replaced rather than reused: the old set already holds a table named
                    ' MyTable, and adding a second table with that name raises an exception.
                    ds = New DataSet
                    ds.Tables.Add(recTable)
                    ' Show full list...
                    zipgrid.DataSource = recTable

                    Dim iTotalRecords As Integer = zipgrid.RowCount
                    lblTotalRecords.Text = iTotalRecords

                    Dim dv As DataView = New DataView(recTable)

                    dv.Sort = "StateCode"

                    Dim dtStateCode As DataTable = dv.ToTable(True, "StateCode")

                    Dim dsStateCode As DataSet = New DataSet
                    dsStateCode.Tables.Add(dtStateCode)

                    cmbStateCode.DataSource = dsStateCode.Tables(0)
                    cmbStateCode.DisplayMember = "StateCode"
                    cmbStateCode.Text = ""

                    dv.Sort = "GMT"

                    Dim dtGMT As DataTable = dv.ToTable(True, "GMT")

                    Dim dsGMT As DataSet = New DataSet
                    dsGMT.Tables.Add(dtGMT)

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
        ' A field that was already empty raises no TextChanged, so the filter is rerun once here.
        FilterRecords()

        txtZipCode.Focus()
    End Sub

    Private Sub AboutZipCodeSearchToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutZipCodeSearchToolStripMenuItem.Click
        about.ShowDialog()
    End Sub

    Private Sub ExtendSubscriptionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtendSubscriptionToolStripMenuItem.Click
        ' ExtendSub is modal, so the check runs after it closes; its returned value is not
        ' assigned, so ValidSubscription keeps its earlier value.
        ExtendSub.ShowDialog()
        ftp.CheckSubscription()
    End Sub
End Class
End Namespace
