Namespace WindowsApplication1
Public Class about

    Private Sub about_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblAbout.Text = "Zip Code Tools" & vbCrLf & "Version " & Application.ProductVersion & vbCrLf & _
            "Copyright 2008-" & Year(DateTime.Now) & ", http://www.datavendor.example"
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Closing ends the modal ShowDialog call that opened this dialog.
        Me.Close()
    End Sub
End Class
End Namespace
