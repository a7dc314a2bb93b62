Imports System.IO

''' <summary>
''' zipcodetools.Form1, the main window of the other version, licensed, in a folder that holds only
''' one of its two datafiles.
''' </summary>
Public Class OtherVersionTests

    ''' <summary>Opens the window in a folder that holds the datafile under the name given.</summary>
    Private Shared Function Open(ByVal fileName As String, ByVal messages As List(Of String)) As zipcodetools.Form1
        ' Each call gets a fresh, uniquely named temp folder, and ZIPGOLD.txt from the test's
        ' working directory is copied in under the given name, so that folder holds only that one
        ' file.
        Dim folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
        File.Copy("ZIPGOLD.txt", Path.Combine(folder, fileName))
        Dim before As String = Environment.CurrentDirectory
        Try
            ' Form1 is built and shown while the temp folder is current, so its datafile lookup
            ' sees only the copied file; Finally restores the previous directory even if the form
            ' throws.
            Environment.CurrentDirectory = folder
            Using d As New Dialogs()
                Dim frm As New zipcodetools.Form1()
                frm.Registered = True
                frm.Show()
                ' Messages gathered by d while the form loads are copied out before d is disposed
                ' at End Using.
                messages.AddRange(d.Messages)
                Return frm
            End Using
        Finally
            Environment.CurrentDirectory = before
        End Try
    End Function

    <Fact>
    Public Sub FullFileOnly_LoadsItAndSearches()
        Dim messages As New List(Of String)
        Dim frm As zipcodetools.Form1 = Open("ZIPGOLD.txt", messages)
        ' Single fails unless there is exactly one message, yet the grid still fills with 41 rows.
        Assert.StartsWith("Error building datatable: ", messages.Single())
        Assert.Equal(41, frm.zipgrid.RowCount)
        ' Typing into the city box filters the grid without a button press; a value with an
        ' apostrophe narrows the 41 rows to 1.
        frm.txtCity.Text = "Coeur d'"
        Assert.Equal(1, frm.zipgrid.RowCount)
        frm.txtCity.Text = ""
        frm.txtRadiusZIPCode.Text = "10001"
        ' "2 mi" is not a plain number, so the search marks the distance box yellow.
        frm.txtDistance.Text = "2 mi"
        frm.btnRadiusSearch.PerformClick()
        Assert.Equal(Color.Yellow, frm.txtDistance.BackColor)
        frm.txtDistance.Text = "1"
        frm.btnRadiusSearch.PerformClick()
        Assert.Equal(2, frm.zipgrid.RowCount)
        frm.btnClear.PerformClick()
        Assert.Equal(41, frm.zipgrid.RowCount)
        frm.Close()
    End Sub

    <Fact>
    Public Sub DemoFileOnly_SaysTheDatafileIsMissing()
        Dim messages As New List(Of String)
        Dim frm As zipcodetools.Form1 = Open("ZIPGOLD_DEMO.txt", messages)
        ' With only ZIPGOLD_DEMO.txt present, the only message is "Datafile not found.", and
        ' typing a ZIP code leaves the total at "0".
        Assert.Equal({"Datafile not found."}, messages)
        frm.txtZipCode.Text = "1"
        Assert.Equal("0", frm.lblTotalRecords.Text)
        frm.Close()
    End Sub
End Class
