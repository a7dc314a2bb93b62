Imports System.IO
Imports System.Xml.Linq
Imports WindowsApplication1

''' <summary>
''' Export Data writes the rows the grid shows, through the window's own menu and the save dialog.
''' </summary>
Public Class ExportTests

    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test writes into its own new, empty
    ''' folder. The refusal test relies on this when it expects no files at all.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "export-" & Guid.NewGuid().ToString("N"))

    Sub New()
        Directory.CreateDirectory(folder)
    End Sub

    ''' <summary>Clicks the menu item, saves to the file and returns the messages shown.</summary>
    Private Shared Function ExportTo(ByVal item As ToolStripMenuItem, ByVal fileName As String) As List(Of String)
        ' SaveAs types the name and presses Save, or presses Cancel when fileName is Nothing. Any
        ' message box raised by the export is closed and its text collected.
        Using d As New Dialogs(Sub(f) Dialogs.SaveAs(f, fileName))
            item.PerformClick()
            Return d.Messages
        End Using
    End Function

    <Fact>
    Public Sub Csv_WritesTheHeaderAndTheRowsShownWithQuoting()
        Dim frm As Form1 = Dialogs.OpenMainWindow(registered:=True)
        ' State FIPS 34 leaves the two New Jersey rows shown.
        frm.txtStateFIPS.Text = "34"
        ' The underlying table row is changed after filtering. The expected output shows it is
        ' Hoboken and that the view picks up the change. The comma and the quotes force CSV
        ' quoting, with each inner quote doubled.
        CType(frm.zipgrid.DataSource, DataTable).Rows(1)("City") = "Hoboken, ""Mile Square"""
        Dim file As String = Path.Combine(folder, "nj.csv")
        Assert.Equal({"Export of: " & file & " Successful!"}, ExportTo(frm.CommaSeperatedcsvToolStripMenuItem, file))
        ' Leading zeros in 07030 and 017 survive, so values are written as text rather than as
        ' numbers.
        Assert.Equal({"ZipCode,City,County,CountyFIPS,StateCode,StateFIPS,GMT,DST,Latitude,Longitude",
                      "07030,""Hoboken, """"Mile Square"""""",Hudson,017,NJ,34,-5,Y,40.7453,-74.0279",
                      "07302,Jersey City,Hudson,017,NJ,34,-5,Y,40.7222,-74.0468"}, IO.File.ReadAllLines(file))
        Assert.Equal("Export of: " & file & " Successful!", frm.tssStatus.Text)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Xls_WritesTabSeparatedRowsShown()
        Dim frm As Form1 = Dialogs.OpenMainWindow(registered:=True)
        ' Filtering on AZ leaves the header plus two rows, which is the three lines checked below.
        frm.cmbStateCode.Text = "AZ"
        Dim file As String = Path.Combine(folder, "az.xls")
        ExportTo(frm.ExcelCompatiblexlsToolStripMenuItem, file)
        Dim lines As String() = IO.File.ReadAllLines(file)
        Assert.Equal(3, lines.Length)
        Assert.Equal("ZipCode" & vbTab & "City", String.Join(vbTab, lines(0).Split(CChar(vbTab)).Take(2)))
        ' Every one of the ten columns is present and kept as text: "04" keeps its zero and
        ' "-112.0740" keeps its trailing zero.
        Assert.Equal({"85001", "Phoenix", "Maricopa", "013", "AZ", "04", "-7", "N", "33.4484", "-112.0740"}, lines(1).Split(CChar(vbTab)))
        Assert.StartsWith("85701" & vbTab & "Tucson", lines(2))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Xml_WritesOneElementPerRowShown()
        Dim frm As Form1 = Dialogs.OpenMainWindow(registered:=True)
        frm.cmbStateCode.Text = "TX"
        Dim file As String = Path.Combine(folder, "tx.xml")
        ExportTo(frm.XMLxmlToolStripMenuItem, file)
        ' The root is expected to hold one child element per row shown, each with one child per
        ' column (ten).
        Dim rows As XElement() = XDocument.Load(file).Root.Elements().ToArray()
        Assert.Equal({"75201", "77002"}, rows.Select(Function(r) r.Element("ZipCode").Value))
        Assert.Equal("Houston", rows(1).Element("City").Value)
        Assert.Equal(10, rows(0).Elements().Count())
        frm.Close()
    End Sub

    <Fact>
    Public Sub Refusals_DemoModeEmptyGridAndCancel()
        ' Demo mode refuses before any save dialog writes a file.
        Dim demo As Form1 = Dialogs.OpenMainWindow()
        Assert.Equal({"Exporting records is not available in demo mode"}, ExportTo(demo.CommaSeperatedcsvToolStripMenuItem, Path.Combine(folder, "demo.csv")))
        demo.Close()
        Dim frm As Form1 = Dialogs.OpenMainWindow(registered:=True)
        ' "0000" matches no zip code, so the grid is empty and the export is refused.
        frm.txtZipCode.Text = "0000"
        Assert.Equal({"No records to export!"}, ExportTo(frm.CommaSeperatedcsvToolStripMenuItem, Path.Combine(folder, "none.csv")))
        ' Rows are shown again, so the Cancel case reaches the save dialog instead of the
        ' empty-grid refusal.
        frm.txtZipCode.Text = ""
        Dim status As String = frm.tssStatus.Text
        Assert.Empty(ExportTo(frm.XMLxmlToolStripMenuItem, Nothing))
        Assert.Equal(status, frm.tssStatus.Text)
        ' None of the three refusals may leave a file behind.
        Assert.Empty(Directory.GetFiles(folder))
        frm.Close()
    End Sub
End Class
