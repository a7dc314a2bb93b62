Imports System.IO
Imports System.Xml

Namespace FileExport
''' <summary>
''' Writes the rows a DataGridView shows to a CSV, Excel compatible (tab-separated) or XML file
''' that the user picks, and reports its progress through events.
''' </summary>
Public Class Export

    ''' <summary>
    ''' CSV and XLS are the names the other version of the main window uses for Comma and Excel.
    ''' </summary>
    Public Enum ExtType
        Comma = 0
        CSV = 0
        Excel = 1
        XLS = 1
        XML = 2
    End Enum

    Public Event FileExportRecordCount(ByVal totalRecordsinGrid As Integer)
    Public Event FileRecordsWritten(ByVal iRecordsRead As Integer)
    Public Event FileExportComplete()
    Public Event FileExportFailed(ByVal ex As Exception)

    Public DefaultExt As ExtType = ExtType.Comma
    Public Filter As String = ""
    Public Filename As String = ""

    ''' <summary>
    ''' Asks for the file and writes the grid's rows to it. Cancel writes nothing.
    ''' </summary>
    Public Sub ExportFile(ByVal grid As DataGridView)
        Using dlg As New SaveFileDialog
            dlg.Filter = Filter
            dlg.DefaultExt = {"csv", "xls", "xml"}(DefaultExt)
            If dlg.ShowDialog() <> DialogResult.OK Then
                Exit Sub
            End If
            Filename = dlg.FileName
        End Using
        Try
            RaiseEvent FileExportRecordCount(grid.RowCount)
            Using sw As New StreamWriter(Filename)
                If DefaultExt = ExtType.XML Then
                    WriteXml(grid, sw)
                Else
                    WriteText(grid, sw, If(DefaultExt = ExtType.Comma, ",", vbTab))
                End If
            End Using
            RaiseEvent FileExportComplete()
        Catch ex As Exception
            RaiseEvent FileExportFailed(ex)
        End Try
    End Sub

    Private Sub WriteText(ByVal grid As DataGridView, ByVal sw As StreamWriter, ByVal sSeparator As String)
        Dim sFields As New List(Of String)
        For Each col As DataGridViewColumn In grid.Columns
            sFields.Add(TextField(col.Name, sSeparator))
        Next
        sw.WriteLine(String.Join(sSeparator, sFields))
        For Each row As DataGridViewRow In grid.Rows
            sFields.Clear()
            For Each cell As DataGridViewCell In row.Cells
                sFields.Add(TextField(Convert.ToString(cell.Value), sSeparator))
            Next
            sw.WriteLine(String.Join(sSeparator, sFields))
            RaiseEvent FileRecordsWritten(row.Index + 1)
        Next
    End Sub

    ''' <summary>
    ''' A CSV value that holds the separator or a quote is put in quotes, its quotes doubled.
    ''' </summary>
    Private Function TextField(ByVal sValue As String, ByVal sSeparator As String) As String
        If sSeparator = "," AndAlso (sValue.Contains(",") OrElse sValue.Contains("""")) Then
            Return """" & sValue.Replace("""", """""") & """"
        End If
        Return sValue
    End Function

    Private Sub WriteXml(ByVal grid As DataGridView, ByVal sw As StreamWriter)
        Using xw As XmlWriter = XmlWriter.Create(sw, New XmlWriterSettings With {.Indent = True})
            xw.WriteStartElement("Records")
            For Each row As DataGridViewRow In grid.Rows
                xw.WriteStartElement("Record")
                For Each cell As DataGridViewCell In row.Cells
                    xw.WriteElementString(XmlConvert.EncodeLocalName(grid.Columns(cell.ColumnIndex).Name), Convert.ToString(cell.Value))
                Next
                xw.WriteEndElement()
                RaiseEvent FileRecordsWritten(row.Index + 1)
            Next
            xw.WriteEndElement()
        End Using
    End Sub

End Class
End Namespace
