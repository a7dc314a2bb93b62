Imports System.IO
Imports System.Reflection
Imports WindowsApplication1

''' <summary>
''' The main window's jobs, driven through its own controls as the program joins them.
''' </summary>
Public Class MainWindowTests

    ''' <summary>
    ''' DataSource is typed as Object, so the table is cast here. Every row's value in the named
    ''' column is returned as a string, in table order.
    ''' </summary>
    Private Shared Function Column(ByVal table As Object, ByVal name As String) As String()
        Return CType(table, DataTable).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(name))).ToArray()
    End Function

    Private Shared Function ZipCodesShown(ByVal frm As Form1) As String()
        ' DefaultView.ToTable keeps only the rows that pass the view's filter, so this lists what
        ' the grid shows rather than every loaded row.
        Return Column(CType(frm.zipgrid.DataSource, DataTable).DefaultView.ToTable(), "ZipCode")
    End Function

    ''' <summary>Raises KeyPress on the box as a keystroke would and tells whether it was refused.</summary>
    Private Shared Function Refused(ByVal box As Control, ByVal ch As Char) As Boolean
        ' OnKeyPress is protected, so it is called through reflection. This runs the KeyPress
        ' handlers, which refuse a character by setting Handled.
        Dim e As New KeyPressEventArgs(ch)
        box.GetType().GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, {e})
        Return e.Handled
    End Function

    <Fact>
    Public Sub Start_InDemoMode_LoadsTheFirstRowsAndShowsTheReminder()
        Dim frm As New Form1()
        Using d As New Dialogs(Sub(f) CType(f, frmNag).btnDemo.PerformClick())
            frm.Show()
            ' The reminder must be the only modal window, and it is hidden once "Continue in Demo
            ' Mode" is pressed.
            Assert.IsType(Of frmNag)(d.Seen.Single())
            Assert.False(d.Seen.Single().Visible)
        End Using
        Assert.True(frm.Visible)
        ' Demo mode loads 21 rows, while the registered test loads 41.
        Assert.Equal(21, frm.zipgrid.RowCount)
        Assert.Equal("21", frm.lblTotalRecords.Text)
        Assert.Equal({"AK", "AZ", "CA", "DC", "HI", "IL", "MA", "NJ", "NY", "PA"}, Column(frm.cmbStateCode.DataSource, "StateCode"))
        ' The GMT values are ordered as text, which is why "-10" comes before "-5".
        Assert.Equal({"-10", "-5", "-6", "-7", "-8", "-9"}, Column(frm.cmbGMT.DataSource, "GMT"))
        Assert.Equal("", frm.cmbStateCode.Text)
        Assert.StartsWith("Zip Code Tools V" & Application.ProductVersion & ", Copyright 2008-" & Year(Now), frm.Text)
        Assert.Equal("Running in Demo Mode", frm.tssLicense.Text)
        Assert.Equal("Your data subscription has expired. Future searches using old data may be inaccurate", frm.txtMessage.Text)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Start_Registered_LoadsEveryRowWithoutTheReminder()
        SaveSetting("ZipCodeSearch", "Settings", "FirstName", "Ada")
        SaveSetting("ZipCodeSearch", "Settings", "LastName", "Byron")
        Dim frm As New Form1()
        frm.Registered = True
        Using d As New Dialogs()
            frm.Show()
            ' Seen stays empty, so a registered start opens no modal window at all.
            Assert.Empty(d.Seen)
        End Using
        Assert.Equal(41, frm.zipgrid.RowCount)
        Assert.Equal("Licensed and activated for Ada Byron", frm.tssLicense.Text)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Start_WithoutTheDatafile_SaysSoAndTheFieldsStillWork()
        ' The data file is looked for from the current directory. Switching to a new empty folder
        ' makes it missing, and Finally restores the directory so later tests find the data again.
        Dim before As String = Environment.CurrentDirectory
        Dim frm As New Form1()
        Try
            Environment.CurrentDirectory = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
            Using d As New Dialogs(Sub(f) CType(f, frmNag).btnDemo.PerformClick())
                frm.Show()
                Assert.Equal({"Datafile not found."}, d.Messages)
            End Using
        Finally
            Environment.CurrentDirectory = before
        End Try
        ' Each button is pressed with no data loaded. The test passes only if none of them throws
        ' and the count ends at "0".
        frm.txtZipCode.Text = "1"
        frm.btnClear.PerformClick()
        frm.txtzipcodestart.Text = "10001"
        frm.txtZipcodeend.Text = "10001"
        frm.btnCalculate.PerformClick()
        frm.txtRadiusZIPCode.Text = "10001"
        frm.txtDistance.Text = "2"
        frm.btnRadiusSearch.PerformClick()
        Assert.Equal("0", frm.lblTotalRecords.Text)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Lookup_EveryFieldNarrowsThePrefixMatch()
        Dim frm As Form1 = Dialogs.OpenMainWindow(registered:=True)
        frm.txtZipCode.Text = "1"
        ' A single "1" matches 13 zip codes by prefix.
        Assert.Equal(13, frm.zipgrid.RowCount)
        ' Every filled field narrows the result further, so the match needs all of them. Changing
        ' daylight saving to "N" then leaves nothing.
        frm.txtZipCode.Text = "100"
        frm.txtCity.Text = "New"
        frm.txtCounty.Text = "New"
        frm.txtCountyFIPS.Text = "06"
        frm.cmbStateCode.Text = "N"
        frm.txtStateFIPS.Text = "3"
        frm.cmbGMT.Text = "-5"
        frm.cmbDaylightSavings.Text = "Y"
        Assert.Equal({"10001", "10002", "10003", "10004", "10005", "10006", "10007", "10009", "10010", "10011", "10012"}, ZipCodesShown(frm))
        Assert.Equal("11", frm.lblTotalRecords.Text)
        frm.cmbDaylightSavings.Text = "N"
        Assert.Equal(0, frm.zipgrid.RowCount)
        Assert.Equal("0", frm.lblTotalRecords.Text)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Lookup_QuoteAndStarInCityMatchLiterally()
        Dim frm As Form1 = Dialogs.OpenMainWindow(registered:=True)
        ' The apostrophe must be matched as plain text; it must neither break the filter nor be
        ' lost.
        frm.txtCity.Text = "Coeur d'"
        Assert.Equal({"83814"}, ZipCodesShown(frm))
        ' "*" must match literally, and no city contains it, so no rows are left instead of all of
        ' them.
        frm.txtCity.Text = "*"
        Assert.Equal(0, frm.zipgrid.RowCount)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Lookup_KeyFiltersRefuseLettersOrDigits()
        Dim frm As Form1 = Dialogs.OpenMainWindow()
        For Each box As Control In {frm.txtZipCode, frm.txtCountyFIPS, frm.txtStateFIPS, frm.txtzipcodestart, frm.txtZipcodeend, frm.txtRadiusZIPCode}
            ' The box name is the failure message, so a failing assertion says which box let the
            ' wrong character through.
            Assert.True(Refused(box, "a"c), box.Name)
            Assert.False(Refused(box, "7"c), box.Name)
        Next
        ' The city, county and state boxes take the opposite rule: digits are refused and letters
        ' are let through.
        For Each box As Control In {frm.txtCity, frm.txtCounty, frm.cmbStateCode}
            Assert.True(Refused(box, "7"c), box.Name)
            Assert.False(Refused(box, "a"c), box.Name)
        Next
        frm.Close()
    End Sub

    <Fact>
    Public Sub Distance_BetweenTwoKnownCodes()
        Dim frm As Form1 = Dialogs.OpenMainWindow(registered:=True)
        frm.txtzipcodestart.Text = "10001"
        frm.txtZipcodeend.Text = "90001"
        frm.btnCalculate.PerformClick()
        Assert.Equal("New York, NY", frm.lblCity1.Text)
        Assert.Equal("Los Angeles, CA", frm.lblCity2.Text)
        ' New York to Los Angeles is expected to be about 2448 miles, checked within one mile
        ' either way.
        Assert.InRange(CDbl(frm.txtResults.Text), 2447.0, 2449.0)
        ' From a code to itself; at Tucson's latitude rounding leaves the cosine just above 1.
        frm.txtzipcodestart.Text = "85701"
        frm.txtZipcodeend.Text = "85701"
        frm.btnCalculate.PerformClick()
        ' A distance of exactly "0" is expected here, not an error or NaN.
        Assert.Equal("0", frm.txtResults.Text)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Distance_UnknownCodeIsMarked()
        Dim frm As Form1 = Dialogs.OpenMainWindow()
        frm.txtzipcodestart.Text = "10001"
        ' 99999 is not in the data, so the end label and box are marked and no result is written.
        frm.txtZipcodeend.Text = "99999"
        frm.btnCalculate.PerformClick()
        Assert.Equal("** INVALID ZIP CODE **", frm.lblCity2.Text)
        Assert.Equal(Color.Yellow, frm.txtZipcodeend.BackColor)
        Assert.Equal("", frm.txtResults.Text)
        ' The same marking applies when the start code is the unknown one.
        frm.txtzipcodestart.Text = "99999"
        frm.btnCalculate.PerformClick()
        Assert.Equal("** INVALID ZIP CODE **", frm.lblCity1.Text)
        Assert.Equal(Color.Yellow, frm.txtzipcodestart.BackColor)
        frm.Close()
    End Sub

    <Fact>
    Public Sub RadiusSearch_LeavesTheCodesWithinTheDistance()
        Dim frm As Form1 = Dialogs.OpenMainWindow()
        frm.txtRadiusZIPCode.Text = "10001"
        frm.txtDistance.Text = "2"
        frm.btnRadiusSearch.PerformClick()
        ' The order of the rows shown is not fixed, so the codes are sorted before comparing.
        ' 07030 (Hoboken) lies within 2 miles of 10001.
        Assert.Equal({"07030", "10001", "10003", "10009", "10010", "10011"}, ZipCodesShown(frm).OrderBy(Function(z) z).ToArray())
        Assert.Equal("6", frm.lblTotalRecords.Text)
        frm.Close()
    End Sub

    <Fact>
    Public Sub RadiusSearch_UnknownCodeEmptyFieldOrTextForDistance()
        Dim frm As Form1 = Dialogs.OpenMainWindow()
        frm.txtRadiusZIPCode.Text = "10001"
        ' With no distance given, the click leaves all 21 demo rows.
        frm.btnRadiusSearch.PerformClick()
        Assert.Equal(21, frm.zipgrid.RowCount)
        frm.txtRadiusZIPCode.Text = "99999"
        frm.txtDistance.Text = "2"
        frm.btnRadiusSearch.PerformClick()
        Assert.Equal(Color.Yellow, frm.txtRadiusZIPCode.BackColor)
        frm.txtRadiusZIPCode.Text = "10001"
        ' "2 mi" is not a number, so the distance box is marked and the grid is not filtered.
        frm.txtDistance.Text = "2 mi"
        frm.btnRadiusSearch.PerformClick()
        Assert.Equal(Color.Yellow, frm.txtDistance.BackColor)
        Assert.Equal(21, frm.zipgrid.RowCount)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Reset_EmptiesEveryFieldAndShowsAllRows()
        Dim frm As Form1 = Dialogs.OpenMainWindow()
        frm.txtRadiusZIPCode.Text = "10001"
        frm.txtDistance.Text = "1"
        ' A 1-mile radius around 10001 leaves 2 rows. This gives Reset a filtered grid to undo.
        frm.btnRadiusSearch.PerformClick()
        Assert.Equal(2, frm.zipgrid.RowCount)
        frm.btnClear.PerformClick()
        For Each box As Control In {frm.txtZipCode, frm.txtCity, frm.txtCounty, frm.txtCountyFIPS, frm.txtDistance, frm.txtRadiusZIPCode,
                                    frm.txtResults, frm.txtStateFIPS, frm.txtZipcodeend, frm.txtzipcodestart, frm.cmbDaylightSavings, frm.cmbGMT, frm.cmbStateCode}
            Assert.Equal("", box.Text)
        Next
        ' After the reset the grid shows all 21 demo rows again.
        Assert.Equal(21, frm.zipgrid.RowCount)
        Assert.Equal("21", frm.lblTotalRecords.Text)
        frm.Close()
    End Sub

    <Fact>
    Public Sub CheckForUpdates_InDemoModeIsRefused()
        Dim frm As Form1 = Dialogs.OpenMainWindow()
        Using d As New Dialogs()
            frm.CheckForUpdatesToolStripMenuItem.PerformClick()
            Assert.Equal({"Your data subscription has expired or your running in demo mode"}, d.Messages)
        End Using
        frm.Close()
    End Sub

    <Fact>
    Public Sub CheckForUpdates_UnreachableServerIsAFailedDownload()
        Dim frm As Form1 = Dialogs.OpenMainWindow(registered:=True)
        frm.ValidSubscription = True
        ' MessageButton "Yes" answers both questions with Yes, so the download is attempted. The
        ' third message comes from its failure, and its text is not checked.
        Using d As New Dialogs() With {.MessageButton = "Yes"}
            frm.CheckForUpdatesToolStripMenuItem.PerformClick()
            Assert.Equal({"Do you wish to download the latest datafile?", "Do you want to overwrite the datafile currently on your computer?"}, d.Messages.Take(2))
            Assert.Equal(3, d.Messages.Count)
        End Using
        Assert.Equal("Download of datafile failed", frm.tssStatus.Text)
        ' The failed download leaves all 41 rows loaded.
        Assert.Equal(41, frm.zipgrid.RowCount)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Rules_KeyFiltersAndDistance()
        ' A True result means the character is refused. Digits and backspace (code 8) pass
        ' NumericOnly.
        Assert.False(NumericOnly("0"c))
        Assert.False(NumericOnly(ChrW(8)))
        Assert.True(NumericOnly("x"c))
        ' LettersOnly lets through space and backspace but refuses the apostrophe.
        Assert.False(LettersOnly(" "c))
        Assert.False(LettersOnly(ChrW(8)))
        Assert.True(LettersOnly("'"c))
        ' One degree of latitude along a meridian is 60 nautical miles.
        Assert.Equal(69.09, distance(40.0, -74.0, 41.0, -74.0), 2)
        ' The same point given twice must give exactly zero.
        Assert.Equal(0.0, distance(40.0, -74.0, 40.0, -74.0))
    End Sub
End Class
